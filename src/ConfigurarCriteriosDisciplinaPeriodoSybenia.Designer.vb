<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfigurarCriteriosDisciplinaPeriodoSybenia
	Inherits InovarMais.Core.Web.UserControlBase

	'UserControl overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()>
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
	<System.Diagnostics.DebuggerStepThrough()>
	Private Sub InitializeComponent()
		Dim DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
		Dim dataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim DataGridViewTextBoxColumn3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
		Dim dataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Dim dataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
		Me.btDominios = New Gizmox.WebGUI.Forms.Button()
		Me.btnCopiar = New Gizmox.WebGUI.Forms.Button()
		Me.Label1 = New Gizmox.WebGUI.Forms.Label()
		Me.pnlControls = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
		Me.pnlMain = New Gizmox.WebGUI.Forms.Panel()
		Me.pnlBtn = New Gizmox.WebGUI.Forms.Panel()
		Me.btImp = New Gizmox.WebGUI.Forms.Button()
		Me.Label2 = New Gizmox.WebGUI.Forms.Label()
		Me.btNiveis = New Gizmox.WebGUI.Forms.Button()
		Me.btnGuardar = New Gizmox.WebGUI.Forms.Button()
		Me.pnlLeft = New Gizmox.WebGUI.Forms.Panel()
		Me.cbxShowOnlyVisible = New Gizmox.WebGUI.Forms.CheckBox()
		Me.DGModulo = New Gizmox.WebGUI.Forms.DataGridView()
		Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
		Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
		Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
		Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel()
		DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
		DataGridViewTextBoxColumn3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
		Me.pnlMain.SuspendLayout()
		Me.pnlBtn.SuspendLayout()
		Me.pnlLeft.SuspendLayout()
		CType(Me.DGModulo, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlWrap.SuspendLayout()
		Me.SuspendLayout()
		'
		'DataGridViewTextBoxColumn2
		'
		DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
		DataGridViewTextBoxColumn2.DefaultCellStyle = dataGridViewCellStyle4
		DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
		DataGridViewTextBoxColumn2.HeaderText = " "
		DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
		DataGridViewTextBoxColumn2.ReadOnly = True
		DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
		DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
		DataGridViewTextBoxColumn2.Width = 18
		'
		'DataGridViewTextBoxColumn3
		'
		DataGridViewTextBoxColumn3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
		DataGridViewTextBoxColumn3.DefaultCellStyle = dataGridViewCellStyle5
		DataGridViewTextBoxColumn3.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
		DataGridViewTextBoxColumn3.HeaderText = " "
		DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
		DataGridViewTextBoxColumn3.ReadOnly = True
		DataGridViewTextBoxColumn3.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
		DataGridViewTextBoxColumn3.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
		DataGridViewTextBoxColumn3.Width = 18
		'
		'btDominios
		'
		Me.btDominios.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
		Me.btDominios.CustomStyle = "F"
		Me.btDominios.CustomTemplate = "BtSoTexto"
		Me.btDominios.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
		Me.btDominios.Location = New System.Drawing.Point(857, 5)
		Me.btDominios.Name = "btDominios"
		Me.btDominios.Size = New System.Drawing.Size(75, 23)
		Me.btDominios.TabIndex = 10
		Me.btDominios.Text = "Domínios"
		'
		'btnCopiar
		'
		Me.btnCopiar.CustomStyle = "F"
		Me.btnCopiar.CustomTemplate = "BtSoTexto"
		Me.btnCopiar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
		Me.btnCopiar.Location = New System.Drawing.Point(12, 6)
		Me.btnCopiar.Name = "btnCopiar"
		Me.btnCopiar.Size = New System.Drawing.Size(165, 23)
		Me.btnCopiar.TabIndex = 0
		Me.btnCopiar.Text = "Copiar para ..."
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.Color.White
		Me.Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
		Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
		Me.Label1.Location = New System.Drawing.Point(546, 241)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(100, 23)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Label1"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'pnlControls
		'
		Me.pnlControls.AutoScroll = True
		Me.pnlControls.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
		Me.pnlControls.Location = New System.Drawing.Point(0, 0)
		Me.pnlControls.Name = "pnlControls"
		Me.pnlControls.Size = New System.Drawing.Size(630, 267)
		Me.pnlControls.TabIndex = 1
		'
		'pnlMain
		'
		Me.pnlMain.Controls.Add(Me.pnlControls)
		Me.pnlMain.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
		Me.pnlMain.Location = New System.Drawing.Point(368, 33)
		Me.pnlMain.Name = "pnlMain"
		Me.pnlMain.Size = New System.Drawing.Size(630, 267)
		Me.pnlMain.TabIndex = 2
		'
		'pnlBtn
		'
		Me.pnlBtn.Controls.Add(Me.btImp)
		Me.pnlBtn.Controls.Add(Me.Label2)
		Me.pnlBtn.Controls.Add(Me.btNiveis)
		Me.pnlBtn.Controls.Add(Me.btDominios)
		Me.pnlBtn.Controls.Add(Me.btnGuardar)
		Me.pnlBtn.Controls.Add(Me.btnCopiar)
		Me.pnlBtn.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
		Me.pnlBtn.Location = New System.Drawing.Point(0, 0)
		Me.pnlBtn.Name = "pnlBtn"
		Me.pnlBtn.Size = New System.Drawing.Size(998, 33)
		Me.pnlBtn.TabIndex = 2
		'
		'btImp
		'
		Me.btImp.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
		Me.btImp.CustomStyle = "F"
		Me.btImp.CustomTemplate = "BtSoTexto"
		Me.btImp.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
		Me.btImp.Location = New System.Drawing.Point(678, 5)
		Me.btImp.Name = "btImp"
		Me.btImp.Size = New System.Drawing.Size(22, 23)
		Me.btImp.TabIndex = 10
		Me.btImp.Text = "I"
		'
		'Label2
		'
		Me.Label2.ForeColor = System.Drawing.Color.DarkRed
		Me.Label2.Location = New System.Drawing.Point(186, 8)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(481, 18)
		Me.Label2.TabIndex = 11
		Me.Label2.Text = "Alterações nos objetivos têm consequências nos respetivos roteiros de aprendizagem"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btNiveis
		'
		Me.btNiveis.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
		Me.btNiveis.CustomStyle = "F"
		Me.btNiveis.CustomTemplate = "BtSoTexto"
		Me.btNiveis.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
		Me.btNiveis.Location = New System.Drawing.Point(705, 5)
		Me.btNiveis.Name = "btNiveis"
		Me.btNiveis.Size = New System.Drawing.Size(147, 23)
		Me.btNiveis.TabIndex = 10
		Me.btNiveis.Text = "Níveis de desempenho"
		'
		'btnGuardar
		'
		Me.btnGuardar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
		Me.btnGuardar.CustomStyle = "F"
		Me.btnGuardar.CustomTemplate = "BtGravar_Style"
		Me.btnGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
		Me.btnGuardar.Location = New System.Drawing.Point(938, 4)
		Me.btnGuardar.Name = "btnGuardar"
		Me.btnGuardar.Size = New System.Drawing.Size(23, 25)
		Me.btnGuardar.TabIndex = 0
		Me.btnGuardar.Text = "G"
		'
		'pnlLeft
		'
		Me.pnlLeft.Controls.Add(Me.cbxShowOnlyVisible)
		Me.pnlLeft.Controls.Add(Me.DGModulo)
		Me.pnlLeft.Controls.Add(Me.DGAnoDisciplina)
		Me.pnlLeft.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
		Me.pnlLeft.Location = New System.Drawing.Point(0, 33)
		Me.pnlLeft.Name = "pnlLeft"
		Me.pnlLeft.Size = New System.Drawing.Size(368, 267)
		Me.pnlLeft.TabIndex = 3
		'
		'cbxShowOnlyVisible
		'
		Me.cbxShowOnlyVisible.AutoSize = True
		Me.cbxShowOnlyVisible.CustomTemplate = "TemporarioCheckBox"
		Me.cbxShowOnlyVisible.Location = New System.Drawing.Point(182, 6)
		Me.cbxShowOnlyVisible.Name = "cbxShowOnlyVisible"
		Me.cbxShowOnlyVisible.Size = New System.Drawing.Size(145, 17)
		Me.cbxShowOnlyVisible.TabIndex = 1
		Me.cbxShowOnlyVisible.Text = "Só módulos do ano letivo"
		'
		'DGModulo
		'
		Me.DGModulo.AllowDrag = False
		Me.DGModulo.AllowUserToAddRows = False
		Me.DGModulo.AllowUserToDeleteRows = False
		Me.DGModulo.AllowUserToResizeColumns = False
		Me.DGModulo.AllowUserToResizeRows = False
		dataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		Me.DGModulo.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle6
		Me.DGModulo.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.AllCells
		Me.DGModulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
		Me.DGModulo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
		Me.DGModulo.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
		dataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
		dataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		dataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		dataGridViewCellStyle7.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
		Me.DGModulo.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle7
		Me.DGModulo.ColumnHeadersHeight = 50
		Me.DGModulo.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn3})
		Me.DGModulo.CustomTemplate = "TemporarioNovoStyle"
		Me.DGModulo.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
		Me.DGModulo.Location = New System.Drawing.Point(177, 0)
		Me.DGModulo.Name = "DGModulo"
		Me.DGModulo.ReadOnly = True
		Me.DGModulo.RowHeadersVisible = False
		Me.DGModulo.RowHeadersWidth = 50
		dataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		dataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		Me.DGModulo.RowsDefaultCellStyle = dataGridViewCellStyle8
		Me.DGModulo.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		Me.DGModulo.Size = New System.Drawing.Size(190, 267)
		Me.DGModulo.TabIndex = 0
		Me.DGModulo.UseInternalPaging = False
		'
		'DataGridViewTextBoxColumn1
		'
		dataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
		dataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		dataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
		Me.DataGridViewTextBoxColumn1.DefaultCellStyle = dataGridViewCellStyle1
		Me.DataGridViewTextBoxColumn1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
		Me.DataGridViewTextBoxColumn1.HeaderText = " "
		Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
		Me.DataGridViewTextBoxColumn1.ReadOnly = True
		Me.DataGridViewTextBoxColumn1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
		Me.DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
		Me.DataGridViewTextBoxColumn1.Width = 172
		'
		'DGAnoDisciplina
		'
		Me.DGAnoDisciplina.AllowDrag = False
		Me.DGAnoDisciplina.AllowUserToAddRows = False
		Me.DGAnoDisciplina.AllowUserToDeleteRows = False
		Me.DGAnoDisciplina.AllowUserToResizeColumns = False
		Me.DGAnoDisciplina.AllowUserToResizeRows = False
		dataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		Me.DGAnoDisciplina.AlternatingRowsDefaultCellStyle = dataGridViewCellStyle9
		Me.DGAnoDisciplina.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.AllCells
		Me.DGAnoDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
		Me.DGAnoDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
		Me.DGAnoDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
		dataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
		dataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		dataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		dataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
		Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle2
		Me.DGAnoDisciplina.ColumnHeadersHeight = 50
		Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, DataGridViewTextBoxColumn2})
		Me.DGAnoDisciplina.CustomTemplate = "TemporarioNovoStyle"
		Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
		Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 0)
		Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
		Me.DGAnoDisciplina.ReadOnly = True
		Me.DGAnoDisciplina.RowHeadersVisible = False
		Me.DGAnoDisciplina.RowHeadersWidth = 50
		dataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		dataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		Me.DGAnoDisciplina.RowsDefaultCellStyle = dataGridViewCellStyle3
		Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		Me.DGAnoDisciplina.Size = New System.Drawing.Size(177, 267)
		Me.DGAnoDisciplina.TabIndex = 0
		Me.DGAnoDisciplina.UseInternalPaging = False
		'
		'dgtNum
		'
		dataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
		dataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
		dataGridViewCellStyle10.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
		Me.dgtNum.DefaultCellStyle = dataGridViewCellStyle10
		Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
		Me.dgtNum.HeaderText = " "
		Me.dgtNum.Name = "dgtNum"
		Me.dgtNum.ReadOnly = True
		Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
		Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
		Me.dgtNum.Width = 159
		'
		'pnlWrap
		'
		Me.pnlWrap.Controls.Add(Me.pnlMain)
		Me.pnlWrap.Controls.Add(Me.pnlLeft)
		Me.pnlWrap.Controls.Add(Me.pnlBtn)
		Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
		Me.pnlWrap.Location = New System.Drawing.Point(0, 0)
		Me.pnlWrap.Name = "pnlWrap"
		Me.pnlWrap.Size = New System.Drawing.Size(998, 300)
		Me.pnlWrap.TabIndex = 4
		'
		'ConfigurarCriteriosDisciplinaPeriodoSybenia
		'
		Me.Controls.Add(Me.pnlWrap)
		Me.Size = New System.Drawing.Size(998, 300)
		Me.pnlMain.ResumeLayout(False)
		Me.pnlBtn.ResumeLayout(False)
		Me.pnlLeft.ResumeLayout(False)
		CType(Me.DGModulo, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlWrap.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
	Friend WithEvents btnCopiar As Gizmox.WebGUI.Forms.Button
	Friend WithEvents pnlControls As Gizmox.WebGUI.Forms.FlowLayoutPanel
	Friend WithEvents pnlMain As Gizmox.WebGUI.Forms.Panel
	Friend WithEvents pnlBtn As Gizmox.WebGUI.Forms.Panel
	Friend WithEvents pnlLeft As Gizmox.WebGUI.Forms.Panel
	Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.Panel
	Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button
	Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
	Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
	Friend WithEvents cbxShowOnlyVisible As Gizmox.WebGUI.Forms.CheckBox
	Private WithEvents DGModulo As Gizmox.WebGUI.Forms.DataGridView
	Private WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
	Friend WithEvents btDominios As Gizmox.WebGUI.Forms.Button
	Friend WithEvents btNiveis As Gizmox.WebGUI.Forms.Button
	Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
	Friend WithEvents btImp As Gizmox.WebGUI.Forms.Button

End Class
