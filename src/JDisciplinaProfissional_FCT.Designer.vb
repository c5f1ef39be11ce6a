<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JDisciplinaProfissional_FCT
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
        Dim Label5 As Gizmox.WebGUI.Forms.Label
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
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lblLegendaPeso = New Gizmox.WebGUI.Forms.Label()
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
        Me.dgtPeso = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.LblTotalHorasPrimeiroAno = New Gizmox.WebGUI.Forms.Label()
        Me.LblTotalHorasSegundoAno = New Gizmox.WebGUI.Forms.Label()
        Me.LblTotalHorasTerceiroAno = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btUFCD = New Gizmox.WebGUI.Forms.Button()
        Me.btRemoverUfcdFCT = New Gizmox.WebGUI.Forms.Button()
        Me.btModulosConcluidos = New Gizmox.WebGUI.Forms.Button()
        Me.btModulosExtensao = New Gizmox.WebGUI.Forms.Button()
        Me.lblTotalTempos1Ano = New Gizmox.WebGUI.Forms.Label()
        Me.lblTotalTempos2Ano = New Gizmox.WebGUI.Forms.Label()
        Me.lblTotalTempos3Ano = New Gizmox.WebGUI.Forms.Label()
        Me.LbTitulo = New Gizmox.WebGUI.Forms.Label()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.chkPeso = New Gizmox.WebGUI.Forms.CheckBox()
        Label5 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Label5.CustomTemplate = "TemporarioLegendas LegendasLetrasMaiores"
        Label5.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.Color.Blue
        Label5.Location = New System.Drawing.Point(346, 366)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(37, 21)
        Label5.TabIndex = 5
        Label5.Text = "Total"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLegendaPeso
        '
        Me.lblLegendaPeso.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegendaPeso.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblLegendaPeso.Location = New System.Drawing.Point(509, 28)
        Me.lblLegendaPeso.Name = "lblLegendaPeso"
        Me.lblLegendaPeso.Size = New System.Drawing.Size(323, 16)
        Me.lblLegendaPeso.TabIndex = 5
        Me.lblLegendaPeso.Text = "(alterações aos pesos afetam a nota dos alunos não avaliados)"
        Me.lblLegendaPeso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblLegendaPeso.Visible = False
        '
        'lbAno1
        '
        Me.lbAno1.BackColor = System.Drawing.Color.White
        Me.lbAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lbAno1.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lbAno1.CustomTemplate = "TemporarioDGHeader"
        Me.lbAno1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAno1.ForeColor = System.Drawing.Color.Blue
        Me.lbAno1.Location = New System.Drawing.Point(362, 53)
        Me.lbAno1.Name = "lbAno1"
        Me.lbAno1.Size = New System.Drawing.Size(123, 21)
        Me.lbAno1.TabIndex = 2
        Me.lbAno1.Text = "1º ANO"
        Me.lbAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbAno2
        '
        Me.lbAno2.BackColor = System.Drawing.Color.White
        Me.lbAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lbAno2.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lbAno2.CustomTemplate = "TemporarioDGHeader"
        Me.lbAno2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAno2.ForeColor = System.Drawing.Color.Blue
        Me.lbAno2.Location = New System.Drawing.Point(483, 53)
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
        Me.lbAno3.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lbAno3.CustomTemplate = "TemporarioDGHeader"
        Me.lbAno3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbAno3.ForeColor = System.Drawing.Color.Blue
        Me.lbAno3.Location = New System.Drawing.Point(608, 53)
        Me.lbAno3.Name = "lbAno3"
        Me.lbAno3.Size = New System.Drawing.Size(128, 21)
        Me.lbAno3.TabIndex = 4
        Me.lbAno3.Text = "3º ANO"
        Me.lbAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(813, 367)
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
        Me.DGRegistoModulos.BorderStyle = CType(2, Gizmox.WebGUI.Forms.BorderStyle)
        Me.DGRegistoModulos.CellBorderStyle = CType(4, Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle)
        DataGridViewCellStyle1.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.DGRegistoModulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGRegistoModulos.ColumnHeadersHeight = 26
        Me.DGRegistoModulos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNumero, Me.dgtModulo, Me.cmbPrecedencia, Me.dgtHorasRef, Me.dgtOrdem1Ano, Me.dgtHoras1Ano, Me.dgtTempos1Ano, Me.dgtOrdem2Ano, Me.dgtHoras2Ano, Me.dgtTempos2Ano, Me.dgtOrdem3Ano, Me.dgtHoras3Ano, Me.dgtTempos3Ano, Me.dgtHorasTotal, Me.dgtPeso})
        Me.DGRegistoModulos.CustomTemplate = "TemporarioNovoStyle"
        Me.DGRegistoModulos.Location = New System.Drawing.Point(3, 75)
        Me.DGRegistoModulos.Name = "DGRegistoModulos"
        DataGridViewCellStyle2.Alignment = CType(16, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.DGRegistoModulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGRegistoModulos.RowHeadersVisible = False
        Me.DGRegistoModulos.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGRegistoModulos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.ScrollBars = CType(2, Gizmox.WebGUI.Forms.ScrollBars)
        Me.DGRegistoModulos.Size = New System.Drawing.Size(836, 287)
        Me.DGRegistoModulos.TabIndex = 0
        Me.DGRegistoModulos.UseInternalPaging = False
        '
        'dgtNumero
        '
        Me.dgtNumero.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle4.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtNumero.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNumero.HeaderText = "Nº"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.ReadOnly = True
        Me.dgtNumero.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtNumero.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtNumero.Width = 34
        '
        'dgtModulo
        '
        Me.dgtModulo.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle5.Alignment = CType(16, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtModulo.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtModulo.HeaderText = "Designação"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.ReadOnly = True
        Me.dgtModulo.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtModulo.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtModulo.Width = 220
        '
        'cmbPrecedencia
        '
        Me.cmbPrecedencia.AutoComplete = False
        Me.cmbPrecedencia.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle6.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.cmbPrecedencia.DefaultCellStyle = DataGridViewCellStyle6
        Me.cmbPrecedencia.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.cmbPrecedencia.DisplayStyleForCurrentCellOnly = True
        Me.cmbPrecedencia.HeaderText = "Prec."
        Me.cmbPrecedencia.Name = "cmbPrecedencia"
        Me.cmbPrecedencia.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.cmbPrecedencia.Width = 56
        '
        'dgtHorasRef
        '
        Me.dgtHorasRef.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle7.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHorasRef.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtHorasRef.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHorasRef.HeaderText = "H. Ref."
        Me.dgtHorasRef.Name = "dgtHorasRef"
        Me.dgtHorasRef.ReadOnly = True
        Me.dgtHorasRef.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtHorasRef.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtHorasRef.Width = 49
        '
        'dgtOrdem1Ano
        '
        Me.dgtOrdem1Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle8.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem1Ano.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgtOrdem1Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem1Ano.HeaderText = "Ord."
        Me.dgtOrdem1Ano.Name = "dgtOrdem1Ano"
        Me.dgtOrdem1Ano.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtOrdem1Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtOrdem1Ano.Width = 30
        '
        'dgtHoras1Ano
        '
        Me.dgtHoras1Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle9.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras1Ano.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgtHoras1Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras1Ano.HeaderText = "Horas"
        Me.dgtHoras1Ano.Name = "dgtHoras1Ano"
        Me.dgtHoras1Ano.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtHoras1Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtHoras1Ano.Width = 44
        '
        'dgtTempos1Ano
        '
        Me.dgtTempos1Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle10.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos1Ano.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtTempos1Ano.HeaderText = "Tempos"
        Me.dgtTempos1Ano.Name = "dgtTempos1Ano"
        Me.dgtTempos1Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtTempos1Ano.Width = 50
        '
        'dgtOrdem2Ano
        '
        Me.dgtOrdem2Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle11.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem2Ano.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgtOrdem2Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem2Ano.HeaderText = "Ord."
        Me.dgtOrdem2Ano.Name = "dgtOrdem2Ano"
        Me.dgtOrdem2Ano.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtOrdem2Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtOrdem2Ano.Width = 30
        '
        'dgtHoras2Ano
        '
        Me.dgtHoras2Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle12.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras2Ano.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgtHoras2Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras2Ano.HeaderText = "Horas"
        Me.dgtHoras2Ano.Name = "dgtHoras2Ano"
        Me.dgtHoras2Ano.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtHoras2Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtHoras2Ano.Width = 44
        '
        'dgtTempos2Ano
        '
        Me.dgtTempos2Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle13.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos2Ano.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgtTempos2Ano.HeaderText = "Tempos"
        Me.dgtTempos2Ano.Name = "dgtTempos2Ano"
        Me.dgtTempos2Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtTempos2Ano.Width = 50
        '
        'dgtOrdem3Ano
        '
        Me.dgtOrdem3Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle14.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem3Ano.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgtOrdem3Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtOrdem3Ano.HeaderText = "Ord."
        Me.dgtOrdem3Ano.Name = "dgtOrdem3Ano"
        Me.dgtOrdem3Ano.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtOrdem3Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtOrdem3Ano.Width = 30
        '
        'dgtHoras3Ano
        '
        Me.dgtHoras3Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle15.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle15.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras3Ano.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgtHoras3Ano.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHoras3Ano.HeaderText = "Horas"
        Me.dgtHoras3Ano.Name = "dgtHoras3Ano"
        Me.dgtHoras3Ano.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtHoras3Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtHoras3Ano.Width = 44
        '
        'dgtTempos3Ano
        '
        Me.dgtTempos3Ano.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle16.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempos3Ano.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgtTempos3Ano.HeaderText = "Tempos"
        Me.dgtTempos3Ano.Name = "dgtTempos3Ano"
        Me.dgtTempos3Ano.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtTempos3Ano.Width = 50
        '
        'dgtHorasTotal
        '
        Me.dgtHorasTotal.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle17.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle17.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHorasTotal.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgtHorasTotal.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHorasTotal.HeaderText = "Total"
        Me.dgtHorasTotal.Name = "dgtHorasTotal"
        Me.dgtHorasTotal.ReadOnly = True
        Me.dgtHorasTotal.Resizable = CType(2, Gizmox.WebGUI.Forms.DataGridViewTriState)
        Me.dgtHorasTotal.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtHorasTotal.Width = 46
        '
        'dgtPeso
        '
        Me.dgtPeso.AutoSizeMode = CType(1, Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode)
        DataGridViewCellStyle18.Alignment = CType(32, Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle18.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtPeso.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgtPeso.HeaderText = "Peso (%)"
        Me.dgtPeso.Name = "dgtPeso"
        Me.dgtPeso.SortMode = CType(0, Gizmox.WebGUI.Forms.DataGridViewColumnSortMode)
        Me.dgtPeso.Width = 54
        '
        'LblTotalHorasPrimeiroAno
        '
        Me.LblTotalHorasPrimeiroAno.BackColor = System.Drawing.Color.White
        Me.LblTotalHorasPrimeiroAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.LblTotalHorasPrimeiroAno.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.LblTotalHorasPrimeiroAno.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.LblTotalHorasPrimeiroAno.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalHorasPrimeiroAno.ForeColor = System.Drawing.Color.DimGray
        Me.LblTotalHorasPrimeiroAno.Location = New System.Drawing.Point(387, 365)
        Me.LblTotalHorasPrimeiroAno.Name = "LblTotalHorasPrimeiroAno"
        Me.LblTotalHorasPrimeiroAno.Size = New System.Drawing.Size(46, 21)
        Me.LblTotalHorasPrimeiroAno.TabIndex = 6
        Me.LblTotalHorasPrimeiroAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTotalHorasSegundoAno
        '
        Me.LblTotalHorasSegundoAno.BackColor = System.Drawing.Color.White
        Me.LblTotalHorasSegundoAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.LblTotalHorasSegundoAno.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.LblTotalHorasSegundoAno.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.LblTotalHorasSegundoAno.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalHorasSegundoAno.ForeColor = System.Drawing.Color.DimGray
        Me.LblTotalHorasSegundoAno.Location = New System.Drawing.Point(515, 365)
        Me.LblTotalHorasSegundoAno.Name = "LblTotalHorasSegundoAno"
        Me.LblTotalHorasSegundoAno.Size = New System.Drawing.Size(46, 21)
        Me.LblTotalHorasSegundoAno.TabIndex = 7
        Me.LblTotalHorasSegundoAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LblTotalHorasTerceiroAno
        '
        Me.LblTotalHorasTerceiroAno.BackColor = System.Drawing.Color.White
        Me.LblTotalHorasTerceiroAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.LblTotalHorasTerceiroAno.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.LblTotalHorasTerceiroAno.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.LblTotalHorasTerceiroAno.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTotalHorasTerceiroAno.ForeColor = System.Drawing.Color.DimGray
        Me.LblTotalHorasTerceiroAno.Location = New System.Drawing.Point(640, 365)
        Me.LblTotalHorasTerceiroAno.Name = "LblTotalHorasTerceiroAno"
        Me.LblTotalHorasTerceiroAno.Size = New System.Drawing.Size(46, 21)
        Me.LblTotalHorasTerceiroAno.TabIndex = 8
        Me.LblTotalHorasTerceiroAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        'btUFCD
        '
        Me.btUFCD.BackColor = System.Drawing.Color.White
        Me.btUFCD.CustomTemplate = "BtSoTexto"
        Me.btUFCD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btUFCD.ForeColor = System.Drawing.Color.Blue
        Me.btUFCD.Location = New System.Drawing.Point(0, 0)
        Me.btUFCD.Name = "btUFCD"
        Me.btUFCD.Size = New System.Drawing.Size(26, 25)
        Me.btUFCD.TabIndex = 0
        Me.btUFCD.Text = "U"
        Me.ToolTip1.SetToolTip(Me.btUFCD, "Inserir UFCD")
        '
        'btRemoverUfcdFCT
        '
        Me.btRemoverUfcdFCT.BackColor = System.Drawing.Color.White
        Me.btRemoverUfcdFCT.CustomTemplate = "BtApagar_Style"
        Me.btRemoverUfcdFCT.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRemoverUfcdFCT.ForeColor = System.Drawing.Color.Blue
        Me.btRemoverUfcdFCT.Location = New System.Drawing.Point(26, 0)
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
        Me.btModulosConcluidos.Location = New System.Drawing.Point(52, 0)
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
        Me.btModulosExtensao.Location = New System.Drawing.Point(84, 0)
        Me.btModulosExtensao.Name = "btModulosExtensao"
        Me.btModulosExtensao.Size = New System.Drawing.Size(78, 25)
        Me.btModulosExtensao.TabIndex = 0
        Me.btModulosExtensao.Text = "Extensões"
        Me.ToolTip1.SetToolTip(Me.btModulosExtensao, "Definir os módulos que são extensões")
        Me.btModulosExtensao.Visible = False
        '
        'lblTotalTempos1Ano
        '
        Me.lblTotalTempos1Ano.BackColor = System.Drawing.Color.White
        Me.lblTotalTempos1Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lblTotalTempos1Ano.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lblTotalTempos1Ano.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.lblTotalTempos1Ano.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTempos1Ano.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotalTempos1Ano.Location = New System.Drawing.Point(432, 365)
        Me.lblTotalTempos1Ano.Name = "lblTotalTempos1Ano"
        Me.lblTotalTempos1Ano.Size = New System.Drawing.Size(52, 21)
        Me.lblTotalTempos1Ano.TabIndex = 6
        Me.lblTotalTempos1Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalTempos2Ano
        '
        Me.lblTotalTempos2Ano.BackColor = System.Drawing.Color.White
        Me.lblTotalTempos2Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lblTotalTempos2Ano.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lblTotalTempos2Ano.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.lblTotalTempos2Ano.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTempos2Ano.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotalTempos2Ano.Location = New System.Drawing.Point(560, 365)
        Me.lblTotalTempos2Ano.Name = "lblTotalTempos2Ano"
        Me.lblTotalTempos2Ano.Size = New System.Drawing.Size(52, 21)
        Me.lblTotalTempos2Ano.TabIndex = 6
        Me.lblTotalTempos2Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTotalTempos3Ano
        '
        Me.lblTotalTempos3Ano.BackColor = System.Drawing.Color.White
        Me.lblTotalTempos3Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DimGray)
        Me.lblTotalTempos3Ano.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.lblTotalTempos3Ano.CustomTemplate = "LegendasCorPreto SoBorder"
        Me.lblTotalTempos3Ano.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalTempos3Ano.ForeColor = System.Drawing.Color.DimGray
        Me.lblTotalTempos3Ano.Location = New System.Drawing.Point(685, 365)
        Me.lblTotalTempos3Ano.Name = "lblTotalTempos3Ano"
        Me.lblTotalTempos3Ano.Size = New System.Drawing.Size(52, 21)
        Me.lblTotalTempos3Ano.TabIndex = 6
        Me.lblTotalTempos3Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LbTitulo
        '
        Me.LbTitulo.CustomTemplate = "LegendasFonteECor LegendasCorPreto LegendasTamanhoLetra10"
        Me.LbTitulo.Location = New System.Drawing.Point(3, 5)
        Me.LbTitulo.Name = "LbTitulo"
        Me.LbTitulo.Size = New System.Drawing.Size(451, 23)
        Me.LbTitulo.TabIndex = 9
        Me.LbTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btUFCD)
        Me.FlowLayoutPanel1.Controls.Add(Me.btRemoverUfcdFCT)
        Me.FlowLayoutPanel1.Controls.Add(Me.btModulosConcluidos)
        Me.FlowLayoutPanel1.Controls.Add(Me.btModulosExtensao)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(9, 366)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(326, 25)
        Me.FlowLayoutPanel1.TabIndex = 10
        '
        'chkPeso
        '
        Me.chkPeso.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkPeso.CustomTemplate = "TemporarioCheckBoxDireita"
        Me.chkPeso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPeso.ForeColor = System.Drawing.Color.Blue
        Me.chkPeso.Location = New System.Drawing.Point(453, 8)
        Me.chkPeso.Name = "chkPeso"
        Me.chkPeso.Size = New System.Drawing.Size(374, 20)
        Me.chkPeso.TabIndex = 3
        Me.chkPeso.Text = "Definir peso da classificação dos estágios na nota final de FCT"
        Me.chkPeso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'JDisciplinaProfissional_FCT
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.chkPeso)
        Me.Controls.Add(Me.lblLegendaPeso)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.LbTitulo)
        Me.Controls.Add(Me.lblTotalTempos3Ano)
        Me.Controls.Add(Me.lblTotalTempos2Ano)
        Me.Controls.Add(Me.lblTotalTempos1Ano)
        Me.Controls.Add(Me.LblTotalHorasTerceiroAno)
        Me.Controls.Add(Me.LblTotalHorasSegundoAno)
        Me.Controls.Add(Me.LblTotalHorasPrimeiroAno)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.lbAno3)
        Me.Controls.Add(Me.lbAno2)
        Me.Controls.Add(Me.lbAno1)
        Me.Controls.Add(Me.DGRegistoModulos)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(844, 406)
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
    Private WithEvents btRemoverUfcdFCT As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btModulosConcluidos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents btModulosExtensao As Gizmox.WebGUI.Forms.Button
    Friend WithEvents dgtPeso As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblLegendaPeso As Gizmox.WebGUI.Forms.Label
    Friend WithEvents chkPeso As Gizmox.WebGUI.Forms.CheckBox
End Class
