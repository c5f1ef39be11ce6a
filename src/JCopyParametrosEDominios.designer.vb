<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JCopyParametrosEDominios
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
        Me.cmbCursos = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbAnoLetivo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.DGDisciplinas = New Gizmox.WebGUI.Forms.DataGridView()
        Me.ckbDisc = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGDomParam = New Gizmox.WebGUI.Forms.DataGridView()
        Me.ckbDeP = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtParametro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDominio = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.cmbCursoTarget = New Gizmox.WebGUI.Forms.ComboBox()
        Me.btGuardar = New Gizmox.WebGUI.Forms.Button()
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGDomParam, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmbCursos
        '
        Me.cmbCursos.AllowDrag = False
        Me.cmbCursos.CustomTemplate = "TemporarioComboBox"
        Me.cmbCursos.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCursos.FormattingEnabled = True
        Me.cmbCursos.Location = New System.Drawing.Point(139, 9)
        Me.cmbCursos.Name = "cmbCursos"
        Me.cmbCursos.Size = New System.Drawing.Size(685, 21)
        Me.cmbCursos.TabIndex = 0
        '
        'cmbAnoLetivo
        '
        Me.cmbAnoLetivo.AllowDrag = False
        Me.cmbAnoLetivo.CustomTemplate = "TemporarioComboBox"
        Me.cmbAnoLetivo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnoLetivo.FormattingEnabled = True
        Me.cmbAnoLetivo.Location = New System.Drawing.Point(9, 9)
        Me.cmbAnoLetivo.Name = "cmbAnoLetivo"
        Me.cmbAnoLetivo.Size = New System.Drawing.Size(121, 21)
        Me.cmbAnoLetivo.TabIndex = 0
        '
        'DGDisciplinas
        '
        Me.DGDisciplinas.AllowDrag = False
        Me.DGDisciplinas.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGDisciplinas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.ckbDisc, Me.dgtDisciplina})
        Me.DGDisciplinas.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDisciplinas.Location = New System.Drawing.Point(9, 40)
        Me.DGDisciplinas.Name = "DGDisciplinas"
        Me.DGDisciplinas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.Size = New System.Drawing.Size(271, 307)
        Me.DGDisciplinas.TabIndex = 1
        Me.DGDisciplinas.UseInternalPaging = False
        '
        'ckbDisc
        '
        Me.ckbDisc.HeaderText = " "
        Me.ckbDisc.Name = "ckbDisc"
        Me.ckbDisc.Width = 30
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtDisciplina.HeaderText = "Disciplina"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        '
        'DGDomParam
        '
        Me.DGDomParam.AllowDrag = False
        Me.DGDomParam.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGDomParam.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.ckbDeP, Me.dgtParametro, Me.dgtDominio})
        Me.DGDomParam.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDomParam.Location = New System.Drawing.Point(290, 40)
        Me.DGDomParam.Name = "DGDomParam"
        Me.DGDomParam.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDomParam.Size = New System.Drawing.Size(534, 307)
        Me.DGDomParam.TabIndex = 1
        Me.DGDomParam.UseInternalPaging = False
        '
        'ckbDeP
        '
        Me.ckbDeP.HeaderText = " "
        Me.ckbDeP.Name = "ckbDeP"
        Me.ckbDeP.Width = 30
        '
        'dgtParametro
        '
        Me.dgtParametro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtParametro.HeaderText = "Parâmetro"
        Me.dgtParametro.Name = "dgtParametro"
        Me.dgtParametro.ReadOnly = True
        '
        'dgtDominio
        '
        Me.dgtDominio.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtDominio.HeaderText = "Domínio"
        Me.dgtDominio.Name = "dgtDominio"
        Me.dgtDominio.ReadOnly = True
        '
        'cmbCursoTarget
        '
        Me.cmbCursoTarget.AllowDrag = False
        Me.cmbCursoTarget.CustomTemplate = "TemporarioComboBox"
        Me.cmbCursoTarget.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCursoTarget.FormattingEnabled = True
        Me.cmbCursoTarget.Location = New System.Drawing.Point(9, 358)
        Me.cmbCursoTarget.Name = "cmbCursoTarget"
        Me.cmbCursoTarget.Size = New System.Drawing.Size(730, 21)
        Me.cmbCursoTarget.TabIndex = 0
        '
        'btGuardar
        '
        Me.btGuardar.BackColor = System.Drawing.Color.DarkGreen
        Me.btGuardar.CustomStyle = "F"
        Me.btGuardar.CustomTemplate = "BtGravarGrandeInativo"
        Me.btGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btGuardar.ForeColor = System.Drawing.Color.White
        Me.btGuardar.Location = New System.Drawing.Point(752, 353)
        Me.btGuardar.Name = "btGuardar"
        Me.btGuardar.Size = New System.Drawing.Size(72, 29)
        Me.btGuardar.TabIndex = 2
        Me.btGuardar.Text = "Guardar"
        '
        'JCopyParametrosEDominios
        '
        Me.Controls.Add(Me.btGuardar)
        Me.Controls.Add(Me.cmbCursoTarget)
        Me.Controls.Add(Me.DGDomParam)
        Me.Controls.Add(Me.DGDisciplinas)
        Me.Controls.Add(Me.cmbAnoLetivo)
        Me.Controls.Add(Me.cmbCursos)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(833, 391)
        Me.Text = "Copiar parâmetros e domínios"
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGDomParam, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents cmbCursos As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents cmbAnoLetivo As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents DGDisciplinas As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents ckbDisc As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DGDomParam As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents ckbDeP As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtParametro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtDominio As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmbCursoTarget As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents btGuardar As Gizmox.WebGUI.Forms.Button
End Class
