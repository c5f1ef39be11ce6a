<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInserirParametros
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtParametro = New Gizmox.WebGUI.Forms.TextBox
        Me.cbxDominio = New Gizmox.WebGUI.Forms.ComboBox
        Me.btnParametros = New Gizmox.WebGUI.Forms.Button
        Me.txtOrdem = New Gizmox.WebGUI.Forms.TextBox
        Dim Label7 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Me.SuspendLayout()
        '
        'Label7
        '
        Label7.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label7.ForeColor = System.Drawing.Color.Blue
        Label7.Location = New System.Drawing.Point(8, 20)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(60, 23)
        Label7.TabIndex = 0
        Label7.Text = "Parâmetro"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Label1.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(8, 52)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(60, 23)
        Label1.TabIndex = 0
        Label1.Text = "Domínio"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Label2.CustomTemplate = "LegendasFonteECor LegendasCorPreto"
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(7, 86)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(60, 23)
        Label2.TabIndex = 0
        Label2.Text = "Ordem"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtParametro
        '
        Me.txtParametro.AllowDrag = False
        Me.txtParametro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtParametro.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtParametro.ForeColor = System.Drawing.Color.DimGray
        Me.txtParametro.Location = New System.Drawing.Point(68, 23)
        Me.txtParametro.Name = "txtParametro"
        Me.txtParametro.Size = New System.Drawing.Size(288, 20)
        Me.txtParametro.TabIndex = 0
        '
        'cbxDominio
        '
        Me.cbxDominio.AllowDrag = False
        Me.cbxDominio.CustomTemplate = "TemporarioComboBox"
        Me.cbxDominio.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxDominio.FormattingEnabled = True
        Me.cbxDominio.Location = New System.Drawing.Point(68, 54)
        Me.cbxDominio.Name = "cbxDominio"
        Me.cbxDominio.Size = New System.Drawing.Size(288, 21)
        Me.cbxDominio.TabIndex = 1
        '
        'btnParametros
        '
        Me.btnParametros.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnParametros.BackColor = System.Drawing.Color.White
        Me.btnParametros.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnParametros.ForeColor = System.Drawing.Color.Blue
        Me.btnParametros.Location = New System.Drawing.Point(273, 111)
        Me.btnParametros.Name = "btnParametros"
        Me.btnParametros.Size = New System.Drawing.Size(83, 26)
        Me.btnParametros.TabIndex = 2
        Me.btnParametros.Text = "G"
        '
        'txtOrdem
        '
        Me.txtOrdem.AllowDrag = False
        Me.txtOrdem.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtOrdem.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtOrdem.ForeColor = System.Drawing.Color.DimGray
        Me.txtOrdem.Location = New System.Drawing.Point(68, 89)
        Me.txtOrdem.Name = "txtOrdem"
        Me.txtOrdem.Size = New System.Drawing.Size(43, 20)
        Me.txtOrdem.TabIndex = 0
        '
        'JInserirParametros
        '
        Me.Controls.Add(Me.txtOrdem)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.btnParametros)
        Me.Controls.Add(Me.cbxDominio)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.txtParametro)
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(368, 146)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtParametro As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents cbxDominio As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents btnParametros As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtOrdem As Gizmox.WebGUI.Forms.TextBox
End Class
