<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigHoras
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
        Dim lblNomeDisciplina As Gizmox.WebGUI.Forms.Label
        Dim Label1 As Gizmox.WebGUI.Forms.Label
        Dim Label2 As Gizmox.WebGUI.Forms.Label
        Dim Label3 As Gizmox.WebGUI.Forms.Label
        Dim Label5 As Gizmox.WebGUI.Forms.Label
        Dim Label6 As Gizmox.WebGUI.Forms.Label
        Dim Label7 As Gizmox.WebGUI.Forms.Label
        Dim Label8 As Gizmox.WebGUI.Forms.Label
        Dim Label9 As Gizmox.WebGUI.Forms.Label
        Dim Label10 As Gizmox.WebGUI.Forms.Label
        Dim Label11 As Gizmox.WebGUI.Forms.Label
        Dim Label12 As Gizmox.WebGUI.Forms.Label
        Dim Label13 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.BtOK = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.DGModulos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCodigoModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtAno = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtNomeModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHorasModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.lblAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno3 = New Gizmox.WebGUI.Forms.Label()
        lblNomeDisciplina = New Gizmox.WebGUI.Forms.Label()
        Label1 = New Gizmox.WebGUI.Forms.Label()
        Label2 = New Gizmox.WebGUI.Forms.Label()
        Label3 = New Gizmox.WebGUI.Forms.Label()
        Label5 = New Gizmox.WebGUI.Forms.Label()
        Label6 = New Gizmox.WebGUI.Forms.Label()
        Label7 = New Gizmox.WebGUI.Forms.Label()
        Label8 = New Gizmox.WebGUI.Forms.Label()
        Label9 = New Gizmox.WebGUI.Forms.Label()
        Label10 = New Gizmox.WebGUI.Forms.Label()
        Label11 = New Gizmox.WebGUI.Forms.Label()
        Label12 = New Gizmox.WebGUI.Forms.Label()
        Label13 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGModulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNomeDisciplina
        '
        lblNomeDisciplina.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        lblNomeDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        lblNomeDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        lblNomeDisciplina.CustomTemplate = "TemporarioDGHeader"
        lblNomeDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNomeDisciplina.Location = New System.Drawing.Point(13, 33)
        lblNomeDisciplina.Name = "lblNomeDisciplina"
        lblNomeDisciplina.Size = New System.Drawing.Size(47, 26)
        lblNomeDisciplina.TabIndex = 0
        lblNomeDisciplina.Text = "Código"
        lblNomeDisciplina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label1.CustomTemplate = "TemporarioDGHeader"
        Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.Location = New System.Drawing.Point(59, 33)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(32, 26)
        Label1.TabIndex = 0
        Label1.Text = "Ano"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label2.CustomTemplate = "TemporarioDGHeader"
        Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.Location = New System.Drawing.Point(90, 33)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(317, 26)
        Label2.TabIndex = 0
        Label2.Text = "Módulo"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label3.CustomTemplate = "TemporarioDGHeader"
        Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.Location = New System.Drawing.Point(406, 33)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(45, 26)
        Label3.TabIndex = 0
        Label3.Text = "H. Ref."
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label5.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label5.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label5.CustomTemplate = "TemporarioDGHeader"
        Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.Location = New System.Drawing.Point(449, 33)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(30, 26)
        Label5.TabIndex = 0
        Label5.Text = "1 P"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label6.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label6.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label6.CustomTemplate = "TemporarioDGHeader"
        Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label6.Location = New System.Drawing.Point(478, 33)
        Label6.Name = "Label6"
        Label6.Size = New System.Drawing.Size(30, 26)
        Label6.TabIndex = 0
        Label6.Text = "2 P"
        Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label7.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label7.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label7.CustomTemplate = "TemporarioDGHeader"
        Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.Location = New System.Drawing.Point(507, 33)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(34, 26)
        Label7.TabIndex = 0
        Label7.Text = "3 P"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label8.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label8.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label8.CustomTemplate = "TemporarioDGHeader"
        Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label8.Location = New System.Drawing.Point(598, 33)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(30, 26)
        Label8.TabIndex = 0
        Label8.Text = "3 P"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label9.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label9.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label9.CustomTemplate = "TemporarioDGHeader"
        Label9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label9.Location = New System.Drawing.Point(569, 33)
        Label9.Name = "Label9"
        Label9.Size = New System.Drawing.Size(30, 26)
        Label9.TabIndex = 0
        Label9.Text = "2 P"
        Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label10.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label10.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label10.CustomTemplate = "TemporarioDGHeader"
        Label10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label10.Location = New System.Drawing.Point(540, 33)
        Label10.Name = "Label10"
        Label10.Size = New System.Drawing.Size(30, 26)
        Label10.TabIndex = 0
        Label10.Text = "1 P"
        Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label11.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label11.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label11.CustomTemplate = "TemporarioDGHeader"
        Label11.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.Location = New System.Drawing.Point(685, 33)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(30, 26)
        Label11.TabIndex = 0
        Label11.Text = "3 P"
        Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label12.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label12.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label12.CustomTemplate = "TemporarioDGHeader"
        Label12.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label12.Location = New System.Drawing.Point(656, 33)
        Label12.Name = "Label12"
        Label12.Size = New System.Drawing.Size(30, 26)
        Label12.TabIndex = 0
        Label12.Text = "2 P"
        Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Label13.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Label13.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label13.CustomTemplate = "TemporarioDGHeader"
        Label13.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label13.Location = New System.Drawing.Point(627, 33)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(30, 26)
        Label13.TabIndex = 0
        Label13.Text = "1 P"
        Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtOK
        '
        Me.BtOK.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtOK.BackColor = System.Drawing.Color.White
        Me.BtOK.CustomTemplate = "BtOK_Style"
        Me.BtOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtOK.ForeColor = System.Drawing.Color.Blue
        Me.BtOK.Location = New System.Drawing.Point(709, 426)
        Me.BtOK.Name = "BtOK"
        Me.BtOK.Size = New System.Drawing.Size(23, 25)
        Me.BtOK.TabIndex = 0
        Me.BtOK.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtOK, "Validar informação")
        '
        'DGModulos
        '
        Me.DGModulos.AllowDrag = False
        Me.DGModulos.AllowUserToAddRows = False
        Me.DGModulos.AllowUserToDeleteRows = False
        Me.DGModulos.AllowUserToResizeColumns = False
        Me.DGModulos.AllowUserToResizeRows = False
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.DGModulos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.DGModulos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.DGModulos.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle17.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        DataGridViewCellStyle17.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGModulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.DGModulos.ColumnHeadersHeight = 26
        Me.DGModulos.ColumnHeadersVisible = False
        Me.DGModulos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCodigoModulo, Me.dgtAno, Me.dgtNomeModulo, Me.dgtHorasModulo, Me.dgt1PAno1, Me.dgt2PAno1, Me.dgt3PAno1, Me.dgt1PAno2, Me.dgt2PAno2, Me.dgt3PAno2, Me.dgt1PAno3, Me.dgt2PAno3, Me.dgt3PAno3})
        Me.DGModulos.CustomTemplate = "TemporarioNovoStyle"
        Me.DGModulos.Location = New System.Drawing.Point(13, 59)
        Me.DGModulos.Name = "DGModulos"
        Me.DGModulos.RowHeadersVisible = False
        Me.DGModulos.RowHeadersWidth = 50
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.DGModulos.RowsDefaultCellStyle = DataGridViewCellStyle18
        Me.DGModulos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.DGModulos.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGModulos.Size = New System.Drawing.Size(719, 358)
        Me.DGModulos.TabIndex = 1
        Me.DGModulos.UseInternalPaging = False
        '
        'dgtCodigoModulo
        '
        Me.dgtCodigoModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle19.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgtCodigoModulo.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgtCodigoModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtCodigoModulo.HeaderText = "Código"
        Me.dgtCodigoModulo.Name = "dgtCodigoModulo"
        Me.dgtCodigoModulo.ReadOnly = True
        Me.dgtCodigoModulo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtCodigoModulo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtCodigoModulo.Width = 45
        '
        'dgtAno
        '
        Me.dgtAno.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle20.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgtAno.DefaultCellStyle = DataGridViewCellStyle20
        Me.dgtAno.HeaderText = "Ano"
        Me.dgtAno.Name = "dgtAno"
        Me.dgtAno.ReadOnly = True
        Me.dgtAno.Width = 30
        '
        'dgtNomeModulo
        '
        Me.dgtNomeModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle21.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        DataGridViewCellStyle21.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
        Me.dgtNomeModulo.DefaultCellStyle = DataGridViewCellStyle21
        Me.dgtNomeModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNomeModulo.HeaderText = "Módulo"
        Me.dgtNomeModulo.Name = "dgtNomeModulo"
        Me.dgtNomeModulo.ReadOnly = True
        Me.dgtNomeModulo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNomeModulo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNomeModulo.Width = 320
        '
        'dgtHorasModulo
        '
        Me.dgtHorasModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle22.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgtHorasModulo.DefaultCellStyle = DataGridViewCellStyle22
        Me.dgtHorasModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtHorasModulo.HeaderText = "H. Ref."
        Me.dgtHorasModulo.Name = "dgtHorasModulo"
        Me.dgtHorasModulo.ReadOnly = True
        Me.dgtHorasModulo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtHorasModulo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtHorasModulo.Width = 40
        '
        'dgt1PAno1
        '
        Me.dgt1PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle23.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt1PAno1.DefaultCellStyle = DataGridViewCellStyle23
        Me.dgt1PAno1.HeaderText = "1PAno1"
        Me.dgt1PAno1.MaxInputLength = 2
        Me.dgt1PAno1.Name = "dgt1PAno1"
        Me.dgt1PAno1.Width = 30
        '
        'dgt2PAno1
        '
        Me.dgt2PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle24.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt2PAno1.DefaultCellStyle = DataGridViewCellStyle24
        Me.dgt2PAno1.HeaderText = "2PAno1"
        Me.dgt2PAno1.MaxInputLength = 2
        Me.dgt2PAno1.Name = "dgt2PAno1"
        Me.dgt2PAno1.Width = 30
        '
        'dgt3PAno1
        '
        Me.dgt3PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle25.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt3PAno1.DefaultCellStyle = DataGridViewCellStyle25
        Me.dgt3PAno1.HeaderText = "3PAno1"
        Me.dgt3PAno1.MaxInputLength = 2
        Me.dgt3PAno1.Name = "dgt3PAno1"
        Me.dgt3PAno1.Width = 30
        '
        'dgt1PAno2
        '
        Me.dgt1PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle26.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt1PAno2.DefaultCellStyle = DataGridViewCellStyle26
        Me.dgt1PAno2.HeaderText = "1PAno2"
        Me.dgt1PAno2.MaxInputLength = 2
        Me.dgt1PAno2.Name = "dgt1PAno2"
        Me.dgt1PAno2.Width = 30
        '
        'dgt2PAno2
        '
        Me.dgt2PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle27.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle27.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt2PAno2.DefaultCellStyle = DataGridViewCellStyle27
        Me.dgt2PAno2.HeaderText = "2PAno2"
        Me.dgt2PAno2.MaxInputLength = 2
        Me.dgt2PAno2.Name = "dgt2PAno2"
        Me.dgt2PAno2.Width = 30
        '
        'dgt3PAno2
        '
        Me.dgt3PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle28.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt3PAno2.DefaultCellStyle = DataGridViewCellStyle28
        Me.dgt3PAno2.HeaderText = "3PAno2"
        Me.dgt3PAno2.MaxInputLength = 2
        Me.dgt3PAno2.Name = "dgt3PAno2"
        Me.dgt3PAno2.Width = 30
        '
        'dgt1PAno3
        '
        Me.dgt1PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle29.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle29.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt1PAno3.DefaultCellStyle = DataGridViewCellStyle29
        Me.dgt1PAno3.HeaderText = "1PAno3"
        Me.dgt1PAno3.MaxInputLength = 2
        Me.dgt1PAno3.Name = "dgt1PAno3"
        Me.dgt1PAno3.Width = 30
        '
        'dgt2PAno3
        '
        Me.dgt2PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle30.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle30.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt2PAno3.DefaultCellStyle = DataGridViewCellStyle30
        Me.dgt2PAno3.HeaderText = "2PAno3"
        Me.dgt2PAno3.MaxInputLength = 2
        Me.dgt2PAno3.Name = "dgt2PAno3"
        Me.dgt2PAno3.Width = 30
        '
        'dgt3PAno3
        '
        Me.dgt3PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle31.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt3PAno3.DefaultCellStyle = DataGridViewCellStyle31
        Me.dgt3PAno3.HeaderText = "3PAno3"
        Me.dgt3PAno3.MaxInputLength = 2
        Me.dgt3PAno3.Name = "dgt3PAno3"
        Me.dgt3PAno3.Width = 30
        '
        'lblAno1
        '
        Me.lblAno1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno1.CustomTemplate = "TemporarioDGHeader"
        Me.lblAno1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno1.Location = New System.Drawing.Point(449, 8)
        Me.lblAno1.Name = "lblAno1"
        Me.lblAno1.Size = New System.Drawing.Size(92, 26)
        Me.lblAno1.TabIndex = 0
        Me.lblAno1.Text = "1"
        Me.lblAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno2
        '
        Me.lblAno2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno2.CustomTemplate = "TemporarioDGHeader"
        Me.lblAno2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno2.Location = New System.Drawing.Point(540, 8)
        Me.lblAno2.Name = "lblAno2"
        Me.lblAno2.Size = New System.Drawing.Size(88, 26)
        Me.lblAno2.TabIndex = 0
        Me.lblAno2.Text = "2"
        Me.lblAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno3
        '
        Me.lblAno3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno3.CustomTemplate = "TemporarioDGHeader"
        Me.lblAno3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno3.Location = New System.Drawing.Point(627, 8)
        Me.lblAno3.Name = "lblAno3"
        Me.lblAno3.Size = New System.Drawing.Size(88, 26)
        Me.lblAno3.TabIndex = 0
        Me.lblAno3.Text = "3"
        Me.lblAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JConfigHoras
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtOK)
        Me.Controls.Add(Me.lblAno3)
        Me.Controls.Add(Me.lblAno2)
        Me.Controls.Add(Me.lblAno1)
        Me.Controls.Add(Label13)
        Me.Controls.Add(Label12)
        Me.Controls.Add(Label11)
        Me.Controls.Add(Label10)
        Me.Controls.Add(Label9)
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Label6)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblNomeDisciplina)
        Me.Controls.Add(Me.DGModulos)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(746, 463)
        Me.Text = "DESIGNAÇÃO DA PLANIFICAÇÃO"
        CType(Me.DGModulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents DGModulos As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtCodigoModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtAno As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtNomeModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHorasModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt1PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt2PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt3PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt1PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt2PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt3PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt1PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt2PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt3PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblAno1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblAno2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblAno3 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents BtOK As Gizmox.WebGUI.Forms.Button
End Class
