<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelecaoDisciplinaAdicionarModuloProfissional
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

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
        Me.btDisciplinasOficiais = New Gizmox.WebGUI.Forms.Button()
        Me.btConfigurarDisciplinasUFCDs = New Gizmox.WebGUI.Forms.Button()
        Me.DGSeleccaoDisciplinaAdicionarModulo = New Gizmox.WebGUI.Forms.DataGridView()
        Me.idDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGVBModulos = New Gizmox.WebGUI.Forms.DataGridViewButtonColumn()
        Me.dgtHoras = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.PrimeiroAnoLectivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.SegundoAnoLectivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.TerceiroAnoLectivo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtScroll = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.btEstatistica = New Gizmox.WebGUI.Forms.Button()
        Me.BtContrato = New Gizmox.WebGUI.Forms.Button()
        Me.txtDirectorCurso = New Gizmox.WebGUI.Forms.TextBox()
        Me.Splitter1 = New Gizmox.WebGUI.Forms.Splitter()
        Me.LblNomeCurso = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btConfigAvaQualitativa = New Gizmox.WebGUI.Forms.Button()
        Dim Label1 As Gizmox.WebGUI.Forms.Label
        Dim Panel2 As Gizmox.WebGUI.Forms.Panel
        Label1 = New Gizmox.WebGUI.Forms.Label()
        Panel2 = New Gizmox.WebGUI.Forms.Panel()
        Panel2.SuspendLayout()
        CType(Me.DGSeleccaoDisciplinaAdicionarModulo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(9, 49)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(106, 18)
        Label1.TabIndex = 2
        Label1.Text = "Diretor(a) de curso"
        '
        'Panel2
        '
        Panel2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        Panel2.Controls.Add(Me.btDisciplinasOficiais)
        Panel2.Controls.Add(Me.btConfigurarDisciplinasUFCDs)
        Panel2.Controls.Add(Me.DGSeleccaoDisciplinaAdicionarModulo)
        Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Panel2.Location = New System.Drawing.Point(0, 102)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(560, 197)
        Panel2.TabIndex = 2
        '
        'btDisciplinasOficiais
        '
        Me.btDisciplinasOficiais.BackColor = System.Drawing.Color.White
        Me.btDisciplinasOficiais.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDisciplinasOficiais.Location = New System.Drawing.Point(3, 1)
        Me.btDisciplinasOficiais.Name = "btDisciplinasOficiais"
        Me.btDisciplinasOficiais.Size = New System.Drawing.Size(47, 25)
        Me.btDisciplinasOficiais.TabIndex = 0
        Me.btDisciplinasOficiais.Text = "D. Of."
        Me.ToolTip1.SetToolTip(Me.btDisciplinasOficiais, "Inserir Disciplinas Oficiais")
        Me.btDisciplinasOficiais.Visible = False
        '
        'btConfigurarDisciplinasUFCDs
        '
        Me.btConfigurarDisciplinasUFCDs.BackColor = System.Drawing.Color.White
        Me.btConfigurarDisciplinasUFCDs.CustomTemplate = "BtLetraD"
        Me.btConfigurarDisciplinasUFCDs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigurarDisciplinasUFCDs.ForeColor = System.Drawing.Color.Blue
        Me.btConfigurarDisciplinasUFCDs.Location = New System.Drawing.Point(184, 5)
        Me.btConfigurarDisciplinasUFCDs.Name = "btConfigurarDisciplinasUFCDs"
        Me.btConfigurarDisciplinasUFCDs.Size = New System.Drawing.Size(20, 20)
        Me.btConfigurarDisciplinasUFCDs.TabIndex = 0
        Me.btConfigurarDisciplinasUFCDs.Text = "D"
        Me.ToolTip1.SetToolTip(Me.btConfigurarDisciplinasUFCDs, "Configurar disciplinas/UFCDs")
        Me.btConfigurarDisciplinasUFCDs.Visible = False
        '
        'DGSeleccaoDisciplinaAdicionarModulo
        '
        Me.DGSeleccaoDisciplinaAdicionarModulo.AllowDrag = False
        Me.DGSeleccaoDisciplinaAdicionarModulo.AllowUserToAddRows = False
        Me.DGSeleccaoDisciplinaAdicionarModulo.AllowUserToDeleteRows = False
        Me.DGSeleccaoDisciplinaAdicionarModulo.AllowUserToResizeColumns = False
        Me.DGSeleccaoDisciplinaAdicionarModulo.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGSeleccaoDisciplinaAdicionarModulo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGSeleccaoDisciplinaAdicionarModulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGSeleccaoDisciplinaAdicionarModulo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGSeleccaoDisciplinaAdicionarModulo.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGSeleccaoDisciplinaAdicionarModulo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGSeleccaoDisciplinaAdicionarModulo.ColumnHeadersHeight = 26
        Me.DGSeleccaoDisciplinaAdicionarModulo.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.idDisciplina, Me.dgtDisciplina, Me.DGVBModulos, Me.dgtHoras, Me.PrimeiroAnoLectivo, Me.SegundoAnoLectivo, Me.TerceiroAnoLectivo, Me.DataGridViewTextBoxColumn6, Me.dgtScroll})
        Me.DGSeleccaoDisciplinaAdicionarModulo.CustomTemplate = "TemporarioNovoStyle"
        Me.DGSeleccaoDisciplinaAdicionarModulo.DisableNavigation = True
        Me.DGSeleccaoDisciplinaAdicionarModulo.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGSeleccaoDisciplinaAdicionarModulo.Location = New System.Drawing.Point(0, 0)
        Me.DGSeleccaoDisciplinaAdicionarModulo.Name = "DGSeleccaoDisciplinaAdicionarModulo"
        Me.DGSeleccaoDisciplinaAdicionarModulo.ReadOnly = True
        Me.DGSeleccaoDisciplinaAdicionarModulo.RowHeadersVisible = False
        Me.DGSeleccaoDisciplinaAdicionarModulo.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGSeleccaoDisciplinaAdicionarModulo.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGSeleccaoDisciplinaAdicionarModulo.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGSeleccaoDisciplinaAdicionarModulo.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGSeleccaoDisciplinaAdicionarModulo.Size = New System.Drawing.Size(560, 197)
        Me.DGSeleccaoDisciplinaAdicionarModulo.TabIndex = 0
        Me.DGSeleccaoDisciplinaAdicionarModulo.UseInternalPaging = False
        '
        'idDisciplina
        '
        Me.idDisciplina.DefaultCellStyle = DataGridViewCellStyle4
        Me.idDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.idDisciplina.HeaderText = " "
        Me.idDisciplina.Name = "idDisciplina"
        Me.idDisciplina.ReadOnly = True
        Me.idDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.idDisciplina.Visible = False
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 1, 0)
        Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplina.HeaderText = "Disciplina"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        Me.dgtDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplina.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtDisciplina.Width = 279
        '
        'DGVBModulos
        '
        Me.DGVBModulos.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DGVBModulos.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DGVBModulos.HeaderText = " "
        Me.DGVBModulos.Name = "DGVBModulos"
        Me.DGVBModulos.ReadOnly = True
        Me.DGVBModulos.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGVBModulos.Text = "+"
        Me.DGVBModulos.ToolTipText = "Registar Módulos"
        Me.DGVBModulos.UseColumnTextForButtonValue = True
        Me.DGVBModulos.Width = 25
        '
        'dgtHoras
        '
        Me.dgtHoras.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtHoras.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras.HeaderText = "Horas"
        Me.dgtHoras.Name = "dgtHoras"
        Me.dgtHoras.ReadOnly = True
        Me.dgtHoras.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras.Width = 47
        '
        'PrimeiroAnoLectivo
        '
        Me.PrimeiroAnoLectivo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.PrimeiroAnoLectivo.DefaultCellStyle = DataGridViewCellStyle7
        Me.PrimeiroAnoLectivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.PrimeiroAnoLectivo.Name = "PrimeiroAnoLectivo"
        Me.PrimeiroAnoLectivo.ReadOnly = True
        Me.PrimeiroAnoLectivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.PrimeiroAnoLectivo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.PrimeiroAnoLectivo.Width = 47
        '
        'SegundoAnoLectivo
        '
        Me.SegundoAnoLectivo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.SegundoAnoLectivo.DefaultCellStyle = DataGridViewCellStyle8
        Me.SegundoAnoLectivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.SegundoAnoLectivo.Name = "SegundoAnoLectivo"
        Me.SegundoAnoLectivo.ReadOnly = True
        Me.SegundoAnoLectivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.SegundoAnoLectivo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SegundoAnoLectivo.Width = 47
        '
        'TerceiroAnoLectivo
        '
        Me.TerceiroAnoLectivo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.TerceiroAnoLectivo.DefaultCellStyle = DataGridViewCellStyle9
        Me.TerceiroAnoLectivo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.TerceiroAnoLectivo.Name = "TerceiroAnoLectivo"
        Me.TerceiroAnoLectivo.ReadOnly = True
        Me.TerceiroAnoLectivo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.TerceiroAnoLectivo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.TerceiroAnoLectivo.Width = 47
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn6.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DataGridViewTextBoxColumn6.HeaderText = "Total"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn6.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Width = 50
        '
        'dgtScroll
        '
        Me.dgtScroll.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgtScroll.HeaderText = " "
        Me.dgtScroll.Name = "dgtScroll"
        Me.dgtScroll.ReadOnly = True
        Me.dgtScroll.Width = 18
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        Me.Panel1.Controls.Add(Me.btConfigAvaQualitativa)
        Me.Panel1.Controls.Add(Me.btEstatistica)
        Me.Panel1.Controls.Add(Me.BtContrato)
        Me.Panel1.Controls.Add(Me.txtDirectorCurso)
        Me.Panel1.Controls.Add(Label1)
        Me.Panel1.Controls.Add(Me.Splitter1)
        Me.Panel1.Controls.Add(Me.LblNomeCurso)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(560, 102)
        Me.Panel1.TabIndex = 1
        '
        'btEstatistica
        '
        Me.btEstatistica.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btEstatistica.BackColor = System.Drawing.Color.White
        Me.btEstatistica.CustomTemplate = "BtSoTexto"
        Me.btEstatistica.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btEstatistica.ForeColor = System.Drawing.Color.Blue
        Me.btEstatistica.Location = New System.Drawing.Point(176, 72)
        Me.btEstatistica.Name = "btEstatistica"
        Me.btEstatistica.Size = New System.Drawing.Size(150, 26)
        Me.btEstatistica.TabIndex = 3
        Me.btEstatistica.Text = "Intervalos de avaliação"
        Me.ToolTip1.SetToolTip(Me.btEstatistica, "Intervalos de avaliação")
        '
        'BtContrato
        '
        Me.BtContrato.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtContrato.BackColor = System.Drawing.Color.White
        Me.BtContrato.CustomTemplate = "BtSoTexto"
        Me.BtContrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtContrato.ForeColor = System.Drawing.Color.Blue
        Me.BtContrato.Location = New System.Drawing.Point(470, 72)
        Me.BtContrato.Name = "BtContrato"
        Me.BtContrato.Size = New System.Drawing.Size(79, 26)
        Me.BtContrato.TabIndex = 0
        Me.BtContrato.Text = "Contrato"
        Me.ToolTip1.SetToolTip(Me.BtContrato, "Contrato do curso")
        '
        'txtDirectorCurso
        '
        Me.txtDirectorCurso.AllowDrag = False
        Me.txtDirectorCurso.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtDirectorCurso.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtDirectorCurso.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.txtDirectorCurso.ForeColor = System.Drawing.Color.DimGray
        Me.txtDirectorCurso.Location = New System.Drawing.Point(126, 48)
        Me.txtDirectorCurso.Name = "txtDirectorCurso"
        Me.txtDirectorCurso.ReadOnly = True
        Me.txtDirectorCurso.Size = New System.Drawing.Size(423, 20)
        Me.txtDirectorCurso.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtDirectorCurso, "Clique para editar o(s) Director(es) de Curso")
        '
        'Splitter1
        '
        Me.Splitter1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Splitter1.Enabled = False
        Me.Splitter1.Location = New System.Drawing.Point(0, 39)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(560, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'LblNomeCurso
        '
        Me.LblNomeCurso.BackColor = System.Drawing.Color.White
        Me.LblNomeCurso.CustomTemplate = "LegendasFonteECor LegendasCorPreto  LegendasTamanhoLetra10 SoBorder PanelFundoCo" &
    "lorido"
        Me.LblNomeCurso.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.LblNomeCurso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNomeCurso.ForeColor = System.Drawing.Color.Blue
        Me.LblNomeCurso.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.LblNomeCurso.Location = New System.Drawing.Point(0, 0)
        Me.LblNomeCurso.Name = "LblNomeCurso"
        Me.LblNomeCurso.Size = New System.Drawing.Size(560, 39)
        Me.LblNomeCurso.TabIndex = 0
        Me.LblNomeCurso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btConfigAvaQualitativa
        '
        Me.btConfigAvaQualitativa.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btConfigAvaQualitativa.BackColor = System.Drawing.Color.White
        Me.btConfigAvaQualitativa.CustomTemplate = "BtSoTexto"
        Me.btConfigAvaQualitativa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigAvaQualitativa.ForeColor = System.Drawing.Color.Blue
        Me.btConfigAvaQualitativa.Location = New System.Drawing.Point(329, 72)
        Me.btConfigAvaQualitativa.Name = "btConfigAvaQualitativa"
        Me.btConfigAvaQualitativa.Size = New System.Drawing.Size(138, 25)
        Me.btConfigAvaQualitativa.TabIndex = 2
        Me.btConfigAvaQualitativa.Text = "Escalas de avaliação"
        Me.ToolTip1.SetToolTip(Me.btConfigAvaQualitativa, "Configurar Avaliação Qualitativa")
        '
        'SelecaoDisciplinaAdicionarModuloProfissional
        '
        Me.Controls.Add(Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(560, 299)
        Panel2.ResumeLayout(False)
        CType(Me.DGSeleccaoDisciplinaAdicionarModulo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents DGSeleccaoDisciplinaAdicionarModulo As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents DGVBModulos As Gizmox.WebGUI.Forms.DataGridViewButtonColumn
    Private WithEvents dgtHoras As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents PrimeiroAnoLectivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents SegundoAnoLectivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents TerceiroAnoLectivo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents DataGridViewTextBoxColumn6 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Private WithEvents LblNomeCurso As Gizmox.WebGUI.Forms.Label
    Private WithEvents Splitter1 As Gizmox.WebGUI.Forms.Splitter
    Private WithEvents idDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents txtDirectorCurso As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents BtContrato As Gizmox.WebGUI.Forms.Button
    Private WithEvents dgtScroll As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btConfigurarDisciplinasUFCDs As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btDisciplinasOficiais As Gizmox.WebGUI.Forms.Button
    Private WithEvents btEstatistica As Gizmox.WebGUI.Forms.Button
    Private WithEvents btConfigAvaQualitativa As Gizmox.WebGUI.Forms.Button

End Class
