Imports InovarProfissionalDAL.CriteriosServices
Imports Gizmox.WebGUI.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurarCriteriosDisciplinaPeriodoV1
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Gizmox Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Gizmox Designer
    'It can be modified using the Gizmox Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btnCopiar = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.pnlControls = New Gizmox.WebGUI.Forms.Panel()
        Me.DGInstrumentosDeAvaliacao = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlMain = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlBtn = New Gizmox.WebGUI.Forms.Panel()
        Me.btDominio = New Gizmox.WebGUI.Forms.Button()
        Me.btnGuardar = New Gizmox.WebGUI.Forms.Button()
        Me.pnlLeft = New Gizmox.WebGUI.Forms.Panel()
        Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlControls.SuspendLayout()
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMain.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWrap.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewTextBoxColumn1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 18
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle2
        DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn2.HeaderText = " "
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 18
        '
        'btnCopiar
        '
        Me.btnCopiar.CustomStyle = "F"
        Me.btnCopiar.CustomTemplate = "BtSoTexto"
        Me.btnCopiar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.System
        Me.btnCopiar.Location = New System.Drawing.Point(434, 4)
        Me.btnCopiar.Name = "btnCopiar"
        Me.btnCopiar.Size = New System.Drawing.Size(165, 23)
        Me.btnCopiar.TabIndex = 0
        Me.btnCopiar.Text = "Copiar para ..."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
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
        Me.pnlControls.Controls.Add(Me.DGInstrumentosDeAvaliacao)
        Me.pnlControls.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlControls.Location = New System.Drawing.Point(0, 33)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(787, 267)
        Me.pnlControls.TabIndex = 1
        '
        'DGInstrumentosDeAvaliacao
        '
        Me.DGInstrumentosDeAvaliacao.AllowDrag = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToAddRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToDeleteRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeColumns = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeRows = False
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGInstrumentosDeAvaliacao.Anchor = CType((((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGInstrumentosDeAvaliacao.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGInstrumentosDeAvaliacao.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGInstrumentosDeAvaliacao.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50
        Me.DGInstrumentosDeAvaliacao.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, Me.dgt1P, Me.dgt2P, Me.dgt3P, DataGridViewTextBoxColumn2})
        Me.DGInstrumentosDeAvaliacao.CustomTemplate = "TemporarioNovoStyle"
        Me.DGInstrumentosDeAvaliacao.Location = New System.Drawing.Point(5, 5)
        Me.DGInstrumentosDeAvaliacao.Margin = New Gizmox.WebGUI.Forms.Padding(5)
        Me.DGInstrumentosDeAvaliacao.Name = "DGInstrumentosDeAvaliacao"
        Me.DGInstrumentosDeAvaliacao.ReadOnly = True
        Me.DGInstrumentosDeAvaliacao.RowHeadersVisible = False
        Me.DGInstrumentosDeAvaliacao.RowHeadersWidth = 50
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGInstrumentosDeAvaliacao.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGInstrumentosDeAvaliacao.Size = New System.Drawing.Size(777, 257)
        Me.DGInstrumentosDeAvaliacao.TabIndex = 0
        Me.DGInstrumentosDeAvaliacao.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 0, 0)
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = "Domínio de avaliação"
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNum.Width = 418
        '
        'dgt1P
        '
        Me.dgt1P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1P.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgt1P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt1P.HeaderText = "Peso (%) na nota final do módulo (1.º Ano)"
        Me.dgt1P.Name = "dgt1P"
        Me.dgt1P.ReadOnly = True
        Me.dgt1P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt1P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt1P.Width = 110
        '
        'dgt2P
        '
        Me.dgt2P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2P.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgt2P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt2P.HeaderText = "Peso (%) na nota final do módulo (2.º Ano)"
        Me.dgt2P.Name = "dgt2P"
        Me.dgt2P.ReadOnly = True
        Me.dgt2P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt2P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt2P.Width = 110
        '
        'dgt3P
        '
        Me.dgt3P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3P.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgt3P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt3P.HeaderText = "Peso (%) na nota final do módulo (3.º Ano)"
        Me.dgt3P.Name = "dgt3P"
        Me.dgt3P.ReadOnly = True
        Me.dgt3P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt3P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt3P.Width = 110
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlControls)
        Me.pnlMain.Controls.Add(Me.pnlBtn)
        Me.pnlMain.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(211, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(787, 300)
        Me.pnlMain.TabIndex = 2
        '
        'pnlBtn
        '
        Me.pnlBtn.Controls.Add(Me.btDominio)
        Me.pnlBtn.Controls.Add(Me.btnGuardar)
        Me.pnlBtn.Controls.Add(Me.btnCopiar)
        Me.pnlBtn.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlBtn.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(787, 33)
        Me.pnlBtn.TabIndex = 2
        '
        'btDominio
        '
        Me.btDominio.CustomStyle = "F"
        Me.btDominio.CustomTemplate = "BtSoTexto"
        Me.btDominio.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.System
        Me.btDominio.Location = New System.Drawing.Point(5, 5)
        Me.btDominio.Margin = New Gizmox.WebGUI.Forms.Padding(5, 0, 0, 0)
        Me.btDominio.Name = "btDominio"
        Me.btDominio.Size = New System.Drawing.Size(75, 23)
        Me.btDominio.TabIndex = 1
        Me.btDominio.Text = "Domínios"
        '
        'btnGuardar
        '
        Me.btnGuardar.CustomStyle = "F"
        Me.btnGuardar.CustomTemplate = "BtGravar_Style"
        Me.btnGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.System
        Me.btnGuardar.Location = New System.Drawing.Point(748, 4)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(23, 25)
        Me.btnGuardar.TabIndex = 0
        Me.btnGuardar.Text = "G"
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.DGAnoDisciplina)
        Me.pnlLeft.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(211, 300)
        Me.pnlLeft.TabIndex = 3
        '
        'DGAnoDisciplina
        '
        Me.DGAnoDisciplina.AllowDrag = False
        Me.DGAnoDisciplina.AllowUserToAddRows = False
        Me.DGAnoDisciplina.AllowUserToDeleteRows = False
        Me.DGAnoDisciplina.AllowUserToResizeColumns = False
        Me.DGAnoDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DGAnoDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGAnoDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGAnoDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.SingleVertical
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle11.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DGAnoDisciplina.ColumnHeadersHeight = 50
        Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplina, DataGridViewTextBoxColumn1})
        Me.DGAnoDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 0)
        Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
        Me.DGAnoDisciplina.ReadOnly = True
        Me.DGAnoDisciplina.RowHeadersVisible = False
        Me.DGAnoDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGAnoDisciplina.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGAnoDisciplina.Size = New System.Drawing.Size(211, 300)
        Me.DGAnoDisciplina.TabIndex = 0
        Me.DGAnoDisciplina.UseInternalPaging = False
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgtDisciplina.HeaderText = "Disciplina"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        Me.dgtDisciplina.Width = 194
        '
        'pnlWrap
        '
        Me.pnlWrap.Controls.Add(Me.pnlMain)
        Me.pnlWrap.Controls.Add(Me.pnlLeft)
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.Location = New System.Drawing.Point(0, 0)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(998, 300)
        Me.pnlWrap.TabIndex = 4
        '
        'ConfigurarCriteriosDisciplinaPeriodoV1
        '
        Me.Controls.Add(Me.pnlWrap)
        Me.Size = New System.Drawing.Size(998, 300)
        Me.pnlControls.ResumeLayout(False)
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlWrap.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btnCopiar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents pnlControls As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlMain As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlBtn As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlLeft As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btDominio As Button
    Private WithEvents DGInstrumentosDeAvaliacao As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt1P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt2P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt3P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
