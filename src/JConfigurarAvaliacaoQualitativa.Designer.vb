<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigurarAvaliacaoQualitativa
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
        Dim Label1 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle27 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JConfigurarAvaliacaoQualitativa))
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.DGAvaliacaoQualitativa = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtAbreviatura = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDescricao = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtChkPositiva = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtchkactivo = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgtNone = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.btGuardarNiveis = New Gizmox.WebGUI.Forms.Button()
        Me.lblToast = New Gizmox.WebGUI.Forms.Label()
        Me.tab = New Gizmox.WebGUI.Forms.TabControl()
        Me.tabQualitativa = New Gizmox.WebGUI.Forms.TabPage()
        Me.tabNiveis = New Gizmox.WebGUI.Forms.TabPage()
        Me.GroupBox1 = New Gizmox.WebGUI.Forms.GroupBox()
        Me.cmbAverbamento = New Gizmox.WebGUI.Forms.ComboBox()
        Me.Label3 = New Gizmox.WebGUI.Forms.Label()
        Me.DGNiveis = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNiveis = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOpcoes = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Label1 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGAvaliacaoQualitativa, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tab, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab.SuspendLayout()
        Me.tabQualitativa.SuspendLayout()
        Me.tabNiveis.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DGNiveis, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(13, 368)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(266, 13)
        Label1.TabIndex = 5
        Label1.Text = "Alterações a estes dados não têm efeitos retroativos."
        '
        'Label2
        '
        Me.Label2.CustomTemplate = "TemporarioLegendasLeft"
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(7, 357)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(286, 28)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Vários currículos usam avaliação por níveis." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Esta configur" &
    "ação aplica-se a todos eles."
        '
        'btnSave
        '
        Me.btnSave.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtSoTexto"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(538, 362)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "Guardar"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Gravar")
        '
        'DGAvaliacaoQualitativa
        '
        Me.DGAvaliacaoQualitativa.AllowDrag = False
        Me.DGAvaliacaoQualitativa.AllowUserToAddRows = False
        Me.DGAvaliacaoQualitativa.AllowUserToDeleteRows = False
        Me.DGAvaliacaoQualitativa.AllowUserToResizeColumns = False
        Me.DGAvaliacaoQualitativa.AllowUserToResizeRows = False
        DataGridViewCellStyle27.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAvaliacaoQualitativa.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle27
        Me.DGAvaliacaoQualitativa.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGAvaliacaoQualitativa.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGAvaliacaoQualitativa.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGAvaliacaoQualitativa.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle28.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle28.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAvaliacaoQualitativa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.DGAvaliacaoQualitativa.ColumnHeadersHeight = 26
        Me.DGAvaliacaoQualitativa.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtAbreviatura, Me.dgtDescricao, Me.dgtChkPositiva, Me.dgtOrdem, Me.dgtchkactivo, Me.dgtApagar, Me.dgtNone})
        Me.DGAvaliacaoQualitativa.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAvaliacaoQualitativa.Location = New System.Drawing.Point(3, 33)
        Me.DGAvaliacaoQualitativa.Name = "DGAvaliacaoQualitativa"
        Me.DGAvaliacaoQualitativa.RowHeadersVisible = False
        Me.DGAvaliacaoQualitativa.RowHeadersWidth = 50
        DataGridViewCellStyle30.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle30.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAvaliacaoQualitativa.RowsDefaultCellStyle = DataGridViewCellStyle30
        Me.DGAvaliacaoQualitativa.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAvaliacaoQualitativa.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGAvaliacaoQualitativa.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGAvaliacaoQualitativa.Size = New System.Drawing.Size(635, 296)
        Me.DGAvaliacaoQualitativa.TabIndex = 2
        '
        'dgtAbreviatura
        '
        Me.dgtAbreviatura.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle29.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtAbreviatura.DefaultCellStyle = DataGridViewCellStyle29
        Me.dgtAbreviatura.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtAbreviatura.HeaderText = "Abreviatura"
        Me.dgtAbreviatura.Name = "dgtAbreviatura"
        Me.dgtAbreviatura.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtAbreviatura.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtDescricao
        '
        Me.dgtDescricao.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle31.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle31.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle31.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 20, 0)
        Me.dgtDescricao.DefaultCellStyle = DataGridViewCellStyle31
        Me.dgtDescricao.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDescricao.HeaderText = "Descrição"
        Me.dgtDescricao.Name = "dgtDescricao"
        Me.dgtDescricao.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDescricao.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtChkPositiva
        '
        Me.dgtChkPositiva.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtChkPositiva.HeaderText = "Positiva?"
        Me.dgtChkPositiva.Name = "dgtChkPositiva"
        Me.dgtChkPositiva.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtChkPositiva.ToolTipText = "Positiva"
        Me.dgtChkPositiva.Width = 70
        '
        'dgtOrdem
        '
        DataGridViewCellStyle32.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle32.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle32.NullValue = "0"
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle32
        Me.dgtOrdem.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtOrdem.Width = 60
        '
        'dgtchkactivo
        '
        Me.dgtchkactivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtchkactivo.HeaderText = "Ativa?"
        Me.dgtchkactivo.Name = "dgtchkactivo"
        Me.dgtchkactivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtchkactivo.ToolTipText = "Ativa"
        Me.dgtchkactivo.Width = 60
        '
        'dgtApagar
        '
        Me.dgtApagar.HeaderText = " "
        Me.dgtApagar.Name = "dgtApagar"
        Me.dgtApagar.Width = 20
        '
        'dgtNone
        '
        Me.dgtNone.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNone.HeaderText = " "
        Me.dgtNone.Name = "dgtNone"
        Me.dgtNone.ReadOnly = True
        Me.dgtNone.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNone.Width = 20
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtSoTexto"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(3, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Adicionar"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Nova Avaliação")
        '
        'btGuardarNiveis
        '
        Me.btGuardarNiveis.BackColor = System.Drawing.Color.White
        Me.btGuardarNiveis.CustomTemplate = "BtSoTexto"
        Me.btGuardarNiveis.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGuardarNiveis.ForeColor = System.Drawing.Color.Blue
        Me.btGuardarNiveis.Location = New System.Drawing.Point(538, 360)
        Me.btGuardarNiveis.Name = "btGuardarNiveis"
        Me.btGuardarNiveis.Size = New System.Drawing.Size(100, 25)
        Me.btGuardarNiveis.TabIndex = 0
        Me.btGuardarNiveis.Text = "Guardar"
        Me.ToolTip1.SetToolTip(Me.btGuardarNiveis, "Nova Avaliação")
        '
        'lblToast
        '
        Me.lblToast.ForeColor = System.Drawing.Color.Blue
        Me.lblToast.Location = New System.Drawing.Point(390, 334)
        Me.lblToast.Name = "lblToast"
        Me.lblToast.Size = New System.Drawing.Size(243, 23)
        Me.lblToast.TabIndex = 4
        Me.lblToast.Text = "..."
        Me.lblToast.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblToast.Visible = False
        '
        'tab
        '
        Me.tab.Anchor = CType((((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.tab.Controls.Add(Me.tabQualitativa)
        Me.tab.Controls.Add(Me.tabNiveis)
        Me.tab.Location = New System.Drawing.Point(5, 5)
        Me.tab.Name = "tab"
        Me.tab.SelectedIndex = 0
        Me.tab.Size = New System.Drawing.Size(649, 416)
        Me.tab.TabIndex = 6
        '
        'tabQualitativa
        '
        Me.tabQualitativa.Controls.Add(Me.btnSave)
        Me.tabQualitativa.Controls.Add(Me.DGAvaliacaoQualitativa)
        Me.tabQualitativa.Controls.Add(Label1)
        Me.tabQualitativa.Controls.Add(Me.lblToast)
        Me.tabQualitativa.Controls.Add(Me.btnAdd)
        Me.tabQualitativa.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.tabQualitativa.Location = New System.Drawing.Point(4, 22)
        Me.tabQualitativa.Name = "tabQualitativa"
        Me.tabQualitativa.Size = New System.Drawing.Size(641, 390)
        Me.tabQualitativa.TabIndex = 0
        Me.tabQualitativa.Text = "Qualitativa"
        '
        'tabNiveis
        '
        Me.tabNiveis.Controls.Add(Me.GroupBox1)
        Me.tabNiveis.Controls.Add(Me.Label3)
        Me.tabNiveis.Controls.Add(Me.btGuardarNiveis)
        Me.tabNiveis.Controls.Add(Me.Label2)
        Me.tabNiveis.Controls.Add(Me.DGNiveis)
        Me.tabNiveis.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.tabNiveis.Location = New System.Drawing.Point(4, 22)
        Me.tabNiveis.Name = "tabNiveis"
        Me.tabNiveis.Size = New System.Drawing.Size(641, 390)
        Me.tabNiveis.TabIndex = 1
        Me.tabNiveis.Text = "Níveis"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbAverbamento)
        Me.GroupBox1.CustomTemplate = "TemporarioTitulo"
        Me.GroupBox1.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Standard
        Me.GroupBox1.Location = New System.Drawing.Point(243, 348)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(284, 42)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pré-visualização"
        '
        'cmbAverbamento
        '
        Me.cmbAverbamento.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbAverbamento.FormattingEnabled = True
        Me.cmbAverbamento.Location = New System.Drawing.Point(8, 15)
        Me.cmbAverbamento.Name = "cmbAverbamento"
        Me.cmbAverbamento.Size = New System.Drawing.Size(268, 21)
        Me.cmbAverbamento.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Label3.ForeColor = System.Drawing.Color.DarkRed
        Me.Label3.Location = New System.Drawing.Point(0, 0)
        Me.Label3.Margin = New Gizmox.WebGUI.Forms.Padding(10, 0, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(641, 51)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'DGNiveis
        '
        Me.DGNiveis.AllowDrag = False
        Me.DGNiveis.AllowUserToAddRows = False
        Me.DGNiveis.Anchor = CType((((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGNiveis.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGNiveis.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNiveis, Me.dgtOpcoes})
        Me.DGNiveis.CustomTemplate = "TemporarioNovoStyle"
        Me.DGNiveis.Location = New System.Drawing.Point(3, 51)
        Me.DGNiveis.Name = "DGNiveis"
        Me.DGNiveis.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGNiveis.Size = New System.Drawing.Size(635, 297)
        Me.DGNiveis.TabIndex = 0
        '
        'dgtNiveis
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNiveis.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtNiveis.HeaderText = "Níveis"
        Me.dgtNiveis.Name = "dgtNiveis"
        '
        'dgtOpcoes
        '
        Me.dgtOpcoes.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtOpcoes.HeaderText = "Opções"
        Me.dgtOpcoes.Name = "dgtOpcoes"
        '
        'JConfigurarAvaliacaoQualitativa
        '
        Me.BackColor = System.Drawing.Color.Empty
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Empty)
        Me.Controls.Add(Me.tab)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedDialog
        Me.Size = New System.Drawing.Size(659, 426)
        Me.Text = "Configurar escalas de avaliação"
        CType(Me.DGAvaliacaoQualitativa, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tab, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab.ResumeLayout(False)
        Me.tabQualitativa.ResumeLayout(False)
        Me.tabNiveis.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DGNiveis, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGAvaliacaoQualitativa As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtAbreviatura As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtDescricao As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents dgtChkPositiva As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtNone As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents dgtchkactivo As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents lblToast As Gizmox.WebGUI.Forms.Label
    Friend WithEvents tab As Gizmox.WebGUI.Forms.TabControl
    Friend WithEvents tabQualitativa As Gizmox.WebGUI.Forms.TabPage
    Friend WithEvents tabNiveis As Gizmox.WebGUI.Forms.TabPage
    Friend WithEvents dgtApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents DGNiveis As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtNiveis As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtOpcoes As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btGuardarNiveis As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label3 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents GroupBox1 As Gizmox.WebGUI.Forms.GroupBox
    Friend WithEvents cmbAverbamento As Gizmox.WebGUI.Forms.ComboBox
End Class
