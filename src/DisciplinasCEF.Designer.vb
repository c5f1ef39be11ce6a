Imports Gizmox.WebGUI.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisciplinasCEF
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Panel2 As Gizmox.WebGUI.Forms.Panel
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle0 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplinas = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtEditModulos = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgtTotalHoras = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras_Ano1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos_Ano1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras_Ano2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos_Ano2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtchkMostraDisciplina = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtchkMostraEmRegistosAvaliacao = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.lblMinutosPorTempo = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTotal = New Gizmox.WebGUI.Forms.Label()
        Me.btnConfDiscp = New Gizmox.WebGUI.Forms.Button()
        Me.lblAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.btNovaDisciplina = New Gizmox.WebGUI.Forms.Button()
        Me.btGravar = New Gizmox.WebGUI.Forms.Button()
        Me.lblAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.btConfigurarAvaliacaoQualitativa = New Gizmox.WebGUI.Forms.Button()
        Me.btApagarDisciplina = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Panel2 = New Gizmox.WebGUI.Forms.Panel()
        Dim DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Dim Panel5 As Gizmox.WebGUI.Forms.Panel = New Gizmox.WebGUI.Forms.Panel()
        Dim Panel4 As Gizmox.WebGUI.Forms.Panel = New Gizmox.WebGUI.Forms.Panel()
        Panel2.SuspendLayout()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Panel5.SuspendLayout()
        Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Panel2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.[Double]
        Panel2.Controls.Add(Me.dg)
        Panel2.Controls.Add(Panel5)
        Panel2.Controls.Add(Panel4)
        Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Panel2.Location = New System.Drawing.Point(0, 0)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(560, 253)
        Panel2.TabIndex = 0
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.AllowUserToResizeColumns = False
        Me.dg.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dg.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.dg.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.dg.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dg.ColumnHeadersHeight = 26
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplinas, Me.dgtEditModulos, Me.dgtTotalHoras, Me.dgtHoras_Ano1, Me.dgtTempos_Ano1, Me.dgtHoras_Ano2, Me.dgtTempos_Ano2, Me.dgtOrdem, Me.dgtchkMostraDisciplina, Me.dgtchkMostraEmRegistosAvaliacao, DataGridViewTextBoxColumn2})
        Me.dg.CustomTemplate = "TemporarioNovoStyle"
        Me.dg.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.dg.Location = New System.Drawing.Point(0, 49)
        Me.dg.MultiSelect = False
        Me.dg.Name = "dg"
        Me.dg.RowHeadersVisible = False
        Me.dg.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.dg.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dg.Size = New System.Drawing.Size(560, 181)
        Me.dg.TabIndex = 0
        Me.dg.UseInternalPaging = False
        '
        'dgtDisciplinas
        '
        Me.dgtDisciplinas.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtDisciplinas.DataPropertyName = "NomeExtenso"
        Me.dgtDisciplinas.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplinas.HeaderText = "Disciplinas"
        Me.dgtDisciplinas.Name = "dgtDisciplinas"
        Me.dgtDisciplinas.ReadOnly = True
        Me.dgtDisciplinas.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplinas.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtEditModulos
        '
        Me.dgtEditModulos.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtEditModulos.HeaderText = " "
        Me.dgtEditModulos.Name = "dgtEditModulos"
        Me.dgtEditModulos.Width = 20
        '
        'dgtTotalHoras
        '
        Me.dgtTotalHoras.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle0.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle0.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTotalHoras.DefaultCellStyle = DataGridViewCellStyle0
        Me.dgtTotalHoras.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTotalHoras.HeaderText = "Total horas"
        Me.dgtTotalHoras.Name = "dgtTotalHoras"
        Me.dgtTotalHoras.ReadOnly = True
        Me.dgtTotalHoras.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTotalHoras.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTotalHoras.ToolTipText = "Total horas"
        Me.dgtTotalHoras.Width = 68
        '
        'dgtHoras_Ano1
        '
        Me.dgtHoras_Ano1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras_Ano1.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgtHoras_Ano1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras_Ano1.HeaderText = "H"
        Me.dgtHoras_Ano1.Name = "dgtHoras_Ano1"
        Me.dgtHoras_Ano1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras_Ano1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras_Ano1.ToolTipText = "Horas"
        Me.dgtHoras_Ano1.Width = 33
        '
        'dgtTempos_Ano1
        '
        Me.dgtTempos_Ano1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle21.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos_Ano1.DefaultCellStyle = DataGridViewCellStyle21
        Me.dgtTempos_Ano1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTempos_Ano1.HeaderText = "T"
        Me.dgtTempos_Ano1.Name = "dgtTempos_Ano1"
        Me.dgtTempos_Ano1.ReadOnly = True
        Me.dgtTempos_Ano1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTempos_Ano1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos_Ano1.ToolTipText = "Tempos"
        Me.dgtTempos_Ano1.Width = 33
        '
        'dgtHoras_Ano2
        '
        Me.dgtHoras_Ano2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle31.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras_Ano2.DefaultCellStyle = DataGridViewCellStyle31
        Me.dgtHoras_Ano2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras_Ano2.HeaderText = "H"
        Me.dgtHoras_Ano2.Name = "dgtHoras_Ano2"
        Me.dgtHoras_Ano2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras_Ano2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras_Ano2.ToolTipText = "Horas"
        Me.dgtHoras_Ano2.Width = 33
        '
        'dgtTempos_Ano2
        '
        Me.dgtTempos_Ano2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos_Ano2.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtTempos_Ano2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTempos_Ano2.HeaderText = "T"
        Me.dgtTempos_Ano2.Name = "dgtTempos_Ano2"
        Me.dgtTempos_Ano2.ReadOnly = True
        Me.dgtTempos_Ano2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTempos_Ano2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos_Ano2.ToolTipText = "Tempos"
        Me.dgtTempos_Ano2.Width = 33
        '
        'dgtOrdem
        '
        DataGridViewCellStyle41.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle41
        Me.dgtOrdem.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem.HeaderText = "Ord."
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtOrdem.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtOrdem.ToolTipText = "Ordem"
        Me.dgtOrdem.Width = 35
        '
        'dgtchkMostraDisciplina
        '
        Me.dgtchkMostraDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtchkMostraDisciplina.HeaderText = "Pauta"
        Me.dgtchkMostraDisciplina.Name = "dgtchkMostraDisciplina"
        Me.dgtchkMostraDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtchkMostraDisciplina.ToolTipText = "Mostra disciplina na pauta"
        Me.dgtchkMostraDisciplina.Width = 45
        '
        'dgtchkMostraEmRegistosAvaliacao
        '
        Me.dgtchkMostraEmRegistosAvaliacao.HeaderText = "R. av."
        Me.dgtchkMostraEmRegistosAvaliacao.Name = "dgtchkMostraEmRegistosAvaliacao"
        Me.dgtchkMostraEmRegistosAvaliacao.ToolTipText = "Mostra disciplina nos registos de avaliação, no inovar consulta e na app inovaral" &
    "uno"
        Me.dgtchkMostraEmRegistosAvaliacao.Width = 45
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn2.HeaderText = " "
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 18
        '
        'Panel5
        '
        Panel5.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Panel5.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.[Double]
        Panel5.Controls.Add(Me.lblMinutosPorTempo)
        Panel5.Controls.Add(Me.lblTemposAno2)
        Panel5.Controls.Add(Me.lblHorasAno2)
        Panel5.Controls.Add(Me.lblTemposAno1)
        Panel5.Controls.Add(Me.lblHorasAno1)
        Panel5.Controls.Add(Me.lblTotal)
        Panel5.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel5.ForeColor = System.Drawing.Color.DimGray
        Panel5.Location = New System.Drawing.Point(0, 230)
        Panel5.Name = "Panel5"
        Panel5.Size = New System.Drawing.Size(560, 23)
        Panel5.TabIndex = 5
        '
        'lblMinutosPorTempo
        '
        Me.lblMinutosPorTempo.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblMinutosPorTempo.Location = New System.Drawing.Point(479, 0)
        Me.lblMinutosPorTempo.Name = "lblMinutosPorTempo"
        Me.lblMinutosPorTempo.Size = New System.Drawing.Size(73, 23)
        Me.lblMinutosPorTempo.TabIndex = 6
        Me.lblMinutosPorTempo.Text = "x m/tempo"
        Me.lblMinutosPorTempo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTemposAno2
        '
        Me.lblTemposAno2.BackColor = System.Drawing.Color.White
        Me.lblTemposAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblTemposAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTemposAno2.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposAno2.Location = New System.Drawing.Point(436, 0)
        Me.lblTemposAno2.Name = "lblTemposAno2"
        Me.lblTemposAno2.Size = New System.Drawing.Size(36, 23)
        Me.lblTemposAno2.TabIndex = 5
        Me.lblTemposAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHorasAno2
        '
        Me.lblHorasAno2.BackColor = System.Drawing.Color.White
        Me.lblHorasAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblHorasAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblHorasAno2.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasAno2.Location = New System.Drawing.Point(401, 0)
        Me.lblHorasAno2.Name = "lblHorasAno2"
        Me.lblHorasAno2.Size = New System.Drawing.Size(36, 23)
        Me.lblHorasAno2.TabIndex = 4
        Me.lblHorasAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTemposAno1
        '
        Me.lblTemposAno1.BackColor = System.Drawing.Color.White
        Me.lblTemposAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblTemposAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTemposAno1.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposAno1.Location = New System.Drawing.Point(366, 0)
        Me.lblTemposAno1.Name = "lblTemposAno1"
        Me.lblTemposAno1.Size = New System.Drawing.Size(36, 23)
        Me.lblTemposAno1.TabIndex = 3
        Me.lblTemposAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHorasAno1
        '
        Me.lblHorasAno1.BackColor = System.Drawing.Color.White
        Me.lblHorasAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblHorasAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblHorasAno1.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasAno1.Location = New System.Drawing.Point(331, 0)
        Me.lblHorasAno1.Name = "lblHorasAno1"
        Me.lblHorasAno1.Size = New System.Drawing.Size(36, 23)
        Me.lblHorasAno1.TabIndex = 2
        Me.lblHorasAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(279, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(46, 23)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel4
        '
        Panel4.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.[Double]
        Panel4.Controls.Add(Me.btnConfDiscp)
        Panel4.Controls.Add(Me.lblAno2)
        Panel4.Controls.Add(Me.btNovaDisciplina)
        Panel4.Controls.Add(Me.btGravar)
        Panel4.Controls.Add(Me.lblAno1)
        Panel4.Controls.Add(Me.btConfigurarAvaliacaoQualitativa)
        Panel4.Controls.Add(Me.btApagarDisciplina)
        Panel4.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Panel4.Location = New System.Drawing.Point(0, 0)
        Panel4.Name = "Panel4"
        Panel4.Size = New System.Drawing.Size(560, 49)
        Panel4.TabIndex = 4
        '
        'btnConfDiscp
        '
        Me.btnConfDiscp.BackColor = System.Drawing.Color.White
        Me.btnConfDiscp.CustomTemplate = "BtSoTexto"
        Me.btnConfDiscp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfDiscp.ForeColor = System.Drawing.Color.Blue
        Me.btnConfDiscp.Location = New System.Drawing.Point(1, 0)
        Me.btnConfDiscp.Name = "btnConfDiscp"
        Me.btnConfDiscp.Size = New System.Drawing.Size(140, 25)
        Me.btnConfDiscp.TabIndex = 2
        Me.btnConfDiscp.Text = "Configurar disciplinas"
        Me.ToolTip1.SetToolTip(Me.btnConfDiscp, "Configurar Disciplinas")
        '
        'lblAno2
        '
        Me.lblAno2.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno2.Location = New System.Drawing.Point(385, 25)
        Me.lblAno2.Name = "lblAno2"
        Me.lblAno2.Size = New System.Drawing.Size(71, 23)
        Me.lblAno2.TabIndex = 1
        Me.lblAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btNovaDisciplina
        '
        Me.btNovaDisciplina.BackColor = System.Drawing.Color.White
        Me.btNovaDisciplina.CustomTemplate = "BtAdicionar_Style"
        Me.btNovaDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNovaDisciplina.ForeColor = System.Drawing.Color.Blue
        Me.btNovaDisciplina.Location = New System.Drawing.Point(222, 25)
        Me.btNovaDisciplina.Name = "btNovaDisciplina"
        Me.btNovaDisciplina.Size = New System.Drawing.Size(23, 25)
        Me.btNovaDisciplina.TabIndex = 1
        Me.btNovaDisciplina.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btNovaDisciplina, "Nova Disciplina")
        '
        'btGravar
        '
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomTemplate = "BtGravar_Style"
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(315, 0)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(23, 25)
        Me.btGravar.TabIndex = 3
        Me.btGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btGravar, "Gravar Curriculo")
        '
        'lblAno1
        '
        Me.lblAno1.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno1.Location = New System.Drawing.Point(315, 25)
        Me.lblAno1.Name = "lblAno1"
        Me.lblAno1.Size = New System.Drawing.Size(71, 23)
        Me.lblAno1.TabIndex = 0
        Me.lblAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btConfigurarAvaliacaoQualitativa
        '
        Me.btConfigurarAvaliacaoQualitativa.BackColor = System.Drawing.Color.White
        Me.btConfigurarAvaliacaoQualitativa.CustomTemplate = "BtSoTexto"
        Me.btConfigurarAvaliacaoQualitativa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigurarAvaliacaoQualitativa.ForeColor = System.Drawing.Color.Blue
        Me.btConfigurarAvaliacaoQualitativa.Location = New System.Drawing.Point(422, 0)
        Me.btConfigurarAvaliacaoQualitativa.Name = "btConfigurarAvaliacaoQualitativa"
        Me.btConfigurarAvaliacaoQualitativa.Size = New System.Drawing.Size(138, 25)
        Me.btConfigurarAvaliacaoQualitativa.TabIndex = 4
        Me.btConfigurarAvaliacaoQualitativa.Text = "Escalas de avaliação"
        Me.ToolTip1.SetToolTip(Me.btConfigurarAvaliacaoQualitativa, "Configurar Avaliação Qualitativa")
        '
        'btApagarDisciplina
        '
        Me.btApagarDisciplina.BackColor = System.Drawing.Color.White
        Me.btApagarDisciplina.CustomTemplate = "BtApagar_Style"
        Me.btApagarDisciplina.Enabled = False
        Me.btApagarDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btApagarDisciplina.ForeColor = System.Drawing.Color.Blue
        Me.btApagarDisciplina.Location = New System.Drawing.Point(244, 25)
        Me.btApagarDisciplina.Name = "btApagarDisciplina"
        Me.btApagarDisciplina.Size = New System.Drawing.Size(23, 25)
        Me.btApagarDisciplina.TabIndex = 2
        Me.btApagarDisciplina.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btApagarDisciplina, "Apagar Disciplina")
        '
        'DisciplinasCEF
        '
        Me.Controls.Add(Panel2)
        Me.Size = New System.Drawing.Size(560, 253)
        Panel2.ResumeLayout(False)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Panel5.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btGravar As Button
    Private WithEvents btApagarDisciplina As Button
    Private WithEvents btNovaDisciplina As Button
    Private WithEvents dg As DataGridView
    Private WithEvents dgtDisciplinas As DataGridViewTextBoxColumn
    Private WithEvents ToolTip1 As ToolTip
    Private WithEvents dgtTotalHoras As DataGridViewTextBoxColumn
    Private WithEvents dgtHoras_Ano1 As DataGridViewTextBoxColumn
    Private WithEvents dgtTempos_Ano1 As DataGridViewTextBoxColumn
    Private WithEvents dgtHoras_Ano2 As DataGridViewTextBoxColumn
    Private WithEvents dgtTempos_Ano2 As DataGridViewTextBoxColumn
    Private WithEvents lblTemposAno1 As Label
    Private WithEvents lblHorasAno1 As Label
    Private WithEvents lblAno2 As Label
    Private WithEvents lblAno1 As Label
    Private WithEvents lblTemposAno2 As Label
    Private WithEvents lblHorasAno2 As Label
    Private WithEvents lblTotal As Label
    Private WithEvents dgtchkMostraDisciplina As DataGridViewCheckBoxColumn
    Private WithEvents dgtOrdem As DataGridViewTextBoxColumn
    Private WithEvents btnConfDiscp As Button
    Private WithEvents btConfigurarAvaliacaoQualitativa As Button
    Private WithEvents lblMinutosPorTempo As Label
    Friend WithEvents dgtEditModulos As DataGridViewImageColumn
    Private WithEvents dgtchkMostraEmRegistosAvaliacao As DataGridViewCheckBoxColumn
End Class
