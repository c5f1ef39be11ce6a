<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CriteriosGaldenix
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
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.DGDominios = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DGParametros = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DGDisciplinas = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.TabControl1 = New Gizmox.WebGUI.Forms.TabControl()
        Me.TabPage1 = New Gizmox.WebGUI.Forms.TabPage()
        Me.flp1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdicionarDominios = New Gizmox.WebGUI.Forms.Button()
        Me.btnGuardarDominios = New Gizmox.WebGUI.Forms.Button()
        Me.TabPage2 = New Gizmox.WebGUI.Forms.TabPage()
        Me.lblLegenda = New Gizmox.WebGUI.Forms.Label()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdicionarParametro = New Gizmox.WebGUI.Forms.Button()
        Me.btnSaveParametros = New Gizmox.WebGUI.Forms.Button()
        Me.TabPage3 = New Gizmox.WebGUI.Forms.TabPage()
        Me.btnSaveQualitativas = New Gizmox.WebGUI.Forms.Button()
        Me.DGMensoes = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtMencao = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtAbreviatura = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGDominios, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGParametros, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.flp1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DGMensoes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGDominios
        '
        Me.DGDominios.AllowDrag = False
        Me.DGDominios.AllowDragTargetsPropagation = False
        Me.DGDominios.AllowUserToAddRows = False
        Me.DGDominios.AllowUserToDeleteRows = False
        Me.DGDominios.AllowUserToResizeColumns = False
        Me.DGDominios.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDominios.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGDominios.Anchor = CType((((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGDominios.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGDominios.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGDominios.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGDominios.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGDominios.ColumnHeadersHeight = 26
        Me.DGDominios.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDominios.Location = New System.Drawing.Point(-1, 23)
        Me.DGDominios.MultiSelect = False
        Me.DGDominios.Name = "DGDominios"
        Me.DGDominios.RowHeadersVisible = False
        Me.DGDominios.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDominios.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGDominios.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDominios.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGDominios.Size = New System.Drawing.Size(998, 267)
        Me.DGDominios.TabIndex = 0
        Me.DGDominios.UseInternalPaging = False
        '
        'DGParametros
        '
        Me.DGParametros.AllowDrag = False
        Me.DGParametros.AllowDragTargetsPropagation = False
        Me.DGParametros.AllowUserToAddRows = False
        Me.DGParametros.AllowUserToDeleteRows = False
        Me.DGParametros.AllowUserToResizeColumns = False
        Me.DGParametros.AllowUserToResizeRows = False
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametros.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGParametros.Anchor = CType((((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGParametros.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGParametros.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGParametros.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGParametros.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.DGParametros.ColumnHeadersHeight = 26
        Me.DGParametros.CustomTemplate = "TemporarioNovoStyle"
        Me.DGParametros.Location = New System.Drawing.Point(188, 24)
        Me.DGParametros.MultiSelect = False
        Me.DGParametros.Name = "DGParametros"
        Me.DGParametros.RowHeadersVisible = False
        Me.DGParametros.RowHeadersWidth = 50
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametros.RowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DGParametros.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametros.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGParametros.Size = New System.Drawing.Size(804, 267)
        Me.DGParametros.TabIndex = 0
        Me.DGParametros.UseInternalPaging = False
        '
        'DGDisciplinas
        '
        Me.DGDisciplinas.AllowDrag = False
        Me.DGDisciplinas.AllowDragTargetsPropagation = False
        Me.DGDisciplinas.AllowUserToAddRows = False
        Me.DGDisciplinas.AllowUserToDeleteRows = False
        Me.DGDisciplinas.AllowUserToResizeColumns = False
        Me.DGDisciplinas.AllowUserToResizeRows = False
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGDisciplinas.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGDisciplinas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGDisciplinas.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGDisciplinas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGDisciplinas.ColumnHeadersHeight = 26
        Me.DGDisciplinas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5})
        Me.DGDisciplinas.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDisciplinas.Location = New System.Drawing.Point(3, 24)
        Me.DGDisciplinas.MultiSelect = False
        Me.DGDisciplinas.Name = "DGDisciplinas"
        Me.DGDisciplinas.RowHeadersVisible = False
        Me.DGDisciplinas.RowHeadersWidth = 50
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGDisciplinas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGDisciplinas.Size = New System.Drawing.Size(179, 267)
        Me.DGDisciplinas.TabIndex = 0
        Me.DGDisciplinas.UseInternalPaging = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "Parametro"
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle10.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn5.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DataGridViewTextBoxColumn5.HeaderText = "Disciplinas"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn5.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(999, 383)
        Me.TabControl1.TabIndex = 7
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.flp1)
        Me.TabPage1.Controls.Add(Me.btnGuardarDominios)
        Me.TabPage1.Controls.Add(Me.DGDominios)
        Me.TabPage1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(991, 357)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Domínios"
        '
        'flp1
        '
        Me.flp1.AllowDrop = True
        Me.flp1.Controls.Add(Me.Label1)
        Me.flp1.Controls.Add(Me.btnAdicionarDominios)
        Me.flp1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.flp1.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.flp1.Location = New System.Drawing.Point(0, 0)
        Me.flp1.Name = "flp1"
        Me.flp1.Size = New System.Drawing.Size(991, 24)
        Me.flp1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(676, 0)
        Me.Label1.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 38, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(277, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Peso na nota final (%)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdicionarDominios
        '
        Me.btnAdicionarDominios.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdicionarDominios.BackColor = System.Drawing.Color.White
        Me.btnAdicionarDominios.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdicionarDominios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionarDominios.ForeColor = System.Drawing.Color.Blue
        Me.btnAdicionarDominios.Location = New System.Drawing.Point(642, 0)
        Me.btnAdicionarDominios.Name = "btnAdicionarDominios"
        Me.btnAdicionarDominios.Size = New System.Drawing.Size(34, 23)
        Me.btnAdicionarDominios.TabIndex = 6
        Me.btnAdicionarDominios.Text = "+"
        '
        'btnGuardarDominios
        '
        Me.btnGuardarDominios.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGuardarDominios.BackColor = System.Drawing.Color.White
        Me.btnGuardarDominios.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnGuardarDominios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardarDominios.ForeColor = System.Drawing.Color.Blue
        Me.btnGuardarDominios.Location = New System.Drawing.Point(908, 318)
        Me.btnGuardarDominios.Name = "btnGuardarDominios"
        Me.btnGuardarDominios.Size = New System.Drawing.Size(83, 39)
        Me.btnGuardarDominios.TabIndex = 6
        Me.btnGuardarDominios.Text = "G"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblLegenda)
        Me.TabPage2.Controls.Add(Me.FlowLayoutPanel1)
        Me.TabPage2.Controls.Add(Me.btnSaveParametros)
        Me.TabPage2.Controls.Add(Me.DGParametros)
        Me.TabPage2.Controls.Add(Me.DGDisciplinas)
        Me.TabPage2.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(991, 357)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Parâmetros"
        '
        'lblLegenda
        '
        Me.lblLegenda.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblLegenda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegenda.ForeColor = System.Drawing.Color.Blue
        Me.lblLegenda.Location = New System.Drawing.Point(29, 308)
        Me.lblLegenda.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 18, 0)
        Me.lblLegenda.Name = "lblLegenda"
        Me.lblLegenda.Size = New System.Drawing.Size(842, 48)
        Me.lblLegenda.TabIndex = 0
        Me.lblLegenda.Text = " "
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AllowDrop = True
        Me.FlowLayoutPanel1.Controls.Add(Me.Label2)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnAdicionarParametro)
        Me.FlowLayoutPanel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(991, 24)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Label2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(676, 0)
        Me.Label2.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 38, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(277, 23)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Peso no domínio (%)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdicionarParametro
        '
        Me.btnAdicionarParametro.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdicionarParametro.BackColor = System.Drawing.Color.White
        Me.btnAdicionarParametro.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdicionarParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionarParametro.ForeColor = System.Drawing.Color.Blue
        Me.btnAdicionarParametro.Location = New System.Drawing.Point(642, 0)
        Me.btnAdicionarParametro.Name = "btnAdicionarParametro"
        Me.btnAdicionarParametro.Size = New System.Drawing.Size(34, 23)
        Me.btnAdicionarParametro.TabIndex = 6
        Me.btnAdicionarParametro.Text = "+"
        '
        'btnSaveParametros
        '
        Me.btnSaveParametros.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSaveParametros.BackColor = System.Drawing.Color.White
        Me.btnSaveParametros.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnSaveParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveParametros.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveParametros.Location = New System.Drawing.Point(908, 318)
        Me.btnSaveParametros.Name = "btnSaveParametros"
        Me.btnSaveParametros.Size = New System.Drawing.Size(83, 39)
        Me.btnSaveParametros.TabIndex = 6
        Me.btnSaveParametros.Text = "G"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.btnSaveQualitativas)
        Me.TabPage3.Controls.Add(Me.DGMensoes)
        Me.TabPage3.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TabPage3.Location = New System.Drawing.Point(0, 0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(991, 357)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Menções"
        '
        'btnSaveQualitativas
        '
        Me.btnSaveQualitativas.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSaveQualitativas.BackColor = System.Drawing.Color.White
        Me.btnSaveQualitativas.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnSaveQualitativas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveQualitativas.ForeColor = System.Drawing.Color.Blue
        Me.btnSaveQualitativas.Location = New System.Drawing.Point(908, 328)
        Me.btnSaveQualitativas.Name = "btnSaveQualitativas"
        Me.btnSaveQualitativas.Size = New System.Drawing.Size(83, 29)
        Me.btnSaveQualitativas.TabIndex = 6
        Me.btnSaveQualitativas.Text = "G"
        '
        'DGMensoes
        '
        Me.DGMensoes.AllowDrag = False
        Me.DGMensoes.AllowDragTargetsPropagation = False
        Me.DGMensoes.AllowUserToAddRows = False
        Me.DGMensoes.AllowUserToDeleteRows = False
        Me.DGMensoes.AllowUserToResizeColumns = False
        Me.DGMensoes.AllowUserToResizeRows = False
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGMensoes.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.DGMensoes.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGMensoes.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGMensoes.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle12.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGMensoes.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.DGMensoes.ColumnHeadersHeight = 26
        Me.DGMensoes.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.dgtMencao, Me.dgtAbreviatura})
        Me.DGMensoes.CustomTemplate = "TemporarioNovoStyle"
        Me.DGMensoes.Location = New System.Drawing.Point(0, 0)
        Me.DGMensoes.MultiSelect = False
        Me.DGMensoes.Name = "DGMensoes"
        Me.DGMensoes.RowHeadersVisible = False
        Me.DGMensoes.RowHeadersWidth = 50
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGMensoes.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DGMensoes.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGMensoes.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGMensoes.Size = New System.Drawing.Size(429, 198)
        Me.DGMensoes.TabIndex = 0
        Me.DGMensoes.UseInternalPaging = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nível"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'dgtMencao
        '
        Me.dgtMencao.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtMencao.HeaderText = "Menção"
        Me.dgtMencao.Name = "dgtMencao"
        Me.dgtMencao.ReadOnly = True
        '
        'dgtAbreviatura
        '
        Me.dgtAbreviatura.HeaderText = "Abreviatura"
        Me.dgtAbreviatura.Name = "dgtAbreviatura"
        '
        'CriteriosGaldenix
        '
        Me.Controls.Add(Me.TabControl1)
        Me.Size = New System.Drawing.Size(999, 383)
        CType(Me.DGDominios, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGParametros, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.flp1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DGMensoes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents DGDominios As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DGParametros As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DGDisciplinas As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DataGridViewTextBoxColumn5 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabControl1 As Gizmox.WebGUI.Forms.TabControl
    Friend WithEvents TabPage1 As Gizmox.WebGUI.Forms.TabPage
    Friend WithEvents TabPage2 As Gizmox.WebGUI.Forms.TabPage
    Friend WithEvents TabPage3 As Gizmox.WebGUI.Forms.TabPage
    Private WithEvents DGMensoes As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtMencao As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnGuardarDominios As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnSaveParametros As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnSaveQualitativas As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents flp1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Private WithEvents btnAdicionarParametro As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdicionarDominios As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblLegenda As Gizmox.WebGUI.Forms.Label
    Friend WithEvents dgtAbreviatura As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
