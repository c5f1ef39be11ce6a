<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisciplinasVocacional
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim Panel5 As Gizmox.WebGUI.Forms.FlowLayoutPanel
        Dim Panel4 As Gizmox.WebGUI.Forms.FlowLayoutPanel
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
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
        Me.lblTotal = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasAno3 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposAno3 = New Gizmox.WebGUI.Forms.Label()
        Me.lblMinutosPorTempo = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno3 = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.btnConfDiscp = New Gizmox.WebGUI.Forms.Button()
        Me.btGravar = New Gizmox.WebGUI.Forms.Button()
        Me.btConfigurarAvaliacaoQualitativa = New Gizmox.WebGUI.Forms.Button()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplinas = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtEdit = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgtTotalHoras = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras_Ano1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos_Ano1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras_Ano2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos_Ano2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras_Ano3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos_Ano3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtchkMostraDisciplina = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Panel5 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Panel4 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Panel5.SuspendLayout()
        Panel4.SuspendLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 20
        '
        'Panel5
        '
        Panel5.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Panel5.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Panel5.Controls.Add(Me.lblTotal)
        Panel5.Controls.Add(Me.lblHorasAno1)
        Panel5.Controls.Add(Me.lblTemposAno1)
        Panel5.Controls.Add(Me.lblHorasAno2)
        Panel5.Controls.Add(Me.lblTemposAno2)
        Panel5.Controls.Add(Me.lblHorasAno3)
        Panel5.Controls.Add(Me.lblTemposAno3)
        Panel5.Controls.Add(Me.lblMinutosPorTempo)
        Panel5.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel5.ForeColor = System.Drawing.Color.DimGray
        Panel5.Location = New System.Drawing.Point(0, 564)
        Panel5.Name = "Panel5"
        Panel5.Size = New System.Drawing.Size(563, 23)
        Panel5.TabIndex = 0
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(0, 0)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(46, 23)
        Me.lblTotal.TabIndex = 0
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHorasAno1
        '
        Me.lblHorasAno1.BackColor = System.Drawing.Color.White
        Me.lblHorasAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblHorasAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblHorasAno1.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasAno1.Location = New System.Drawing.Point(46, 0)
        Me.lblHorasAno1.Name = "lblHorasAno1"
        Me.lblHorasAno1.Size = New System.Drawing.Size(36, 23)
        Me.lblHorasAno1.TabIndex = 0
        Me.lblHorasAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTemposAno1
        '
        Me.lblTemposAno1.BackColor = System.Drawing.Color.White
        Me.lblTemposAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblTemposAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblTemposAno1.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposAno1.Location = New System.Drawing.Point(82, 0)
        Me.lblTemposAno1.Name = "lblTemposAno1"
        Me.lblTemposAno1.Size = New System.Drawing.Size(36, 23)
        Me.lblTemposAno1.TabIndex = 0
        Me.lblTemposAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHorasAno2
        '
        Me.lblHorasAno2.BackColor = System.Drawing.Color.White
        Me.lblHorasAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblHorasAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblHorasAno2.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasAno2.Location = New System.Drawing.Point(118, 0)
        Me.lblHorasAno2.Name = "lblHorasAno2"
        Me.lblHorasAno2.Size = New System.Drawing.Size(36, 23)
        Me.lblHorasAno2.TabIndex = 0
        Me.lblHorasAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTemposAno2
        '
        Me.lblTemposAno2.BackColor = System.Drawing.Color.White
        Me.lblTemposAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblTemposAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblTemposAno2.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposAno2.Location = New System.Drawing.Point(154, 0)
        Me.lblTemposAno2.Name = "lblTemposAno2"
        Me.lblTemposAno2.Size = New System.Drawing.Size(36, 23)
        Me.lblTemposAno2.TabIndex = 0
        Me.lblTemposAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHorasAno3
        '
        Me.lblHorasAno3.BackColor = System.Drawing.Color.White
        Me.lblHorasAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblHorasAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblHorasAno3.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasAno3.Location = New System.Drawing.Point(190, 0)
        Me.lblHorasAno3.Name = "lblHorasAno3"
        Me.lblHorasAno3.Size = New System.Drawing.Size(36, 23)
        Me.lblHorasAno3.TabIndex = 0
        Me.lblHorasAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTemposAno3
        '
        Me.lblTemposAno3.BackColor = System.Drawing.Color.White
        Me.lblTemposAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.lblTemposAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblTemposAno3.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposAno3.Location = New System.Drawing.Point(226, 0)
        Me.lblTemposAno3.Name = "lblTemposAno3"
        Me.lblTemposAno3.Size = New System.Drawing.Size(36, 23)
        Me.lblTemposAno3.TabIndex = 0
        Me.lblTemposAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMinutosPorTempo
        '
        Me.lblMinutosPorTempo.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblMinutosPorTempo.Location = New System.Drawing.Point(262, 0)
        Me.lblMinutosPorTempo.Name = "lblMinutosPorTempo"
        Me.lblMinutosPorTempo.Size = New System.Drawing.Size(73, 23)
        Me.lblMinutosPorTempo.TabIndex = 6
        Me.lblMinutosPorTempo.Text = "x m/tempo"
        Me.lblMinutosPorTempo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Panel4.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Panel4.Controls.Add(Me.lblAno1)
        Panel4.Controls.Add(Me.lblAno2)
        Panel4.Controls.Add(Me.lblAno3)
        Panel4.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel4.Location = New System.Drawing.Point(0, 26)
        Panel4.Name = "Panel4"
        Panel4.Size = New System.Drawing.Size(560, 24)
        Panel4.TabIndex = 0
        '
        'lblAno1
        '
        Me.lblAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblAno1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno1.Location = New System.Drawing.Point(248, 0)
        Me.lblAno1.Name = "lblAno1"
        Me.lblAno1.Size = New System.Drawing.Size(71, 23)
        Me.lblAno1.TabIndex = 0
        Me.lblAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno2
        '
        Me.lblAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblAno2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno2.Location = New System.Drawing.Point(318, 0)
        Me.lblAno2.Name = "lblAno2"
        Me.lblAno2.Size = New System.Drawing.Size(71, 23)
        Me.lblAno2.TabIndex = 0
        Me.lblAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno3
        '
        Me.lblAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dashed
        Me.lblAno3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno3.Location = New System.Drawing.Point(388, 0)
        Me.lblAno3.Name = "lblAno3"
        Me.lblAno3.Size = New System.Drawing.Size(71, 23)
        Me.lblAno3.TabIndex = 0
        Me.lblAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(158, 26)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Nova Disciplina")
        '
        'btnConfDiscp
        '
        Me.btnConfDiscp.BackColor = System.Drawing.Color.White
        Me.btnConfDiscp.CustomTemplate = "BtSoTexto"
        Me.btnConfDiscp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfDiscp.ForeColor = System.Drawing.Color.Blue
        Me.btnConfDiscp.Location = New System.Drawing.Point(0, 1)
        Me.btnConfDiscp.Name = "btnConfDiscp"
        Me.btnConfDiscp.Size = New System.Drawing.Size(140, 25)
        Me.btnConfDiscp.TabIndex = 2
        Me.btnConfDiscp.Text = "Configurar disciplinas"
        Me.ToolTip1.SetToolTip(Me.btnConfDiscp, "Configurar Disciplinas")
        '
        'btGravar
        '
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomTemplate = "BtGravar_Style"
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(215, 2)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(23, 25)
        Me.btGravar.TabIndex = 1
        Me.btGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btGravar, "Gravar Curriculo")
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
        Me.btConfigurarAvaliacaoQualitativa.TabIndex = 5
        Me.btConfigurarAvaliacaoQualitativa.Text = "Escalas de avaliação"
        Me.ToolTip1.SetToolTip(Me.btConfigurarAvaliacaoQualitativa, "Configurar Avaliação Qualitativa")
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Enabled = False
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(181, 26)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(23, 25)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnDel, "Apagar Disciplina")
        '
        'DG
        '
        Me.DG.AllowDrag = False
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AllowUserToResizeColumns = False
        Me.DG.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DG.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DG.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DG.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DG.ColumnHeadersHeight = 26
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplinas, Me.dgtEdit, Me.dgtTotalHoras, Me.dgtHoras_Ano1, Me.dgtTempos_Ano1, Me.dgtHoras_Ano2, Me.dgtTempos_Ano2, Me.dgtHoras_Ano3, Me.dgtTempos_Ano3, Me.dgtOrdem, Me.dgtchkMostraDisciplina, DataGridViewTextBoxColumn1})
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        Me.DG.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DG.Location = New System.Drawing.Point(0, 50)
        Me.DG.MultiSelect = False
        Me.DG.Name = "DG"
        Me.DG.RowHeadersVisible = False
        Me.DG.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DG.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DG.Size = New System.Drawing.Size(560, 180)
        Me.DG.TabIndex = 0
        Me.DG.UseInternalPaging = False
        '
        'dgtDisciplinas
        '
        Me.dgtDisciplinas.DataPropertyName = "NomeExtenso"
        Me.dgtDisciplinas.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplinas.HeaderText = "Disciplinas"
        Me.dgtDisciplinas.Name = "dgtDisciplinas"
        Me.dgtDisciplinas.ReadOnly = True
        Me.dgtDisciplinas.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplinas.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtDisciplinas.Width = 150
        '
        'dgtEdit
        '
        Me.dgtEdit.HeaderText = " "
        Me.dgtEdit.Name = "dgtEdit"
        Me.dgtEdit.Width = 20
        '
        'dgtTotalHoras
        '
        Me.dgtTotalHoras.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTotalHoras.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtTotalHoras.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTotalHoras.HeaderText = "Total horas"
        Me.dgtTotalHoras.Name = "dgtTotalHoras"
        Me.dgtTotalHoras.ReadOnly = True
        Me.dgtTotalHoras.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTotalHoras.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTotalHoras.Width = 78
        '
        'dgtHoras_Ano1
        '
        Me.dgtHoras_Ano1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras_Ano1.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtHoras_Ano1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras_Ano1.HeaderText = "H"
        Me.dgtHoras_Ano1.Name = "dgtHoras_Ano1"
        Me.dgtHoras_Ano1.ReadOnly = True
        Me.dgtHoras_Ano1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras_Ano1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras_Ano1.Width = 35
        '
        'dgtTempos_Ano1
        '
        Me.dgtTempos_Ano1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos_Ano1.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtTempos_Ano1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTempos_Ano1.HeaderText = "T"
        Me.dgtTempos_Ano1.Name = "dgtTempos_Ano1"
        Me.dgtTempos_Ano1.ReadOnly = True
        Me.dgtTempos_Ano1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTempos_Ano1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos_Ano1.Width = 35
        '
        'dgtHoras_Ano2
        '
        Me.dgtHoras_Ano2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras_Ano2.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtHoras_Ano2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras_Ano2.HeaderText = "H"
        Me.dgtHoras_Ano2.Name = "dgtHoras_Ano2"
        Me.dgtHoras_Ano2.ReadOnly = True
        Me.dgtHoras_Ano2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras_Ano2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras_Ano2.Width = 35
        '
        'dgtTempos_Ano2
        '
        Me.dgtTempos_Ano2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos_Ano2.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgtTempos_Ano2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTempos_Ano2.HeaderText = "T"
        Me.dgtTempos_Ano2.Name = "dgtTempos_Ano2"
        Me.dgtTempos_Ano2.ReadOnly = True
        Me.dgtTempos_Ano2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTempos_Ano2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos_Ano2.Width = 35
        '
        'dgtHoras_Ano3
        '
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras_Ano3.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgtHoras_Ano3.HeaderText = "H"
        Me.dgtHoras_Ano3.Name = "dgtHoras_Ano3"
        Me.dgtHoras_Ano3.ReadOnly = True
        Me.dgtHoras_Ano3.Width = 35
        '
        'dgtTempos_Ano3
        '
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos_Ano3.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtTempos_Ano3.HeaderText = "T"
        Me.dgtTempos_Ano3.Name = "dgtTempos_Ano3"
        Me.dgtTempos_Ano3.ReadOnly = True
        Me.dgtTempos_Ano3.Width = 35
        '
        'dgtOrdem
        '
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle11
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
        Me.dgtchkMostraDisciplina.ToolTipText = "Mostra Disciplina na Pauta"
        Me.dgtchkMostraDisciplina.Width = 45
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnAdd)
        Me.Panel1.Controls.Add(Me.btnDel)
        Me.Panel1.Controls.Add(Me.btGravar)
        Me.Panel1.Controls.Add(Me.btnConfDiscp)
        Me.Panel1.Controls.Add(Panel4)
        Me.Panel1.Controls.Add(Me.btConfigurarAvaliacaoQualitativa)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 50)
        Me.Panel1.TabIndex = 6
        '
        'DisciplinasVocacional
        '
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Panel5)
        Me.Size = New System.Drawing.Size(560, 253)
        Panel5.ResumeLayout(False)
        Panel4.ResumeLayout(False)
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDisciplinas As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents dgtTotalHoras As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras_Ano1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempos_Ano1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras_Ano2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempos_Ano2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents lblTemposAno1 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblHorasAno1 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblAno2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblAno1 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTemposAno2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblHorasAno2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents dgtchkMostraDisciplina As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnConfDiscp As Gizmox.WebGUI.Forms.Button
    Private WithEvents btConfigurarAvaliacaoQualitativa As Gizmox.WebGUI.Forms.Button
    Private WithEvents lblTotal As Gizmox.WebGUI.Forms.Label
    Private WithEvents dgtHoras_Ano3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempos_Ano3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents lblAno3 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblHorasAno3 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTemposAno3 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblMinutosPorTempo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents dgtEdit As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
End Class
