<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigurarDisciplinaUFCDProfissional
    Inherits InovarMais.Core.Web.FormBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Essa chamada é exigida pelo Windows Form Designer.
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Ele pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim Label3 As Gizmox.WebGUI.Forms.Label
        Dim Label5 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim Label2 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.DGDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DGTDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.BtValidar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.txtDisciplina = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtSigla = New Gizmox.WebGUI.Forms.TextBox()
        Me.btAnularDisciplina = New Gizmox.WebGUI.Forms.Button()
        Me.BtNovaUFCD = New Gizmox.WebGUI.Forms.Button()
        Me.pnlDados = New Gizmox.WebGUI.Forms.Panel()
        Me.GBUFCDs = New Gizmox.WebGUI.Forms.GroupBox()
        Me.DGUfcd = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCodigoUFCD = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDescricaoUFCD = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtUsar = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.txtCargaHoraria = New Gizmox.WebGUI.Forms.TextBox()
        Me.lbNota = New Gizmox.WebGUI.Forms.Label()
        Label3 = New Gizmox.WebGUI.Forms.Label()
        Label5 = New Gizmox.WebGUI.Forms.Label()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Label2 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDados.SuspendLayout()
        Me.GBUFCDs.SuspendLayout()
        CType(Me.DGUfcd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Label3.CustomTemplate = "TemporarioLegendas"
        Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(7, 6)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(97, 23)
        Label3.TabIndex = 1
        Label3.Text = "Disciplina/Abrev."
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Label5.CustomTemplate = "TemporarioLegendas"
        Label5.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.Color.Blue
        Label5.Location = New System.Drawing.Point(16, 32)
        Label5.Name = "Label1"
        Label5.Size = New System.Drawing.Size(88, 23)
        Label5.TabIndex = 1
        Label5.Text = "Carga horária"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle7
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 18
        '
        'Label2
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Label2.CustomTemplate = "TemporarioLegendasLeft"
        Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(9, 216)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(40, 23)
        Label2.TabIndex = 1
        Label2.Text = "Nota:"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(749, 432)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'DGDisciplina
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.DGDisciplina.AllowDrag = False
        Me.DGDisciplina.AllowUserToAddRows = False
        Me.DGDisciplina.AllowUserToDeleteRows = False
        Me.DGDisciplina.AllowUserToResizeColumns = False
        Me.DGDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.DGDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGDisciplina.ColumnHeadersHeight = 26
        Me.DGDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DGTDisciplina})
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.DGDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDisciplina.Location = New System.Drawing.Point(9, 32)
        Me.DGDisciplina.Name = "DGDisciplina"
        Me.DGDisciplina.ReadOnly = True
        Me.DGDisciplina.RowHeadersVisible = False
        Me.DGDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplina.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGDisciplina.Size = New System.Drawing.Size(265, 169)
        Me.DGDisciplina.TabIndex = 3
        '
        'DGTDisciplina
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.DGTDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle10.Padding = New Gizmox.WebGUI.Forms.Padding(1, 0, 0, 0)
        Me.DGTDisciplina.DefaultCellStyle = DataGridViewCellStyle10
        Me.DGTDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DGTDisciplina.HeaderText = "Disciplina a configurar"
        Me.DGTDisciplina.Name = "DGTDisciplina"
        Me.DGTDisciplina.ReadOnly = True
        Me.DGTDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGTDisciplina.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGTDisciplina.Width = 265
        '
        'BtValidar
        '
        Me.BtValidar.BackColor = System.Drawing.Color.White
        Me.BtValidar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtValidar.Location = New System.Drawing.Point(7, 356)
        Me.BtValidar.Name = "BtValidar"
        Me.BtValidar.Size = New System.Drawing.Size(23, 25)
        Me.BtValidar.TabIndex = 5
        Me.BtValidar.Text = "V"
        Me.ToolTip1.SetToolTip(Me.BtValidar, "Validar informação")
        '
        'txtDisciplina
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.txtDisciplina.AllowDrag = False
        Me.txtDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.txtDisciplina.ForeColor = System.Drawing.Color.DimGray
        Me.txtDisciplina.Location = New System.Drawing.Point(109, 9)
        Me.txtDisciplina.MaxLength = 255
        Me.txtDisciplina.Name = "txtDisciplina"
        Me.txtDisciplina.Size = New System.Drawing.Size(306, 20)
        Me.txtDisciplina.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.txtDisciplina, "Nome da Disciplina")
        '
        'txtSigla
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.txtSigla.AllowDrag = False
        Me.txtSigla.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtSigla.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.txtSigla.ForeColor = System.Drawing.Color.DimGray
        Me.txtSigla.Location = New System.Drawing.Point(419, 9)
        Me.txtSigla.MaxLength = 10
        Me.txtSigla.Name = "txtSigla"
        Me.txtSigla.Size = New System.Drawing.Size(65, 20)
        Me.txtSigla.TabIndex = 4
        Me.txtSigla.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txtSigla, "Abreviatura da Disciplina")
        '
        'btAnularDisciplina
        '
        Me.btAnularDisciplina.BackColor = System.Drawing.Color.White
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.btAnularDisciplina.CustomTemplate = "BtApagar_Style"
        Me.btAnularDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAnularDisciplina.ForeColor = System.Drawing.Color.Blue
        Me.btAnularDisciplina.Location = New System.Drawing.Point(250, 37)
        Me.btAnularDisciplina.Name = "btAnularDisciplina"
        Me.btAnularDisciplina.Size = New System.Drawing.Size(20, 20)
        Me.btAnularDisciplina.TabIndex = 0
        Me.btAnularDisciplina.Text = "A"
        Me.ToolTip1.SetToolTip(Me.btAnularDisciplina, "Remover disciplina")
        Me.btAnularDisciplina.Visible = False
        '
        'BtNovaUFCD
        '
        Me.BtNovaUFCD.BackColor = System.Drawing.Color.White
        Me.BtNovaUFCD.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtNovaUFCD.Location = New System.Drawing.Point(464, 356)
        Me.BtNovaUFCD.Name = "BtNovaUFCD"
        Me.BtNovaUFCD.Size = New System.Drawing.Size(23, 25)
        Me.BtNovaUFCD.TabIndex = 5
        Me.BtNovaUFCD.Text = "+"
        Me.ToolTip1.SetToolTip(Me.BtNovaUFCD, "Criar UFCD")
        '
        'pnlDados
        '
        Me.pnlDados.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.pnlDados.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.pnlDados.Controls.Add(Me.BtNovaUFCD)
        Me.pnlDados.Controls.Add(Me.txtSigla)
        Me.pnlDados.Controls.Add(Me.BtValidar)
        Me.pnlDados.Controls.Add(Me.GBUFCDs)
        Me.pnlDados.Controls.Add(Label5)
        Me.pnlDados.Controls.Add(Me.txtCargaHoraria)
        Me.pnlDados.Controls.Add(Me.txtDisciplina)
        Me.pnlDados.Controls.Add(Label3)
        Me.pnlDados.Location = New System.Drawing.Point(283, 32)
        Me.pnlDados.Name = "pnlDados"
        Me.pnlDados.Size = New System.Drawing.Size(492, 386)
        Me.pnlDados.TabIndex = 6
        '
        'GBUFCDs
        '
        Me.GBUFCDs.Controls.Add(Me.DGUfcd)
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.GBUFCDs.CustomTemplate = "TemporarioTitulo"
        Me.GBUFCDs.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.GBUFCDs.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GBUFCDs.ForeColor = System.Drawing.Color.Blue
        Me.GBUFCDs.Location = New System.Drawing.Point(7, 61)
        Me.GBUFCDs.Name = "GBUFCDs"
        Me.GBUFCDs.Size = New System.Drawing.Size(480, 294)
        Me.GBUFCDs.TabIndex = 5
        Me.GBUFCDs.TabStop = False
        Me.GBUFCDs.Text = " UFCDs "
        '
        'DGUfcd
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.DGUfcd.AllowDrag = False
        Me.DGUfcd.AllowUserToAddRows = False
        Me.DGUfcd.AllowUserToDeleteRows = False
        Me.DGUfcd.AllowUserToResizeColumns = False
        Me.DGUfcd.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGUfcd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGUfcd.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGUfcd.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGUfcd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGUfcd.ColumnHeadersHeight = 26
        Me.DGUfcd.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCodigoUFCD, Me.dgtDescricaoUFCD, Me.dgtUsar, DataGridViewTextBoxColumn1})
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.DGUfcd.CustomTemplate = "TemporarioNovoStyle"
        Me.DGUfcd.Location = New System.Drawing.Point(6, 17)
        Me.DGUfcd.Name = "DGUfcd"
        Me.DGUfcd.RowHeadersVisible = False
        Me.DGUfcd.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGUfcd.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGUfcd.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGUfcd.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGUfcd.Size = New System.Drawing.Size(468, 273)
        Me.DGUfcd.TabIndex = 3
        Me.DGUfcd.UseInternalPaging = False
        '
        'dgtCodigoUFCD
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.dgtCodigoUFCD.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(1, 0, 0, 0)
        Me.dgtCodigoUFCD.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtCodigoUFCD.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtCodigoUFCD.HeaderText = "Código"
        Me.dgtCodigoUFCD.Name = "dgtCodigoUFCD"
        Me.dgtCodigoUFCD.ReadOnly = True
        Me.dgtCodigoUFCD.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtCodigoUFCD.Width = 70
        '
        'dgtDescricaoUFCD
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.dgtDescricaoUFCD.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(1)
        Me.dgtDescricaoUFCD.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtDescricaoUFCD.HeaderText = "Descrição"
        Me.dgtDescricaoUFCD.Name = "dgtDescricaoUFCD"
        Me.dgtDescricaoUFCD.ReadOnly = True
        Me.dgtDescricaoUFCD.Width = 355
        '
        'dgtUsar
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.dgtUsar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.NullValue = False
        Me.dgtUsar.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtUsar.HeaderText = "U"
        Me.dgtUsar.Name = "dgtUsar"
        Me.dgtUsar.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.Automatic
        Me.dgtUsar.ToolTipText = "Usar"
        Me.dgtUsar.Width = 25
        '
        'txtCargaHoraria
        '
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.txtCargaHoraria.AllowDrag = False
        Me.txtCargaHoraria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtCargaHoraria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.txtCargaHoraria.ForeColor = System.Drawing.Color.DimGray
        Me.txtCargaHoraria.Location = New System.Drawing.Point(109, 35)
        Me.txtCargaHoraria.MaxLength = 10
        Me.txtCargaHoraria.Name = "txtCargaHoraria"
        Me.txtCargaHoraria.Size = New System.Drawing.Size(64, 20)
        Me.txtCargaHoraria.TabIndex = 4
        Me.txtCargaHoraria.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'lbNota
        '
        Me.lbNota.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.lbNota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNota.Location = New System.Drawing.Point(9, 241)
        Me.lbNota.Name = "lbNota"
        Me.lbNota.Size = New System.Drawing.Size(263, 146)
        Me.lbNota.TabIndex = 1
        Me.lbNota.Text = "Não podem ser retiradas UFCD para as quais haja sumários ou notas, em algum dos a" & _
    "nos em que funciona ou funcionou o curso com a atual estrutura."
        '
        'JConfigurarDisciplinaUFCDProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Transparent)
        Me.Controls.Add(Me.lbNota)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.btAnularDisciplina)
        Me.Controls.Add(Me.pnlDados)
        Me.Controls.Add(Me.DGDisciplina)
        System.Diagnostics.Debug.Assert(False, "Custom member not found")
        Me.CustomTemplate = "PopUpMove"
        Me.ForeColor = System.Drawing.Color.Gray
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Size = New System.Drawing.Size(787, 466)
        CType(Me.DGDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDados.ResumeLayout(False)
        Me.GBUFCDs.ResumeLayout(False)
        CType(Me.DGUfcd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DGTDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents BtValidar As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents pnlDados As Gizmox.WebGUI.Forms.Panel
    Private WithEvents txtDisciplina As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents GBUFCDs As Gizmox.WebGUI.Forms.GroupBox
    Private WithEvents DGUfcd As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtCodigoUFCD As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtDescricaoUFCD As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtUsar As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents txtCargaHoraria As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtSigla As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents btAnularDisciplina As Gizmox.WebGUI.Forms.Button
    Private WithEvents BtNovaUFCD As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lbNota As Gizmox.WebGUI.Forms.Label
End Class
