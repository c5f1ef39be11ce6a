<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereCursoRegular
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl1 overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim lblCurriculo As Gizmox.WebGUI.Forms.Label
        Dim lblPesquisa As Gizmox.WebGUI.Forms.Label
        Me.cmbCurso = New Gizmox.WebGUI.Forms.ComboBox
        Me.cmbDirector = New Gizmox.WebGUI.Forms.ComboBox
        Me.lblNomeCurriculo = New Gizmox.WebGUI.Forms.Label
        Me.lblD = New Gizmox.WebGUI.Forms.Label
        Me.txtCurriculo = New Gizmox.WebGUI.Forms.TextBox
        Me.pnlDiretor = New Gizmox.WebGUI.Forms.Panel
        Me.cbxPodeEditar = New Gizmox.WebGUI.Forms.CheckBox
        Me.cbxAvaliacaosParametros = New Gizmox.WebGUI.Forms.CheckBox
        Me.txtPesquisa = New Gizmox.WebGUI.Forms.TextBox
        Me.pnlInicioTermo = New Gizmox.WebGUI.Forms.Panel
        Me.Label3 = New Gizmox.WebGUI.Forms.Label
        Me.Label2 = New Gizmox.WebGUI.Forms.Label
        Me.txtAnoInicio = New Gizmox.WebGUI.Forms.TextBox
        Me.txtAnoTermo = New Gizmox.WebGUI.Forms.TextBox
        Me.Label4 = New Gizmox.WebGUI.Forms.Label
        Me.ComboBox1 = New Gizmox.WebGUI.Forms.ComboBox
        Me.chkOfertaUC = New Gizmox.WebGUI.Forms.CheckBox
        lblCurriculo = New Gizmox.WebGUI.Forms.Label
        lblPesquisa = New Gizmox.WebGUI.Forms.Label
        Me.pnlDiretor.SuspendLayout()
        Me.pnlInicioTermo.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblCurriculo
        '
        lblCurriculo.CustomTemplate = "TemporarioLegendas"
        lblCurriculo.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCurriculo.ForeColor = System.Drawing.Color.Blue
        lblCurriculo.Location = New System.Drawing.Point(0, 56)
        lblCurriculo.Name = "lblCurriculo"
        lblCurriculo.Size = New System.Drawing.Size(101, 23)
        lblCurriculo.TabIndex = 0
        lblCurriculo.Text = "Currículo"
        lblCurriculo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPesquisa
        '
        lblPesquisa.CustomTemplate = "TemporarioLegendas"
        lblPesquisa.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblPesquisa.ForeColor = System.Drawing.Color.Blue
        lblPesquisa.Location = New System.Drawing.Point(0, 27)
        lblPesquisa.Name = "Label1"
        lblPesquisa.Size = New System.Drawing.Size(101, 23)
        lblPesquisa.TabIndex = 0
        lblPesquisa.Text = "Pesquisa"
        lblPesquisa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCurso
        '
        Me.cmbCurso.BackColor = System.Drawing.Color.White
        Me.cmbCurso.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbCurso.CustomTemplate = "TemporarioComboBox"
        Me.cmbCurso.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurso.DropDownWidth = 500
        Me.cmbCurso.ForeColor = System.Drawing.Color.DimGray
        Me.cmbCurso.Location = New System.Drawing.Point(104, 56)
        Me.cmbCurso.Name = "cmbCurso"
        Me.cmbCurso.Size = New System.Drawing.Size(414, 21)
        Me.cmbCurso.TabIndex = 1
        '
        'cmbDirector
        '
        Me.cmbDirector.BackColor = System.Drawing.Color.White
        Me.cmbDirector.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbDirector.CustomTemplate = "TemporarioComboBox"
        Me.cmbDirector.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirector.ForeColor = System.Drawing.Color.DimGray
        Me.cmbDirector.Location = New System.Drawing.Point(104, 2)
        Me.cmbDirector.Name = "cmbDirector"
        Me.cmbDirector.Size = New System.Drawing.Size(414, 21)
        Me.cmbDirector.TabIndex = 1
        '
        'lblNomeCurriculo
        '
        Me.lblNomeCurriculo.CustomTemplate = "TemporarioLegendas"
        Me.lblNomeCurriculo.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeCurriculo.ForeColor = System.Drawing.Color.Blue
        Me.lblNomeCurriculo.Location = New System.Drawing.Point(-3, 82)
        Me.lblNomeCurriculo.Name = "lblNomeCurriculo"
        Me.lblNomeCurriculo.Size = New System.Drawing.Size(104, 23)
        Me.lblNomeCurriculo.TabIndex = 0
        Me.lblNomeCurriculo.Text = "Nome do currículo"
        Me.lblNomeCurriculo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblD
        '
        Me.lblD.CustomTemplate = "TemporarioLegendas"
        Me.lblD.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblD.ForeColor = System.Drawing.Color.Blue
        Me.lblD.Location = New System.Drawing.Point(-3, 0)
        Me.lblD.Name = "lblD"
        Me.lblD.Size = New System.Drawing.Size(104, 23)
        Me.lblD.TabIndex = 0
        Me.lblD.Text = "Diretor"
        Me.lblD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurriculo
        '
        Me.txtCurriculo.AllowDrag = False
        Me.txtCurriculo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtCurriculo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtCurriculo.ForeColor = System.Drawing.Color.DimGray
        Me.txtCurriculo.Location = New System.Drawing.Point(104, 85)
        Me.txtCurriculo.Name = "txtCurriculo"
        Me.txtCurriculo.Size = New System.Drawing.Size(414, 20)
        Me.txtCurriculo.TabIndex = 2
        '
        'pnlDiretor
        '
        Me.pnlDiretor.Controls.Add(Me.cbxPodeEditar)
        Me.pnlDiretor.Controls.Add(Me.cmbDirector)
        Me.pnlDiretor.Controls.Add(Me.lblD)
        Me.pnlDiretor.Location = New System.Drawing.Point(0, 140)
        Me.pnlDiretor.Name = "pnlDiretor"
        Me.pnlDiretor.Size = New System.Drawing.Size(518, 57)
        Me.pnlDiretor.TabIndex = 5
        Me.pnlDiretor.Visible = False
        '
        'cbxPodeEditar
        '
        Me.cbxPodeEditar.AutoSize = True
        Me.cbxPodeEditar.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxPodeEditar.CustomTemplate = "TemporarioCheckBoxDireita"
        Me.cbxPodeEditar.Location = New System.Drawing.Point(55, 30)
        Me.cbxPodeEditar.Name = "cbxPodeEditar"
        Me.cbxPodeEditar.Size = New System.Drawing.Size(277, 17)
        Me.cbxPodeEditar.TabIndex = 2
        Me.cbxPodeEditar.Text = "O diretor do curso tem privilégio para editar o curso."
        '
        'cbxAvaliacaosParametros
        '
        Me.cbxAvaliacaosParametros.AutoSize = True
        Me.cbxAvaliacaosParametros.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cbxAvaliacaosParametros.CustomTemplate = "TemporarioCheckBoxDireita"
        Me.cbxAvaliacaosParametros.Location = New System.Drawing.Point(56, 172)
        Me.cbxAvaliacaosParametros.Name = "cbxAvaliacaosParametros"
        Me.cbxAvaliacaosParametros.Size = New System.Drawing.Size(206, 17)
        Me.cbxAvaliacaosParametros.TabIndex = 2
        Me.cbxAvaliacaosParametros.Text = "Avaliação por paramêtros e dominíos."
        '
        'txtPesquisa
        '
        Me.txtPesquisa.AllowDrag = False
        Me.txtPesquisa.Location = New System.Drawing.Point(104, 28)
        Me.txtPesquisa.Name = "txtPesquisa"
        Me.txtPesquisa.Size = New System.Drawing.Size(414, 20)
        Me.txtPesquisa.TabIndex = 6
        '
        'pnlInicioTermo
        '
        Me.pnlInicioTermo.Controls.Add(Me.Label3)
        Me.pnlInicioTermo.Controls.Add(Me.Label2)
        Me.pnlInicioTermo.Controls.Add(Me.txtAnoInicio)
        Me.pnlInicioTermo.Controls.Add(Me.txtAnoTermo)
        Me.pnlInicioTermo.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.pnlInicioTermo.Location = New System.Drawing.Point(0, 195)
        Me.pnlInicioTermo.Name = "pnlInicioTermo"
        Me.pnlInicioTermo.Size = New System.Drawing.Size(518, 30)
        Me.pnlInicioTermo.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.CustomTemplate = "TemporarioLegendas"
        Me.Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(339, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 23)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Ano letivo Termo"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.CustomTemplate = "TemporarioLegendas"
        Me.Label2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(144, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Ano Letivo Início"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAnoInicio
        '
        Me.txtAnoInicio.AllowDrag = False
        Me.txtAnoInicio.Location = New System.Drawing.Point(259, 5)
        Me.txtAnoInicio.Name = "txtAnoInicio"
        Me.txtAnoInicio.Size = New System.Drawing.Size(67, 20)
        Me.txtAnoInicio.TabIndex = 1
        '
        'txtAnoTermo
        '
        Me.txtAnoTermo.AllowDrag = False
        Me.txtAnoTermo.Location = New System.Drawing.Point(451, 5)
        Me.txtAnoTermo.Name = "txtAnoTermo"
        Me.txtAnoTermo.Size = New System.Drawing.Size(67, 20)
        Me.txtAnoTermo.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.CustomTemplate = "TemporarioLegendas"
        Me.Label4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(-3, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 23)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Área de formação"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.Color.White
        Me.ComboBox1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.ComboBox1.CustomTemplate = "TemporarioComboBox"
        Me.ComboBox1.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.ForeColor = System.Drawing.Color.DimGray
        Me.ComboBox1.Location = New System.Drawing.Point(104, 111)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(414, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'chkOfertaUC
        '
        Me.chkOfertaUC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOfertaUC.CustomTemplate = "TemporarioCheckBoxDireita"
        Me.chkOfertaUC.Location = New System.Drawing.Point(244, 4)
        Me.chkOfertaUC.Name = "chkOfertaUC"
        Me.chkOfertaUC.Size = New System.Drawing.Size(264, 17)
        Me.chkOfertaUC.TabIndex = 5
        Me.chkOfertaUC.Text = "Oferta organizada por Unidades de Competência"
        Me.chkOfertaUC.Visible = False
        '
        'JInsereCursoRegular
        '
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.chkOfertaUC)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbxAvaliacaosParametros)
        Me.Controls.Add(Me.pnlInicioTermo)
        Me.Controls.Add(lblPesquisa)
        Me.Controls.Add(Me.txtPesquisa)
        Me.Controls.Add(Me.pnlDiretor)
        Me.Controls.Add(Me.lblNomeCurriculo)
        Me.Controls.Add(Me.cmbCurso)
        Me.Controls.Add(Me.txtCurriculo)
        Me.Controls.Add(lblCurriculo)
        Me.Size = New System.Drawing.Size(518, 250)
        Me.pnlDiretor.ResumeLayout(False)
        Me.pnlInicioTermo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents cmbCurso As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbDirector As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lblNomeCurriculo As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblD As Gizmox.WebGUI.Forms.Label
    Private WithEvents txtCurriculo As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents pnlDiretor As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents cbxPodeEditar As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents cbxAvaliacaosParametros As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents chkOfertaUC As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents txtPesquisa As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents pnlInicioTermo As Gizmox.WebGUI.Forms.Panel
    Private WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents Label3 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtAnoTermo As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtAnoInicio As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents Label4 As Gizmox.WebGUI.Forms.Label
    Private WithEvents ComboBox1 As Gizmox.WebGUI.Forms.ComboBox

End Class
