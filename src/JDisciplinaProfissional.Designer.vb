<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JDisciplinaProfissional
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
        Dim lblTextoTotal As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lbAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lbAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lbAno3 = New Gizmox.WebGUI.Forms.Label()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.DGRegistoModulos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNumero = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.cmbPrecedencia = New Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn()
        Me.dgtHorasRef = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem3Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras3Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempos3Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHorasTotal = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.LblTotalHorasPrimeiroAno = New Gizmox.WebGUI.Forms.Label()
        Me.LblTotalHorasSegundoAno = New Gizmox.WebGUI.Forms.Label()
        Me.LblTotalHorasTerceiroAno = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btUFCD = New Gizmox.WebGUI.Forms.Button()
        Me.btModulosPortugues = New Gizmox.WebGUI.Forms.Button()
        Me.btRemoverUfcdFCT = New Gizmox.WebGUI.Forms.Button()
        Me.btModulosConcluidos = New Gizmox.WebGUI.Forms.Button()
        Me.btModulosExtensao = New Gizmox.WebGUI.Forms.Button()
        Me.btUFCDDraveRen = New Gizmox.WebGUI.Forms.Button()
        Me.lblTotalTempos1Ano = New Gizmox.WebGUI.Forms.Label()
        Me.lblTotalTempos2Ano = New Gizmox.WebGUI.Forms.Label()
        Me.lblTotalTempos3Ano = New Gizmox.WebGUI.Forms.Label()
        Me.LbTitulo = New Gizmox.WebGUI.Forms.Label()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.linkMedia = New Gizmox.WebGUI.Forms.LinkLabel()
        Me.lblModulosMatematica2024 = New Gizmox.WebGUI.Forms.Label()
        lblTextoTotal = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTextoTotal
        '
        lblTextoTotal.CustomTemplate = "TemporarioLegendas LegendasLetrasMaiores"
        lblTextoTotal.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblTextoTotal.ForeColor = System.Drawing.Color.Blue
        lblTextoTotal.Location = New System.Drawing.Point(361, 346)
        lblTextoTotal.Name = "Label5"
        lblTextoTotal.Size = New System.Drawing.Size(37, 21)
        lblTextoTotal.TabIndex = 5
        lblTextoTotal.Text = "Total"
        lblTextoTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbAno1
        '
        Me.lbAno1.BackColor = System.Drawing.Color.White
        Me.lbAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lbAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lbAno1.CustomTemplate = "TemporarioDGHeader"
        Me.lbAno1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAno1.ForeColor = System.Drawing.Color.Blue
        Me.lbAno1.Location = New System.Drawing.Point(372, 34)
        Me.lbAno1.Name = "lbAno1"
        Me.lbAno1.Size = New System.Drawing.Size(127, 21)
        Me.lbAno1.TabIndex = 2
        Me.lbAno1.Text = "1º ANO"
        Me.lbAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbAno2
        '
        Me.lbAno2.BackColor = System.Drawing.Color.White
        Me.lbAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lbAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lbAno2.CustomTemplate = "TemporarioDGHeader"
        Me.lbAno2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAno2.ForeColor = System.Drawing.Color.Blue
        Me.lbAno2.Location = New System.Drawing.Point(498, 34)
        Me.lbAno2.Name = "lbAno2"
        Me.lbAno2.Size = New System.Drawing.Size(127, 21)
        Me.lbAno2.TabIndex = 3
        Me.lbAno2.Text = "2º ANO"
        Me.lbAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbAno3
        '
        Me.lbAno3.BackColor = System.Drawing.Color.White
        Me.lbAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lbAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lbAno3.CustomTemplate = "TemporarioDGHeader"
        Me.lbAno3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAno3.ForeColor = System.Drawing.Color.Blue
        Me.lbAno3.Location = New System.Drawing.Point(624, 34)
        Me.lbAno3.Name = "lbAno3"
        Me.lbAno3.Size = New System.Drawing.Size(128, 21)
        Me.lbAno3.TabIndex = 4
        Me.lbAno3.Text = "3º ANO"
        Me.lbAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(786, 409)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'DGRegistoModulos
        '
        Me.DGRegistoModulos.AllowDrag = False
        Me.DGRegistoModulos.AllowUserToAddRows = False
        Me.DGRegistoModulos.AllowUserToDeleteRows = False
        Me.DGRegistoModulos.AllowUserToResizeColumns = False
        Me.DGRegistoModulos.AllowUserToResizeRows = False
        Me.DGRegistoModulos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGRegistoModulos.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGRegistoModulos.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoModulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGRegistoModulos.ColumnHeadersHeight = 26
        Me.DGRegistoModulos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNumero, Me.dgtModulo, Me.cmbPrecedencia, Me.dgtHorasRef, Me.dgtOrdem1Ano, Me.dgtHoras1Ano, Me.dgtTempos1Ano, Me.dgtOrdem2Ano, Me.dgtHoras2Ano, Me.dgtTempos2Ano, Me.dgtOrdem3Ano, Me.dgtHoras3Ano, Me.dgtTempos3Ano, Me.dgtHorasTotal})
        Me.DGRegistoModulos.CustomTemplate = "TemporarioNovoStyle"
        Me.DGRegistoModulos.Location = New System.Drawing.Point(10, 56)
        Me.DGRegistoModulos.Name = "DGRegistoModulos"
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoModulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGRegistoModulos.RowHeadersVisible = False
        Me.DGRegistoModulos.RowHeadersWidth = 50
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.DGRegistoModulos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGRegistoModulos.Size = New System.Drawing.Size(802, 287)
        Me.DGRegistoModulos.TabIndex = 0
        Me.DGRegistoModulos.UseInternalPaging = False
        '
        'dgtNumero
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtNumero.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNumero.HeaderText = "Nº"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.ReadOnly = True
        Me.dgtNumero.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNumero.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNumero.Width = 34
        '
        'dgtModulo
        '
        Me.dgtModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtModulo.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtModulo.HeaderText = "Designação"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.ReadOnly = True
        Me.dgtModulo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtModulo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtModulo.Width = 222
        '
        'cmbPrecedencia
        '
        Me.cmbPrecedencia.AutoComplete = False
        Me.cmbPrecedencia.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.cmbPrecedencia.DefaultCellStyle = DataGridViewCellStyle5
        Me.cmbPrecedencia.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.cmbPrecedencia.DisplayStyleForCurrentCellOnly = True
        Me.cmbPrecedencia.HeaderText = "Prec."
        Me.cmbPrecedencia.Name = "cmbPrecedencia"
        Me.cmbPrecedencia.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.cmbPrecedencia.Width = 56
        '
        'dgtHorasRef
        '
        Me.dgtHorasRef.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHorasRef.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtHorasRef.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHorasRef.HeaderText = "H. Ref."
        Me.dgtHorasRef.Name = "dgtHorasRef"
        Me.dgtHorasRef.ReadOnly = True
        Me.dgtHorasRef.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHorasRef.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHorasRef.Width = 50
        '
        'dgtOrdem1Ano
        '
        Me.dgtOrdem1Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem1Ano.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtOrdem1Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem1Ano.HeaderText = "Ord."
        Me.dgtOrdem1Ano.Name = "dgtOrdem1Ano"
        Me.dgtOrdem1Ano.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtOrdem1Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtOrdem1Ano.Width = 30
        '
        'dgtHoras1Ano
        '
        Me.dgtHoras1Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras1Ano.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgtHoras1Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras1Ano.HeaderText = "Horas"
        Me.dgtHoras1Ano.Name = "dgtHoras1Ano"
        Me.dgtHoras1Ano.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras1Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras1Ano.Width = 46
        '
        'dgtTempos1Ano
        '
        Me.dgtTempos1Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos1Ano.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgtTempos1Ano.HeaderText = "Tempos"
        Me.dgtTempos1Ano.Name = "dgtTempos1Ano"
        Me.dgtTempos1Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos1Ano.Width = 50
        '
        'dgtOrdem2Ano
        '
        Me.dgtOrdem2Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem2Ano.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtOrdem2Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem2Ano.HeaderText = "Ord."
        Me.dgtOrdem2Ano.Name = "dgtOrdem2Ano"
        Me.dgtOrdem2Ano.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtOrdem2Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtOrdem2Ano.Width = 30
        '
        'dgtHoras2Ano
        '
        Me.dgtHoras2Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras2Ano.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgtHoras2Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras2Ano.HeaderText = "Horas"
        Me.dgtHoras2Ano.Name = "dgtHoras2Ano"
        Me.dgtHoras2Ano.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras2Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras2Ano.Width = 46
        '
        'dgtTempos2Ano
        '
        Me.dgtTempos2Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos2Ano.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgtTempos2Ano.HeaderText = "Tempos"
        Me.dgtTempos2Ano.Name = "dgtTempos2Ano"
        Me.dgtTempos2Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos2Ano.Width = 50
        '
        'dgtOrdem3Ano
        '
        Me.dgtOrdem3Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem3Ano.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgtOrdem3Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem3Ano.HeaderText = "Ord."
        Me.dgtOrdem3Ano.Name = "dgtOrdem3Ano"
        Me.dgtOrdem3Ano.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtOrdem3Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtOrdem3Ano.Width = 30
        '
        'dgtHoras3Ano
        '
        Me.dgtHoras3Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras3Ano.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgtHoras3Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras3Ano.HeaderText = "Horas"
        Me.dgtHoras3Ano.Name = "dgtHoras3Ano"
        Me.dgtHoras3Ano.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHoras3Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHoras3Ano.Width = 46
        '
        'dgtTempos3Ano
        '
        Me.dgtTempos3Ano.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos3Ano.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgtTempos3Ano.HeaderText = "Tempos"
        Me.dgtTempos3Ano.Name = "dgtTempos3Ano"
        Me.dgtTempos3Ano.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTempos3Ano.Width = 50
        '
        'dgtHorasTotal
        '
        Me.dgtHorasTotal.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHorasTotal.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgtHorasTotal.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHorasTotal.HeaderText = "Total"
        Me.dgtHorasTotal.Name = "dgtHorasTotal"
        Me.dgtHorasTotal.ReadOnly = True
        Me.dgtHorasTotal.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHorasTotal.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHorasTotal.Width = 59
        '
        'LblTotalHorasPrimeiroAno
        '
        Me.LblTotalHorasPrimeiroAno.BackColor = System.Drawing.Color.White
        Me.LblTotalHorasPrimeiroAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.LblTotalHorasPrimeiroAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.LblTotalHorasPrimeiroAno.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.LblTotalHorasPrimeiroAno.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalHorasPrimeiroAno.ForeColor = System.Drawing.Color.DimGray
        Me.LblTotalHorasPrimeiroAno.Location = New System.Drawing.Point(402, 346)
        Me.LblTotalHorasPrimeiroAno.Name = "LblTotalHorasPrimeiroAno"
        Me.LblTotalHorasPrimeiroAno.Size = New System.Drawing.Size(46, 21)
        Me.LblTotalHorasPrimeiroAno.TabIndex = 6
        Me.LblTotalHorasPrimeiroAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTotalHorasSegundoAno
        '
        Me.LblTotalHorasSegundoAno.BackColor = System.Drawing.Color.White
        Me.LblTotalHorasSegundoAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.LblTotalHorasSegundoAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.LblTotalHorasSegundoAno.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.LblTotalHorasSegundoAno.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalHorasSegundoAno.ForeColor = System.Drawing.Color.DimGray
        Me.LblTotalHorasSegundoAno.Location = New System.Drawing.Point(530, 346)
        Me.LblTotalHorasSegundoAno.Name = "LblTotalHorasSegundoAno"
        Me.LblTotalHorasSegundoAno.Size = New System.Drawing.Size(46, 21)
        Me.LblTotalHorasSegundoAno.TabIndex = 7
        Me.LblTotalHorasSegundoAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTotalHorasTerceiroAno
        '
        Me.LblTotalHorasTerceiroAno.BackColor = System.Drawing.Color.White
        Me.LblTotalHorasTerceiroAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.LblTotalHorasTerceiroAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.LblTotalHorasTerceiroAno.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.LblTotalHorasTerceiroAno.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalHorasTerceiroAno.ForeColor = System.Drawing.Color.DimGray
        Me.LblTotalHorasTerceiroAno.Location = New System.Drawing.Point(655, 346)
        Me.LblTotalHorasTerceiroAno.Name = "LblTotalHorasTerceiroAno"
        Me.LblTotalHorasTerceiroAno.Size = New System.Drawing.Size(46, 21)
        Me.LblTotalHorasTerceiroAno.TabIndex = 8
        Me.LblTotalHorasTerceiroAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btUFCD
        '
        Me.btUFCD.BackColor = System.Drawing.Color.White
        Me.btUFCD.CustomTemplate = "BtSoTexto"
        Me.btUFCD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btUFCD.ForeColor = System.Drawing.Color.Blue
        Me.btUFCD.Location = New System.Drawing.Point(26, 0)
        Me.btUFCD.Name = "btUFCD"
        Me.btUFCD.Size = New System.Drawing.Size(26, 25)
        Me.btUFCD.TabIndex = 0
        Me.btUFCD.Text = "U"
        Me.ToolTip1.SetToolTip(Me.btUFCD, "Inserir UFCD")
        '
        'btModulosPortugues
        '
        Me.btModulosPortugues.BackColor = System.Drawing.Color.White
        Me.btModulosPortugues.CustomTemplate = "BtSoTexto"
        Me.btModulosPortugues.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btModulosPortugues.ForeColor = System.Drawing.Color.Blue
        Me.btModulosPortugues.Location = New System.Drawing.Point(52, 0)
        Me.btModulosPortugues.Name = "btModulosPortugues"
        Me.btModulosPortugues.Size = New System.Drawing.Size(26, 25)
        Me.btModulosPortugues.TabIndex = 0
        Me.btModulosPortugues.Text = "P"
        Me.ToolTip1.SetToolTip(Me.btModulosPortugues, "Inserir Módulos Português")
        Me.btModulosPortugues.Visible = False
        '
        'btRemoverUfcdFCT
        '
        Me.btRemoverUfcdFCT.BackColor = System.Drawing.Color.White
        Me.btRemoverUfcdFCT.CustomTemplate = "BtApagar_Style"
        Me.btRemoverUfcdFCT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRemoverUfcdFCT.ForeColor = System.Drawing.Color.Blue
        Me.btRemoverUfcdFCT.Location = New System.Drawing.Point(78, 0)
        Me.btRemoverUfcdFCT.Name = "btRemoverUfcdFCT"
        Me.btRemoverUfcdFCT.Size = New System.Drawing.Size(26, 25)
        Me.btRemoverUfcdFCT.TabIndex = 0
        Me.btRemoverUfcdFCT.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btRemoverUfcdFCT, "Remover UFCD")
        Me.btRemoverUfcdFCT.Visible = False
        '
        'btModulosConcluidos
        '
        Me.btModulosConcluidos.BackColor = System.Drawing.Color.White
        Me.btModulosConcluidos.CustomTemplate = "BtSoTexto"
        Me.btModulosConcluidos.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btModulosConcluidos.ForeColor = System.Drawing.Color.Blue
        Me.btModulosConcluidos.Location = New System.Drawing.Point(104, 0)
        Me.btModulosConcluidos.Name = "btModulosConcluidos"
        Me.btModulosConcluidos.Size = New System.Drawing.Size(32, 25)
        Me.btModulosConcluidos.TabIndex = 0
        Me.btModulosConcluidos.Text = "MC"
        Me.ToolTip1.SetToolTip(Me.btModulosConcluidos, "Módulos concluídos para efeito de relatórios")
        Me.btModulosConcluidos.Visible = False
        '
        'btModulosExtensao
        '
        Me.btModulosExtensao.BackColor = System.Drawing.Color.White
        Me.btModulosExtensao.CustomTemplate = "BtSoTexto"
        Me.btModulosExtensao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btModulosExtensao.ForeColor = System.Drawing.Color.Blue
        Me.btModulosExtensao.Location = New System.Drawing.Point(136, 0)
        Me.btModulosExtensao.Name = "btModulosExtensao"
        Me.btModulosExtensao.Size = New System.Drawing.Size(78, 25)
        Me.btModulosExtensao.TabIndex = 0
        Me.btModulosExtensao.Text = "Extensões"
        Me.ToolTip1.SetToolTip(Me.btModulosExtensao, "Definir os módulos que são extensões")
        Me.btModulosExtensao.Visible = False
        '
        'btUFCDDraveRen
        '
        Me.btUFCDDraveRen.BackColor = System.Drawing.Color.White
        Me.btUFCDDraveRen.CustomTemplate = "BtSoTexto"
        Me.btUFCDDraveRen.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btUFCDDraveRen.ForeColor = System.Drawing.Color.Blue
        Me.btUFCDDraveRen.Location = New System.Drawing.Point(0, 0)
        Me.btUFCDDraveRen.Name = "btUFCDDraveRen"
        Me.btUFCDDraveRen.Size = New System.Drawing.Size(26, 25)
        Me.btUFCDDraveRen.TabIndex = 0
        Me.btUFCDDraveRen.Text = "U"
        Me.ToolTip1.SetToolTip(Me.btUFCDDraveRen, "Inserir UFCD")
        Me.btUFCDDraveRen.Visible = False
        '
        'lblTotalTempos1Ano
        '
        Me.lblTotalTempos1Ano.BackColor = System.Drawing.Color.White
        Me.lblTotalTempos1Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lblTotalTempos1Ano.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTotalTempos1Ano.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.lblTotalTempos1Ano.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTempos1Ano.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotalTempos1Ano.Location = New System.Drawing.Point(447, 346)
        Me.lblTotalTempos1Ano.Name = "lblTotalTempos1Ano"
        Me.lblTotalTempos1Ano.Size = New System.Drawing.Size(52, 21)
        Me.lblTotalTempos1Ano.TabIndex = 6
        Me.lblTotalTempos1Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalTempos2Ano
        '
        Me.lblTotalTempos2Ano.BackColor = System.Drawing.Color.White
        Me.lblTotalTempos2Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lblTotalTempos2Ano.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTotalTempos2Ano.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.lblTotalTempos2Ano.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTempos2Ano.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotalTempos2Ano.Location = New System.Drawing.Point(575, 346)
        Me.lblTotalTempos2Ano.Name = "lblTotalTempos2Ano"
        Me.lblTotalTempos2Ano.Size = New System.Drawing.Size(52, 21)
        Me.lblTotalTempos2Ano.TabIndex = 6
        Me.lblTotalTempos2Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalTempos3Ano
        '
        Me.lblTotalTempos3Ano.BackColor = System.Drawing.Color.White
        Me.lblTotalTempos3Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lblTotalTempos3Ano.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTotalTempos3Ano.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.lblTotalTempos3Ano.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTempos3Ano.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotalTempos3Ano.Location = New System.Drawing.Point(700, 346)
        Me.lblTotalTempos3Ano.Name = "lblTotalTempos3Ano"
        Me.lblTotalTempos3Ano.Size = New System.Drawing.Size(52, 21)
        Me.lblTotalTempos3Ano.TabIndex = 6
        Me.lblTotalTempos3Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbTitulo
        '
        Me.LbTitulo.CustomTemplate = "LegendasFonteECor LegendasCorPreto LegendasTamanhoLetra10"
        Me.LbTitulo.Location = New System.Drawing.Point(10, 5)
        Me.LbTitulo.Name = "LbTitulo"
        Me.LbTitulo.Size = New System.Drawing.Size(802, 23)
        Me.LbTitulo.TabIndex = 9
        Me.LbTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btUFCDDraveRen)
        Me.FlowLayoutPanel1.Controls.Add(Me.btUFCD)
        Me.FlowLayoutPanel1.Controls.Add(Me.btModulosPortugues)
        Me.FlowLayoutPanel1.Controls.Add(Me.btRemoverUfcdFCT)
        Me.FlowLayoutPanel1.Controls.Add(Me.btModulosConcluidos)
        Me.FlowLayoutPanel1.Controls.Add(Me.btModulosExtensao)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(9, 411)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(326, 25)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'linkMedia
        '
        Me.linkMedia.AutoSize = True
        Me.linkMedia.ClientMode = False
        Me.linkMedia.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkMedia.LinkColor = System.Drawing.Color.Blue
        Me.linkMedia.Location = New System.Drawing.Point(198, 10)
        Me.linkMedia.Name = "linkMedia"
        Me.linkMedia.Size = New System.Drawing.Size(56, 13)
        Me.linkMedia.TabIndex = 11
        Me.linkMedia.TabStop = True
        Me.linkMedia.Text = "(clicar para ver módulos que contribuem para a média)"
        Me.linkMedia.Visible = False
        '
        'lblModulosMatematica2024
        '
        Me.lblModulosMatematica2024.CustomTemplate = "LegendasFonteECor LegendasCorPreto LegendasTamanhoLetra8"
        Me.lblModulosMatematica2024.Location = New System.Drawing.Point(10, 346)
        Me.lblModulosMatematica2024.Name = "lblModulosMatematica2024"
        Me.lblModulosMatematica2024.Size = New System.Drawing.Size(340, 57)
        Me.lblModulosMatematica2024.TabIndex = 9
        Me.lblModulosMatematica2024.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblModulosMatematica2024.Visible = False
        '
        'JDisciplinaProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.lblModulosMatematica2024)
        Me.Controls.Add(Me.LbTitulo)
        Me.Controls.Add(Me.linkMedia)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.lblTotalTempos3Ano)
        Me.Controls.Add(Me.lblTotalTempos2Ano)
        Me.Controls.Add(Me.lblTotalTempos1Ano)
        Me.Controls.Add(Me.LblTotalHorasTerceiroAno)
        Me.Controls.Add(Me.LblTotalHorasSegundoAno)
        Me.Controls.Add(Me.LblTotalHorasPrimeiroAno)
        Me.Controls.Add(lblTextoTotal)
        Me.Controls.Add(Me.lbAno3)
        Me.Controls.Add(Me.lbAno2)
        Me.Controls.Add(Me.lbAno1)
        Me.Controls.Add(Me.DGRegistoModulos)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(824, 439)
        Me.Text = "REGISTO DE MÓDULOS"
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGRegistoModulos As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNumero As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents cmbPrecedencia As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
    Private WithEvents dgtHorasRef As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtOrdem1Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras1Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtOrdem2Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras2Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtOrdem3Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras3Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHorasTotal As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents LblTotalHorasPrimeiroAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents LblTotalHorasSegundoAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents LblTotalHorasTerceiroAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents dgtTempos1Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempos2Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempos3Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents lblTotalTempos1Ano As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTotalTempos2Ano As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTotalTempos3Ano As Gizmox.WebGUI.Forms.Label
    Private WithEvents lbAno1 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lbAno2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lbAno3 As Gizmox.WebGUI.Forms.Label
    Private WithEvents LbTitulo As Gizmox.WebGUI.Forms.Label
    Private WithEvents btUFCD As Gizmox.WebGUI.Forms.Button
    Private WithEvents btModulosPortugues As Gizmox.WebGUI.Forms.Button
    Private WithEvents btRemoverUfcdFCT As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btModulosConcluidos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents btModulosExtensao As Gizmox.WebGUI.Forms.Button
    Private WithEvents btUFCDDraveRen As Gizmox.WebGUI.Forms.Button
    Friend WithEvents linkMedia As Gizmox.WebGUI.Forms.LinkLabel
    Private WithEvents lblModulosMatematica2024 As Gizmox.WebGUI.Forms.Label
End Class
