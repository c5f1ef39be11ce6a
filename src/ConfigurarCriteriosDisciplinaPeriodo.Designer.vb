<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurarCriteriosDisciplinaPeriodo
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Gizmox WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Gizmox WebGUI Form Designer
    'It can be modified using the Gizmox WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle51 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        DataGridViewCellStyle52 = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel
        Me.cbxApenasInstrumentos = New Gizmox.WebGUI.Forms.CheckBox
        Me.Label7 = New Gizmox.WebGUI.Forms.Label
        Me.lblManual = New Gizmox.WebGUI.Forms.LinkLabel
        Me.cbxTipoPercentagem = New Gizmox.WebGUI.Forms.ComboBox
        Me.btnDefinirIntevalos = New Gizmox.WebGUI.Forms.Button
        Me.btnMigrar = New Gizmox.WebGUI.Forms.Button
        Me.Button2 = New Gizmox.WebGUI.Forms.Button
        Me.btnDeleteAll = New Gizmox.WebGUI.Forms.Button
        Me.btnCopiar = New Gizmox.WebGUI.Forms.Button
        Me.Label1 = New Gizmox.WebGUI.Forms.Label
        Me.pnlControls = New Gizmox.WebGUI.Forms.FlowLayoutPanel
        Me.pnlMain = New Gizmox.WebGUI.Forms.Panel
        Me.pnlBtn = New Gizmox.WebGUI.Forms.Panel
        Me.btnGuardar = New Gizmox.WebGUI.Forms.Button
        Me.pnlLeft = New Gizmox.WebGUI.Forms.Panel
        Me.cbxShowOnlyVisible = New Gizmox.WebGUI.Forms.CheckBox
        Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel
        Dim DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.pnlHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWrap.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn2.HeaderText = " "
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 18
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.cbxApenasInstrumentos)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.lblManual)
        Me.pnlHeader.Controls.Add(Me.cbxTipoPercentagem)
        Me.pnlHeader.Controls.Add(Me.btnDefinirIntevalos)
        Me.pnlHeader.Controls.Add(Me.btnMigrar)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(998, 32)
        Me.pnlHeader.TabIndex = 0
        '
        'cbxApenasInstrumentos
        '
        Me.cbxApenasInstrumentos.AutoSize = True
        Me.cbxApenasInstrumentos.CustomTemplate = "TemporarioCheckBox"
        Me.cbxApenasInstrumentos.Location = New System.Drawing.Point(217, 3)
        Me.cbxApenasInstrumentos.Name = "cbxApenasInstrumentos"
        Me.cbxApenasInstrumentos.Size = New System.Drawing.Size(245, 24)
        Me.cbxApenasInstrumentos.TabIndex = 9
        Me.cbxApenasInstrumentos.Text = "Permitir apenas instrumentos da grelha"
        '
        'Label7
        '
        Me.Label7.CustomTemplate = "LegendasFonteECor"
        Me.Label7.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Ponderação:"
        '
        'lblManual
        '
        Me.lblManual.AutoSize = True
        Me.lblManual.ClientMode = False
        Me.lblManual.LinkColor = System.Drawing.Color.Blue
        Me.lblManual.Location = New System.Drawing.Point(936, 5)
        Me.lblManual.Name = "lblManual"
        Me.lblManual.Size = New System.Drawing.Size(56, 13)
        Me.lblManual.TabIndex = 2
        Me.lblManual.TabStop = True
        Me.lblManual.Text = "Manual"
        '
        'cbxTipoPercentagem
        '
        Me.cbxTipoPercentagem.AllowDrag = False
        Me.cbxTipoPercentagem.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoPercentagem.Enabled = False
        Me.cbxTipoPercentagem.FormattingEnabled = True
        Me.cbxTipoPercentagem.Location = New System.Drawing.Point(80, 5)
        Me.cbxTipoPercentagem.Name = "cbxTipoPercentagem"
        Me.cbxTipoPercentagem.Size = New System.Drawing.Size(131, 21)
        Me.cbxTipoPercentagem.TabIndex = 3
        '
        'btnDefinirIntevalos
        '
        Me.btnDefinirIntevalos.CustomStyle = "F"
        Me.btnDefinirIntevalos.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Popup
        Me.btnDefinirIntevalos.Location = New System.Drawing.Point(675, 3)
        Me.btnDefinirIntevalos.Name = "btnDefinirIntevalos"
        Me.btnDefinirIntevalos.Size = New System.Drawing.Size(251, 23)
        Me.btnDefinirIntevalos.TabIndex = 0
        Me.btnDefinirIntevalos.Text = "Definir intervalos de percentagem para os níveis"
        '
        'btnMigrar
        '
        Me.btnMigrar.CustomStyle = "F"
        Me.btnMigrar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Popup
        Me.btnMigrar.Location = New System.Drawing.Point(462, 3)
        Me.btnMigrar.Name = "btnMigrar"
        Me.btnMigrar.Size = New System.Drawing.Size(204, 23)
        Me.btnMigrar.TabIndex = 0
        Me.btnMigrar.Text = "Copiar critérios e níveis do ano anterior"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(578, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Este botão é so para o Rui"
        Me.Button2.Visible = False
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.Location = New System.Drawing.Point(640, 5)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAll.TabIndex = 1
        Me.btnDeleteAll.Text = "Delete all"
        '
        'btnCopiar
        '
        Me.btnCopiar.CustomStyle = "F"
        Me.btnCopiar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Popup
        Me.btnCopiar.Location = New System.Drawing.Point(6, 5)
        Me.btnCopiar.Name = "btnCopiar"
        Me.btnCopiar.Size = New System.Drawing.Size(165, 23)
        Me.btnCopiar.TabIndex = 0
        Me.btnCopiar.Text = "Copiar para ..."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.[Single]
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
        Me.pnlControls.Location = New System.Drawing.Point(0, 33)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(787, 235)
        Me.pnlControls.TabIndex = 1
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlControls)
        Me.pnlMain.Controls.Add(Me.pnlBtn)
        Me.pnlMain.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(211, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(787, 268)
        Me.pnlMain.TabIndex = 2
        '
        'pnlBtn
        '
        Me.pnlBtn.Controls.Add(Me.btnGuardar)
        Me.pnlBtn.Controls.Add(Me.btnCopiar)
        Me.pnlBtn.Controls.Add(Me.Button2)
        Me.pnlBtn.Controls.Add(Me.btnDeleteAll)
        Me.pnlBtn.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlBtn.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(787, 33)
        Me.pnlBtn.TabIndex = 2
        '
        'btnGuardar
        '
        Me.btnGuardar.CustomStyle = "F"
        Me.btnGuardar.CustomTemplate = "BtGravar_Style"
        Me.btnGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Popup
        Me.btnGuardar.Location = New System.Drawing.Point(748, 4)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(23, 25)
        Me.btnGuardar.TabIndex = 0
        Me.btnGuardar.Text = "G"
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.cbxShowOnlyVisible)
        Me.pnlLeft.Controls.Add(Me.DGAnoDisciplina)
        Me.pnlLeft.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(211, 268)
        Me.pnlLeft.TabIndex = 3
        '
        'cbxShowOnlyVisible
        '
        Me.cbxShowOnlyVisible.AutoSize = True
        Me.cbxShowOnlyVisible.CustomTemplate = "TemporarioCheckBox"
        Me.cbxShowOnlyVisible.Location = New System.Drawing.Point(6, 6)
        Me.cbxShowOnlyVisible.Name = "cbxShowOnlyVisible"
        Me.cbxShowOnlyVisible.Size = New System.Drawing.Size(190, 17)
        Me.cbxShowOnlyVisible.TabIndex = 1
        Me.cbxShowOnlyVisible.Text = "Só disciplinas visíveis na pauta"
        '
        'DGAnoDisciplina
        '
        Me.DGAnoDisciplina.AllowDrag = False
        Me.DGAnoDisciplina.AllowUserToAddRows = False
        Me.DGAnoDisciplina.AllowUserToDeleteRows = False
        Me.DGAnoDisciplina.AllowUserToResizeColumns = False
        Me.DGAnoDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle51.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle51.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle51
        Me.DGAnoDisciplina.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGAnoDisciplina.BackgroundColor = System.Drawing.Color.White
        Me.DGAnoDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGAnoDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DGAnoDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle52.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle52.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle52.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle52.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle52.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle52.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle52.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle52.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle52
        Me.DGAnoDisciplina.ColumnHeadersHeight = 50
        Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, DataGridViewTextBoxColumn2})
        Me.DGAnoDisciplina.CustomTemplate = "NoAlternatingRows"
        Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 0)
        Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
        Me.DGAnoDisciplina.ReadOnly = True
        Me.DGAnoDisciplina.RowHeadersVisible = False
        Me.DGAnoDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle54.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle54.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle54.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle54.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle54.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGAnoDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle54
        Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.Size = New System.Drawing.Size(211, 268)
        Me.DGAnoDisciplina.TabIndex = 0
        Me.DGAnoDisciplina.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle53.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle53.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle53.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle53
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = " "
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNum.Width = 195
        '
        'pnlWrap
        '
        Me.pnlWrap.Controls.Add(Me.pnlMain)
        Me.pnlWrap.Controls.Add(Me.pnlLeft)
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.Location = New System.Drawing.Point(0, 32)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(998, 268)
        Me.pnlWrap.TabIndex = 4
        '
        'ConfigurarCriteriosDisciplinaPeriodo
        '
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.pnlHeader)
        Me.Size = New System.Drawing.Size(998, 300)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWrap.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btnCopiar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents pnlControls As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents pnlMain As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlBtn As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlLeft As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnDefinirIntevalos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnMigrar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbxShowOnlyVisible As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents btnDeleteAll As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Button2 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblManual As Gizmox.WebGUI.Forms.LinkLabel
    Friend WithEvents cbxTipoPercentagem As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents Label7 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbxApenasInstrumentos As Gizmox.WebGUI.Forms.CheckBox
End Class
