<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ControloPlanificacaoConteudos
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.chbNaoUsarNosSumarios = New Gizmox.WebGUI.Forms.CheckBox()
        Me.btnImportar = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdicionar = New Gizmox.WebGUI.Forms.Button()
        Me.btnRecuperar = New Gizmox.WebGUI.Forms.Button()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.pnlGrid = New Gizmox.WebGUI.Forms.Panel()
        Me.dgPlanificacao = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgvNumOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvConteudo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvSubConteudo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvTotalSumarios = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvEditar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgvApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgvScrollSpace = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlFooter = New Gizmox.WebGUI.Forms.Panel()
        Me.btExcel = New Gizmox.WebGUI.Forms.Button()
        Me.lblErros = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.pnlHeader.SuspendLayout()
        Me.pnlGrid.SuspendLayout()
        CType(Me.dgPlanificacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.chbNaoUsarNosSumarios)
        Me.pnlHeader.Controls.Add(Me.btnImportar)
        Me.pnlHeader.Controls.Add(Me.btnAdicionar)
        Me.pnlHeader.Controls.Add(Me.btnRecuperar)
        Me.pnlHeader.CustomTemplate = "PanelFundoCinzaSuave"
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.DockPadding.All = 5
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.pnlHeader.Size = New System.Drawing.Size(800, 65)
        Me.pnlHeader.TabIndex = 0
        '
        'chbNaoUsarNosSumarios
        '
        Me.chbNaoUsarNosSumarios.CustomTemplate = "TemporarioCheckBox"
        Me.chbNaoUsarNosSumarios.Location = New System.Drawing.Point(5, 5)
        Me.chbNaoUsarNosSumarios.Name = "chbNaoUsarNosSumarios"
        Me.chbNaoUsarNosSumarios.Size = New System.Drawing.Size(521, 20)
        Me.chbNaoUsarNosSumarios.TabIndex = 3
        Me.chbNaoUsarNosSumarios.Text = "Não usar a escolha de itens da planificação aquando da escrita de sumários"
        Me.ToolTip1.SetToolTip(Me.chbNaoUsarNosSumarios, "Quando ativada esta opção, o docente poderá consultar a planificação, mas fica im" & _
        "pedido de associar itens da mesma ao sumário")
        '
        'btnImportar
        '
        Me.btnImportar.CustomStyle = "F"
        Me.btnImportar.CustomTemplate = "BtSoTexto"
        Me.btnImportar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnImportar.Location = New System.Drawing.Point(228, 30)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(130, 29)
        Me.btnImportar.TabIndex = 0
        Me.btnImportar.Text = "Importar planificação"
        '
        'btnAdicionar
        '
        Me.btnAdicionar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdicionar.CustomStyle = "F"
        Me.btnAdicionar.CustomTemplate = "BtSoTexto"
        Me.btnAdicionar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnAdicionar.Location = New System.Drawing.Point(610, 30)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(170, 29)
        Me.btnAdicionar.TabIndex = 2
        Me.btnAdicionar.Text = "Adicionar item à planificação"
        '
        'btnRecuperar
        '
        Me.btnRecuperar.CustomStyle = "F"
        Me.btnRecuperar.CustomTemplate = "BtSoTexto"
        Me.btnRecuperar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnRecuperar.Location = New System.Drawing.Point(5, 30)
        Me.btnRecuperar.Name = "btnRecuperar"
        Me.btnRecuperar.Size = New System.Drawing.Size(215, 29)
        Me.btnRecuperar.TabIndex = 0
        Me.btnRecuperar.Text = "Aplicar planificação do ano anterior"
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGravar.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnGravar.Location = New System.Drawing.Point(708, 6)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(72, 29)
        Me.btnGravar.TabIndex = 1
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar planificação")
        '
        'pnlGrid
        '
        Me.pnlGrid.Controls.Add(Me.dgPlanificacao)
        Me.pnlGrid.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlGrid.Location = New System.Drawing.Point(0, 50)
        Me.pnlGrid.Name = "pnlGrid"
        Me.pnlGrid.Size = New System.Drawing.Size(800, 320)
        Me.pnlGrid.TabIndex = 1
        '
        'dgPlanificacao
        '
        Me.dgPlanificacao.AllowDrag = False
        Me.dgPlanificacao.AllowUserToAddRows = False
        Me.dgPlanificacao.AllowUserToDeleteRows = False
        Me.dgPlanificacao.AutoSizeColumnsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgPlanificacao.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.DisplayedCells
        Me.dgPlanificacao.ColumnHeadersHeight = 30
        Me.dgPlanificacao.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgPlanificacao.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgvNumOrdem, Me.dgvConteudo, Me.dgvSubConteudo, Me.dgvTotalSumarios, Me.dgvEditar, Me.dgvApagar, Me.dgvScrollSpace})
        Me.dgPlanificacao.CustomTemplate = "TemporarioNovoStyle"
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!)
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgPlanificacao.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgPlanificacao.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.dgPlanificacao.Location = New System.Drawing.Point(0, 0)
        Me.dgPlanificacao.MultiSelect = False
        Me.dgPlanificacao.Name = "dgPlanificacao"
        Me.dgPlanificacao.RowHeadersVisible = False
        Me.dgPlanificacao.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgPlanificacao.Size = New System.Drawing.Size(800, 320)
        Me.dgPlanificacao.TabIndex = 0
        '
        'dgvNumOrdem
        '
        Me.dgvNumOrdem.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "N0"
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.NullValue = "1"
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgvNumOrdem.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvNumOrdem.HeaderText = "Ordem"
        Me.dgvNumOrdem.Name = "dgvNumOrdem"
        Me.dgvNumOrdem.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgvNumOrdem.ToolTipText = "Número de ordem na planificação"
        Me.dgvNumOrdem.Width = 50
        '
        'dgvConteudo
        '
        Me.dgvConteudo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgvConteudo.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvConteudo.FillWeight = 150.0!
        Me.dgvConteudo.HeaderText = "Conteúdo programático"
        Me.dgvConteudo.Name = "dgvConteudo"
        '
        'dgvSubConteudo
        '
        Me.dgvSubConteudo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgvSubConteudo.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvSubConteudo.FillWeight = 150.0!
        Me.dgvSubConteudo.HeaderText = "Sub-conteúdo programático"
        Me.dgvSubConteudo.Name = "dgvSubConteudo"
        '
        'dgvTotalSumarios
        '
        Me.dgvTotalSumarios.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Format = "N0"
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.NullValue = "1"
        DataGridViewCellStyle5.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgvTotalSumarios.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgvTotalSumarios.FillWeight = 50.0!
        Me.dgvTotalSumarios.HeaderText = "Tempos letivos (sumários)"
        Me.dgvTotalSumarios.Name = "dgvTotalSumarios"
        Me.dgvTotalSumarios.ToolTipText = "Número de sumários"
        '
        'dgvEditar
        '
        Me.dgvEditar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvEditar.CanGroupBy = False
        Me.dgvEditar.HeaderText = " "
        Me.dgvEditar.MinimumWidth = 25
        Me.dgvEditar.Name = "dgvEditar"
        Me.dgvEditar.ReadOnly = True
        Me.dgvEditar.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgvEditar.Width = 25
        '
        'dgvApagar
        '
        Me.dgvApagar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvApagar.CanGroupBy = False
        Me.dgvApagar.HeaderText = " "
        Me.dgvApagar.MinimumWidth = 25
        Me.dgvApagar.Name = "dgvApagar"
        Me.dgvApagar.ReadOnly = True
        Me.dgvApagar.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgvApagar.Width = 25
        '
        'dgvScrollSpace
        '
        Me.dgvScrollSpace.AllowRowFiltering = False
        Me.dgvScrollSpace.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvScrollSpace.CanGroupBy = False
        Me.dgvScrollSpace.HeaderText = " "
        Me.dgvScrollSpace.MinimumWidth = 20
        Me.dgvScrollSpace.Name = "dgvScrollSpace"
        Me.dgvScrollSpace.ReadOnly = True
        Me.dgvScrollSpace.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgvScrollSpace.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvScrollSpace.Width = 20
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.btExcel)
        Me.pnlFooter.Controls.Add(Me.lblErros)
        Me.pnlFooter.Controls.Add(Me.btnGravar)
        Me.pnlFooter.CustomTemplate = "PanelFundoCinzaSuave"
        Me.pnlFooter.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.pnlFooter.DockPadding.All = 5
        Me.pnlFooter.Location = New System.Drawing.Point(0, 360)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.pnlFooter.Size = New System.Drawing.Size(800, 40)
        Me.pnlFooter.TabIndex = 0
        '
        'btExcel
        '
        Me.btExcel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btExcel.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.btExcel.CustomTemplate = "BtExcel_Style"
        Me.btExcel.Location = New System.Drawing.Point(671, 8)
        Me.btExcel.Name = "btExcel"
        Me.btExcel.Size = New System.Drawing.Size(25, 25)
        Me.btExcel.TabIndex = 0
        Me.btExcel.Text = "E"
        Me.ToolTip1.SetToolTip(Me.btExcel, "Exportar planificação para Excel")
        '
        'lblErros
        '
        Me.lblErros.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblErros.CustomTemplate = "LblAviso"
        Me.lblErros.Location = New System.Drawing.Point(0, 0)
        Me.lblErros.Name = "lblErros"
        Me.lblErros.Size = New System.Drawing.Size(598, 40)
        Me.lblErros.TabIndex = 0
        Me.lblErros.Text = "<Erros de validação>"
        '
        'ControloPlanificacaoConteudos
        '
        Me.Controls.Add(Me.pnlGrid)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlFooter)
        Me.Size = New System.Drawing.Size(800, 400)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlGrid.ResumeLayout(False)
        CType(Me.dgPlanificacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Private WithEvents pnlGrid As Gizmox.WebGUI.Forms.Panel
    Private WithEvents pnlFooter As Gizmox.WebGUI.Forms.Panel
    Private WithEvents btnRecuperar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdicionar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents dgPlanificacao As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgvNumOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvConteudo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvSubConteudo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvTotalSumarios As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvEditar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents dgvApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents dgvScrollSpace As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblErros As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnImportar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btExcel As Gizmox.WebGUI.Forms.Button
    Friend WithEvents chbNaoUsarNosSumarios As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
