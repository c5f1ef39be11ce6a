<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditarDisciplinaProfissional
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

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique com o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtDisciplina = New Gizmox.WebGUI.Forms.TextBox()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.txtSigla = New Gizmox.WebGUI.Forms.TextBox()
        Dim lblStaticoquestao As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'lblStaticoquestao
        '
        lblStaticoquestao.CustomTemplate = "TemporarioLegendas"
        lblStaticoquestao.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblStaticoquestao.ForeColor = System.Drawing.Color.Blue
        lblStaticoquestao.Location = New System.Drawing.Point(17, 15)
        lblStaticoquestao.Name = "Label1"
        lblStaticoquestao.Size = New System.Drawing.Size(62, 20)
        lblStaticoquestao.TabIndex = 0
        lblStaticoquestao.Text = "Disciplina"
        lblStaticoquestao.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(6, 51)
        Label1.Name = "Label2"
        Label1.Size = New System.Drawing.Size(73, 20)
        Label1.TabIndex = 0
        Label1.Text = "Abreviatura"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDisciplina
        '
        Me.txtDisciplina.AllowDrag = False
        Me.txtDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.txtDisciplina.Enabled = False
        Me.txtDisciplina.ForeColor = System.Drawing.Color.DimGray
        Me.txtDisciplina.Location = New System.Drawing.Point(84, 15)
        Me.txtDisciplina.Name = "txtDisciplina"
        Me.txtDisciplina.ReadOnly = True
        Me.txtDisciplina.Size = New System.Drawing.Size(431, 20)
        Me.txtDisciplina.TabIndex = 0
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(489, 73)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'txtSigla
        '
        Me.txtSigla.AllowDrag = False
        Me.txtSigla.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtSigla.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.txtSigla.ForeColor = System.Drawing.Color.DimGray
        Me.txtSigla.Location = New System.Drawing.Point(84, 51)
        Me.txtSigla.MaxLength = 12
        Me.txtSigla.Name = "txtSigla"
        Me.txtSigla.Size = New System.Drawing.Size(126, 20)
        Me.txtSigla.TabIndex = 0
        '
        'JEditarDisciplinaProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.txtSigla)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.txtDisciplina)
        Me.Controls.Add(lblStaticoquestao)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(525, 107)
        Me.Text = "EDITAR DISCIPLINA"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtDisciplina As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents txtSigla As Gizmox.WebGUI.Forms.TextBox
End Class
