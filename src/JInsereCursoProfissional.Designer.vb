<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereCursoProfissional
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Me.chkPortaria74A = New Gizmox.WebGUI.Forms.CheckBox()
        Me.chkOfertaUC = New Gizmox.WebGUI.Forms.CheckBox()
        Me.cmbAnoLectivo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.TxtAnoLectivoTermo = New Gizmox.WebGUI.Forms.TextBox()
        Me.cmbCurso = New Gizmox.WebGUI.Forms.ComboBox()
        Me.txtPesquisa = New Gizmox.WebGUI.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Dim lbl_AnoLectivoInicio As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lbl_AnoLectivoFim As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lbl_Curso As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lbl_Pesquisa As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_AnoLectivoInicio
        '
        lbl_AnoLectivoInicio.CustomTemplate = "LegendasFonteECor"
        lbl_AnoLectivoInicio.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lbl_AnoLectivoInicio.ForeColor = System.Drawing.Color.Blue
        lbl_AnoLectivoInicio.Location = New System.Drawing.Point(0, 101)
        lbl_AnoLectivoInicio.Name = "Label2"
        lbl_AnoLectivoInicio.Size = New System.Drawing.Size(108, 23)
        lbl_AnoLectivoInicio.TabIndex = 0
        lbl_AnoLectivoInicio.Text = "Ano letivo de início"
        lbl_AnoLectivoInicio.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_AnoLectivoFim
        '
        lbl_AnoLectivoFim.CustomTemplate = "LegendasFonteECor"
        lbl_AnoLectivoFim.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lbl_AnoLectivoFim.ForeColor = System.Drawing.Color.Blue
        lbl_AnoLectivoFim.Location = New System.Drawing.Point(-3, 124)
        lbl_AnoLectivoFim.Name = "Label3"
        lbl_AnoLectivoFim.Size = New System.Drawing.Size(111, 23)
        lbl_AnoLectivoFim.TabIndex = 0
        lbl_AnoLectivoFim.Text = "Ano letivo de fim"
        lbl_AnoLectivoFim.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Curso
        '
        lbl_Curso.CustomTemplate = "TemporarioLegendas"
        lbl_Curso.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lbl_Curso.ForeColor = System.Drawing.Color.Blue
        lbl_Curso.Location = New System.Drawing.Point(0, 73)
        lbl_Curso.Name = "lblCurriculo"
        lbl_Curso.Size = New System.Drawing.Size(66, 23)
        lbl_Curso.TabIndex = 0
        lbl_Curso.Text = "Curso"
        lbl_Curso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_Pesquisa
        '
        lbl_Pesquisa.CustomTemplate = "LegendasFonteECor"
        lbl_Pesquisa.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lbl_Pesquisa.ForeColor = System.Drawing.Color.Blue
        lbl_Pesquisa.Location = New System.Drawing.Point(-19, 46)
        lbl_Pesquisa.Name = "Label1"
        lbl_Pesquisa.Size = New System.Drawing.Size(85, 23)
        lbl_Pesquisa.TabIndex = 0
        lbl_Pesquisa.Text = "Pesquisa"
        lbl_Pesquisa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkPortaria74A
        '
        Me.chkPortaria74A.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Transparent)
        Me.chkPortaria74A.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPortaria74A.CustomTemplate = "TemporarioCheckBox TextoAEsquerdaDaCheckBox"
        Me.chkPortaria74A.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPortaria74A.ForeColor = System.Drawing.Color.Blue
        Me.chkPortaria74A.Location = New System.Drawing.Point(211, 0)
        Me.chkPortaria74A.Name = "chkPortaria74A"
        Me.chkPortaria74A.Size = New System.Drawing.Size(303, 20)
        Me.chkPortaria74A.TabIndex = 3
        Me.chkPortaria74A.Text = "Cursos ao Abrigo da Circular n.º1/ANQEP/2016"
        Me.chkPortaria74A.Visible = False
        '
        'chkOfertaUC
        '
        Me.chkOfertaUC.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Transparent)
        Me.chkOfertaUC.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOfertaUC.CustomTemplate = "TemporarioCheckBox TextoAEsquerdaDaCheckBox"
        Me.chkOfertaUC.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkOfertaUC.ForeColor = System.Drawing.Color.Blue
        Me.chkOfertaUC.Location = New System.Drawing.Point(211, 20)
        Me.chkOfertaUC.Name = "chkOfertaUC"
        Me.chkOfertaUC.Size = New System.Drawing.Size(303, 20)
        Me.chkOfertaUC.TabIndex = 4
        Me.chkOfertaUC.Text = "Oferta organizada por Unidades de Competência"
        Me.chkOfertaUC.Visible = True
        '
        'cmbAnoLectivo
        '
        Me.cmbAnoLectivo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbAnoLectivo.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.cmbAnoLectivo.CustomTemplate = "TemporarioComboBox"
        Me.cmbAnoLectivo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnoLectivo.ForeColor = System.Drawing.Color.DimGray
        Me.cmbAnoLectivo.Location = New System.Drawing.Point(114, 101)
        Me.cmbAnoLectivo.Name = "cmbAnoLectivo"
        Me.cmbAnoLectivo.Size = New System.Drawing.Size(87, 21)
        Me.cmbAnoLectivo.TabIndex = 0
        '
        'TxtAnoLectivoTermo
        '
        Me.TxtAnoLectivoTermo.AllowDrag = False
        Me.TxtAnoLectivoTermo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.TxtAnoLectivoTermo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.TxtAnoLectivoTermo.Enabled = False
        Me.TxtAnoLectivoTermo.ForeColor = System.Drawing.Color.DimGray
        Me.TxtAnoLectivoTermo.Location = New System.Drawing.Point(114, 126)
        Me.TxtAnoLectivoTermo.Name = "TxtAnoLectivoTermo"
        Me.TxtAnoLectivoTermo.Size = New System.Drawing.Size(87, 21)
        Me.TxtAnoLectivoTermo.TabIndex = 0
        Me.TxtAnoLectivoTermo.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'cmbCurso
        '
        Me.cmbCurso.BackColor = System.Drawing.Color.White
        Me.cmbCurso.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbCurso.CustomTemplate = "TemporarioComboBox"
        Me.cmbCurso.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurso.DropDownWidth = 500
        Me.cmbCurso.ForeColor = System.Drawing.Color.DimGray
        Me.cmbCurso.Location = New System.Drawing.Point(71, 73)
        Me.cmbCurso.MaxDropDownItems = 20
        Me.cmbCurso.Name = "cmbCurso"
        Me.cmbCurso.Size = New System.Drawing.Size(447, 21)
        Me.cmbCurso.TabIndex = 1
        '
        'txtPesquisa
        '
        Me.txtPesquisa.AllowDrag = False
        Me.txtPesquisa.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtPesquisa.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtPesquisa.ForeColor = System.Drawing.Color.DimGray
        Me.txtPesquisa.Location = New System.Drawing.Point(71, 48)
        Me.txtPesquisa.Name = "txtPesquisa"
        Me.txtPesquisa.Size = New System.Drawing.Size(443, 21)
        Me.txtPesquisa.TabIndex = 0
        Me.txtPesquisa.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtPesquisa, "Pesquisar curso")
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBox2.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.TextBox2.ForeColor = System.Drawing.Color.DimGray
        Me.TextBox2.Location = New System.Drawing.Point(274, 60)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(87, 21)
        Me.TextBox2.TabIndex = 0
        '
        'JInsereCursoProfissional
        '
        Me.Controls.Add(lbl_Pesquisa)
        Me.Controls.Add(Me.txtPesquisa)
        Me.Controls.Add(lbl_AnoLectivoInicio)
        Me.Controls.Add(Me.cmbAnoLectivo)
        Me.Controls.Add(Me.cmbCurso)
        Me.Controls.Add(Me.TxtAnoLectivoTermo)
        Me.Controls.Add(lbl_Curso)
        Me.Controls.Add(lbl_AnoLectivoFim)
        Me.Controls.Add(Me.chkPortaria74A)
        Me.Controls.Add(Me.chkOfertaUC)
        Me.Size = New System.Drawing.Size(518, 159)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents chkPortaria74A As Gizmox.WebGUI.Forms.CheckBox
    Private WithEvents chkOfertaUC As Gizmox.WebGUI.Forms.CheckBox
    Private WithEvents cmbAnoLectivo As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents TxtAnoLectivoTermo As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents cmbCurso As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents txtPesquisa As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
