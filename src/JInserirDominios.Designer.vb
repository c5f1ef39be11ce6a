<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInserirDominios
    Inherits InovarMais.Core.Web.FormBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'Observação: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtAbreviatura = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtCodigo = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtDominio = New Gizmox.WebGUI.Forms.TextBox()
        Me.btnParametros = New Gizmox.WebGUI.Forms.Button()
        Me.txtOrdem = New Gizmox.WebGUI.Forms.TextBox()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label3 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label4 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(6, 37)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(64, 23)
        Label1.TabIndex = 0
        Label1.Text = "Abreviatura"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Label2.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(6, 9)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(64, 23)
        Label2.TabIndex = 0
        Label2.Text = "Código"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Label3.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(5, 64)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(64, 23)
        Label3.TabIndex = 0
        Label3.Text = "Descrição"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Label4.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label4.ForeColor = System.Drawing.Color.Blue
        Label4.Location = New System.Drawing.Point(4, 90)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(64, 23)
        Label4.TabIndex = 0
        Label4.Text = "Ordem"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAbreviatura
        '
        Me.txtAbreviatura.AllowDrag = False
        Me.txtAbreviatura.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtAbreviatura.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtAbreviatura.ForeColor = System.Drawing.Color.DimGray
        Me.txtAbreviatura.Location = New System.Drawing.Point(80, 40)
        Me.txtAbreviatura.Name = "txtAbreviatura"
        Me.txtAbreviatura.Size = New System.Drawing.Size(63, 20)
        Me.txtAbreviatura.TabIndex = 1
        '
        'txtCodigo
        '
        Me.txtCodigo.AllowDrag = False
        Me.txtCodigo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtCodigo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtCodigo.ForeColor = System.Drawing.Color.DimGray
        Me.txtCodigo.Location = New System.Drawing.Point(80, 12)
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Size = New System.Drawing.Size(63, 20)
        Me.txtCodigo.TabIndex = 0
        '
        'txtDominio
        '
        Me.txtDominio.AllowDrag = False
        Me.txtDominio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtDominio.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtDominio.ForeColor = System.Drawing.Color.DimGray
        Me.txtDominio.Location = New System.Drawing.Point(80, 67)
        Me.txtDominio.Name = "txtDominio"
        Me.txtDominio.Size = New System.Drawing.Size(283, 20)
        Me.txtDominio.TabIndex = 2
        '
        'btnParametros
        '
        Me.btnParametros.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnParametros.BackColor = System.Drawing.Color.White
        Me.btnParametros.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParametros.ForeColor = System.Drawing.Color.Blue
        Me.btnParametros.Location = New System.Drawing.Point(286, 133)
        Me.btnParametros.Name = "btnParametros"
        Me.btnParametros.Size = New System.Drawing.Size(83, 30)
        Me.btnParametros.TabIndex = 3
        Me.btnParametros.Text = "G"
        '
        'txtOrdem
        '
        Me.txtOrdem.AllowDrag = False
        Me.txtOrdem.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtOrdem.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtOrdem.ForeColor = System.Drawing.Color.DimGray
        Me.txtOrdem.Location = New System.Drawing.Point(81, 93)
        Me.txtOrdem.Name = "txtOrdem"
        Me.txtOrdem.Size = New System.Drawing.Size(43, 20)
        Me.txtOrdem.TabIndex = 0
        '
        'JInserirDominios
        '
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.txtOrdem)
        Me.Controls.Add(Me.btnParametros)
        Me.Controls.Add(Me.txtDominio)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.txtAbreviatura)
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(382, 172)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtAbreviatura As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtCodigo As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtDominio As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents btnParametros As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtOrdem As Gizmox.WebGUI.Forms.TextBox
End Class
