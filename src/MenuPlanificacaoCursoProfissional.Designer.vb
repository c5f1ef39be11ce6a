Partial Class MenuPlanificacaoCursoProfissional
    Inherits InovarMais.Core.Web.UserControlBase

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
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New Gizmox.WebGUI.Forms.TableLayoutPanel()
        Me.PnlCronograma = New Gizmox.WebGUI.Forms.Panel()
        Me.Panel6 = New Gizmox.WebGUI.Forms.Panel()
        Me.btRegistoCompleto = New Gizmox.WebGUI.Forms.Button()
        Me.lblLog = New Gizmox.WebGUI.Forms.Label()
        Me.DGDisciplinas = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.lblAno3 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.Panel5 = New Gizmox.WebGUI.Forms.Panel()
        Me.txt3PAno1 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno1 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno1 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno2 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno2 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt3PAno2 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno3 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno3 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt3PAno3 = New Gizmox.WebGUI.Forms.TextBox()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.txt3PAno3Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno3Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno3Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt3PAno2Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno2Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno2Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno1Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno1Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt3PAno1Prev = New Gizmox.WebGUI.Forms.TextBox()
        Me.Label3 = New Gizmox.WebGUI.Forms.Label()
        Me.txt3PAno3Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno3Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno3Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt3PAno2Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno2Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno2Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt1PAno1Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt2PAno1Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.txt3PAno1Falta = New Gizmox.WebGUI.Forms.TextBox()
        Me.BtGravarCenario = New Gizmox.WebGUI.Forms.Button()
        Me.btAplicarCargaHoraria = New Gizmox.WebGUI.Forms.Button()
        Me.btApagarCenario = New Gizmox.WebGUI.Forms.Button()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.flpListaDisciplinas = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Panel4 = New Gizmox.WebGUI.Forms.Panel()
        Me.cmbPlanificacao = New Gizmox.WebGUI.Forms.ComboBox()
        Me.btDisciplinas = New Gizmox.WebGUI.Forms.Button()
        Me.Panel3 = New Gizmox.WebGUI.Forms.Panel()
        Me.DGSeleccaoCursoCurriculo = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCurso = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtInicioFim = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.PnlCronograma.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.DGSeleccaoCursoCurriculo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 37.02595!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 62.27545!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 0.5626554!))
        Me.TableLayoutPanel1.Controls.Add(Me.PnlCronograma, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 0, 0)
        Me.TableLayoutPanel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 19.36435!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 78.5854!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 2.050247!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(1002, 533)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PnlCronograma
        '
        Me.PnlCronograma.Controls.Add(Me.Panel6)
        Me.PnlCronograma.Controls.Add(Me.Panel5)
        Me.PnlCronograma.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.PnlCronograma.Location = New System.Drawing.Point(371, 0)
        Me.PnlCronograma.Name = "PnlCronograma"
        Me.TableLayoutPanel1.SetRowSpan(Me.PnlCronograma, 2)
        Me.PnlCronograma.Size = New System.Drawing.Size(624, 521)
        Me.PnlCronograma.TabIndex = 0
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btRegistoCompleto)
        Me.Panel6.Controls.Add(Me.lblLog)
        Me.Panel6.Controls.Add(Me.DGDisciplinas)
        Me.Panel6.Controls.Add(Me.lblAno3)
        Me.Panel6.Controls.Add(Me.lblAno1)
        Me.Panel6.Controls.Add(Me.lblAno2)
        Me.Panel6.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(624, 412)
        Me.Panel6.TabIndex = 3
        '
        'btRegistoCompleto
        '
        Me.btRegistoCompleto.BackColor = System.Drawing.Color.White
        Me.btRegistoCompleto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRegistoCompleto.Location = New System.Drawing.Point(8, 26)
        Me.btRegistoCompleto.Name = "btRegistoCompleto"
        Me.btRegistoCompleto.Size = New System.Drawing.Size(145, 25)
        Me.btRegistoCompleto.TabIndex = 0
        Me.btRegistoCompleto.Text = "Ver registo completo"
        '
        'lblLog
        '
        Me.lblLog.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLog.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblLog.Location = New System.Drawing.Point(5, 0)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(242, 23)
        Me.lblLog.TabIndex = 2
        Me.lblLog.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGDisciplinas
        '
        Me.DGDisciplinas.AllowDrag = False
        Me.DGDisciplinas.AllowUserToAddRows = False
        Me.DGDisciplinas.AllowUserToDeleteRows = False
        Me.DGDisciplinas.AllowUserToResizeColumns = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGDisciplinas.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left
        Me.DGDisciplinas.AutoSizeColumnsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.DGDisciplinas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGDisciplinas.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGDisciplinas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGDisciplinas.ColumnHeadersHeight = 26
        Me.DGDisciplinas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplina, Me.dgt1PAno1, Me.dgt2PAno1, Me.dgt3PAno1, Me.dgt1PAno2, Me.dgt2PAno2, Me.dgt3PAno2, Me.dgt1PAno3, Me.dgt2PAno3, Me.dgt3PAno3})
        Me.DGDisciplinas.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDisciplinas.DisableNavigation = True
        Me.DGDisciplinas.Location = New System.Drawing.Point(5, 25)
        Me.DGDisciplinas.Name = "DGDisciplinas"
        Me.DGDisciplinas.ReadOnly = True
        Me.DGDisciplinas.RowHeadersVisible = False
        Me.DGDisciplinas.RowHeadersWidthSizeMode = Gizmox.WebGUI.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGDisciplinas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGDisciplinas.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGDisciplinas.Size = New System.Drawing.Size(619, 387)
        Me.DGDisciplinas.TabIndex = 0
        Me.DGDisciplinas.UseInternalPaging = False
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(1, 0, 0, 0)
        Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplina.HeaderText = "                                             Disciplina"
        Me.dgtDisciplina.MinimumWidth = 50
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        Me.dgtDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplina.Width = 240
        '
        'dgt1PAno1
        '
        Me.dgt1PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1PAno1.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgt1PAno1.HeaderText = "1º P"
        Me.dgt1PAno1.Name = "dgt1PAno1"
        Me.dgt1PAno1.ReadOnly = True
        Me.dgt1PAno1.Width = 40
        '
        'dgt2PAno1
        '
        Me.dgt2PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2PAno1.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgt2PAno1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt2PAno1.HeaderText = "2º P"
        Me.dgt2PAno1.Name = "dgt2PAno1"
        Me.dgt2PAno1.ReadOnly = True
        Me.dgt2PAno1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt2PAno1.Width = 40
        '
        'dgt3PAno1
        '
        Me.dgt3PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3PAno1.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgt3PAno1.HeaderText = "3º P"
        Me.dgt3PAno1.Name = "dgt3PAno1"
        Me.dgt3PAno1.ReadOnly = True
        Me.dgt3PAno1.Width = 40
        '
        'dgt1PAno2
        '
        Me.dgt1PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1PAno2.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgt1PAno2.HeaderText = "1º P"
        Me.dgt1PAno2.Name = "dgt1PAno2"
        Me.dgt1PAno2.ReadOnly = True
        Me.dgt1PAno2.Width = 40
        '
        'dgt2PAno2
        '
        Me.dgt2PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2PAno2.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgt2PAno2.HeaderText = "2º P"
        Me.dgt2PAno2.Name = "dgt2PAno2"
        Me.dgt2PAno2.ReadOnly = True
        Me.dgt2PAno2.Width = 40
        '
        'dgt3PAno2
        '
        Me.dgt3PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3PAno2.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgt3PAno2.HeaderText = "3º P"
        Me.dgt3PAno2.Name = "dgt3PAno2"
        Me.dgt3PAno2.ReadOnly = True
        Me.dgt3PAno2.Width = 40
        '
        'dgt1PAno3
        '
        Me.dgt1PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1PAno3.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgt1PAno3.HeaderText = "1º P"
        Me.dgt1PAno3.Name = "dgt1PAno3"
        Me.dgt1PAno3.ReadOnly = True
        Me.dgt1PAno3.Width = 40
        '
        'dgt2PAno3
        '
        Me.dgt2PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2PAno3.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgt2PAno3.HeaderText = "2º P"
        Me.dgt2PAno3.Name = "dgt2PAno3"
        Me.dgt2PAno3.ReadOnly = True
        Me.dgt2PAno3.Width = 40
        '
        'dgt3PAno3
        '
        Me.dgt3PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3PAno3.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgt3PAno3.HeaderText = "3º P"
        Me.dgt3PAno3.Name = "dgt3PAno3"
        Me.dgt3PAno3.ReadOnly = True
        Me.dgt3PAno3.Width = 40
        '
        'lblAno3
        '
        Me.lblAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno3.Location = New System.Drawing.Point(487, 1)
        Me.lblAno3.Name = "lblAno3"
        Me.lblAno3.Size = New System.Drawing.Size(121, 24)
        Me.lblAno3.TabIndex = 2
        Me.lblAno3.Text = "Ano3"
        Me.lblAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno1
        '
        Me.lblAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno1.Location = New System.Drawing.Point(247, 1)
        Me.lblAno1.Name = "lblAno1"
        Me.lblAno1.Size = New System.Drawing.Size(121, 24)
        Me.lblAno1.TabIndex = 2
        Me.lblAno1.Text = "Ano1"
        Me.lblAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno2
        '
        Me.lblAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno2.Location = New System.Drawing.Point(367, 1)
        Me.lblAno2.Name = "lblAno2"
        Me.lblAno2.Size = New System.Drawing.Size(121, 24)
        Me.lblAno2.TabIndex = 2
        Me.lblAno2.Text = "Ano2"
        Me.lblAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.txt3PAno1)
        Me.Panel5.Controls.Add(Me.txt2PAno1)
        Me.Panel5.Controls.Add(Me.txt1PAno1)
        Me.Panel5.Controls.Add(Me.txt1PAno2)
        Me.Panel5.Controls.Add(Me.txt2PAno2)
        Me.Panel5.Controls.Add(Me.txt3PAno2)
        Me.Panel5.Controls.Add(Me.txt1PAno3)
        Me.Panel5.Controls.Add(Me.txt2PAno3)
        Me.Panel5.Controls.Add(Me.txt3PAno3)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.txt3PAno3Prev)
        Me.Panel5.Controls.Add(Me.txt2PAno3Prev)
        Me.Panel5.Controls.Add(Me.txt1PAno3Prev)
        Me.Panel5.Controls.Add(Me.txt3PAno2Prev)
        Me.Panel5.Controls.Add(Me.txt2PAno2Prev)
        Me.Panel5.Controls.Add(Me.txt1PAno2Prev)
        Me.Panel5.Controls.Add(Me.txt1PAno1Prev)
        Me.Panel5.Controls.Add(Me.txt2PAno1Prev)
        Me.Panel5.Controls.Add(Me.txt3PAno1Prev)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Controls.Add(Me.txt3PAno3Falta)
        Me.Panel5.Controls.Add(Me.txt2PAno3Falta)
        Me.Panel5.Controls.Add(Me.txt1PAno3Falta)
        Me.Panel5.Controls.Add(Me.txt3PAno2Falta)
        Me.Panel5.Controls.Add(Me.txt2PAno2Falta)
        Me.Panel5.Controls.Add(Me.txt1PAno2Falta)
        Me.Panel5.Controls.Add(Me.txt1PAno1Falta)
        Me.Panel5.Controls.Add(Me.txt2PAno1Falta)
        Me.Panel5.Controls.Add(Me.txt3PAno1Falta)
        Me.Panel5.Controls.Add(Me.BtGravarCenario)
        Me.Panel5.Controls.Add(Me.btAplicarCargaHoraria)
        Me.Panel5.Controls.Add(Me.btApagarCenario)
        Me.Panel5.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 412)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(624, 109)
        Me.Panel5.TabIndex = 0
        '
        'txt3PAno1
        '
        Me.txt3PAno1.AllowDrag = False
        Me.txt3PAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno1.Location = New System.Drawing.Point(330, 4)
        Me.txt3PAno1.Name = "txt3PAno1"
        Me.txt3PAno1.ReadOnly = True
        Me.txt3PAno1.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno1.TabIndex = 1
        Me.txt3PAno1.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt2PAno1
        '
        Me.txt2PAno1.AllowDrag = False
        Me.txt2PAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno1.Location = New System.Drawing.Point(290, 4)
        Me.txt2PAno1.Name = "txt2PAno1"
        Me.txt2PAno1.ReadOnly = True
        Me.txt2PAno1.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno1.TabIndex = 1
        Me.txt2PAno1.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt1PAno1
        '
        Me.txt1PAno1.AllowDrag = False
        Me.txt1PAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno1.Location = New System.Drawing.Point(250, 4)
        Me.txt1PAno1.Name = "txt1PAno1"
        Me.txt1PAno1.ReadOnly = True
        Me.txt1PAno1.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno1.TabIndex = 1
        Me.txt1PAno1.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt1PAno2
        '
        Me.txt1PAno2.AllowDrag = False
        Me.txt1PAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno2.Location = New System.Drawing.Point(370, 4)
        Me.txt1PAno2.Name = "txt1PAno2"
        Me.txt1PAno2.ReadOnly = True
        Me.txt1PAno2.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno2.TabIndex = 1
        Me.txt1PAno2.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt2PAno2
        '
        Me.txt2PAno2.AllowDrag = False
        Me.txt2PAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno2.Location = New System.Drawing.Point(410, 4)
        Me.txt2PAno2.Name = "txt2PAno2"
        Me.txt2PAno2.ReadOnly = True
        Me.txt2PAno2.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno2.TabIndex = 1
        Me.txt2PAno2.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt3PAno2
        '
        Me.txt3PAno2.AllowDrag = False
        Me.txt3PAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno2.Location = New System.Drawing.Point(450, 4)
        Me.txt3PAno2.Name = "txt3PAno2"
        Me.txt3PAno2.ReadOnly = True
        Me.txt3PAno2.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno2.TabIndex = 1
        Me.txt3PAno2.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt1PAno3
        '
        Me.txt1PAno3.AllowDrag = False
        Me.txt1PAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno3.Location = New System.Drawing.Point(490, 4)
        Me.txt1PAno3.Name = "txt1PAno3"
        Me.txt1PAno3.ReadOnly = True
        Me.txt1PAno3.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno3.TabIndex = 1
        Me.txt1PAno3.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt2PAno3
        '
        Me.txt2PAno3.AllowDrag = False
        Me.txt2PAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno3.Location = New System.Drawing.Point(530, 4)
        Me.txt2PAno3.Name = "txt2PAno3"
        Me.txt2PAno3.ReadOnly = True
        Me.txt2PAno3.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno3.TabIndex = 1
        Me.txt2PAno3.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt3PAno3
        '
        Me.txt3PAno3.AllowDrag = False
        Me.txt3PAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno3.Location = New System.Drawing.Point(570, 4)
        Me.txt3PAno3.Name = "txt3PAno3"
        Me.txt3PAno3.ReadOnly = True
        Me.txt3PAno3.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno3.TabIndex = 1
        Me.txt3PAno3.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.CustomTemplate = "TemporarioLegendas"
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(86, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(161, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Total de horas"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.CustomTemplate = "TemporarioLegendas"
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(83, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Máximo de horas lecionáveis"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt3PAno3Prev
        '
        Me.txt3PAno3Prev.AllowDrag = False
        Me.txt3PAno3Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt3PAno3Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno3Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno3Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno3Prev.Location = New System.Drawing.Point(570, 26)
        Me.txt3PAno3Prev.Name = "txt3PAno3Prev"
        Me.txt3PAno3Prev.ReadOnly = True
        Me.txt3PAno3Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno3Prev.TabIndex = 1
        Me.txt3PAno3Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt3PAno3Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt2PAno3Prev
        '
        Me.txt2PAno3Prev.AllowDrag = False
        Me.txt2PAno3Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt2PAno3Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno3Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno3Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno3Prev.Location = New System.Drawing.Point(530, 26)
        Me.txt2PAno3Prev.Name = "txt2PAno3Prev"
        Me.txt2PAno3Prev.ReadOnly = True
        Me.txt2PAno3Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno3Prev.TabIndex = 1
        Me.txt2PAno3Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt2PAno3Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt1PAno3Prev
        '
        Me.txt1PAno3Prev.AllowDrag = False
        Me.txt1PAno3Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt1PAno3Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno3Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno3Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno3Prev.Location = New System.Drawing.Point(490, 26)
        Me.txt1PAno3Prev.Name = "txt1PAno3Prev"
        Me.txt1PAno3Prev.ReadOnly = True
        Me.txt1PAno3Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno3Prev.TabIndex = 1
        Me.txt1PAno3Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt1PAno3Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt3PAno2Prev
        '
        Me.txt3PAno2Prev.AllowDrag = False
        Me.txt3PAno2Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt3PAno2Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno2Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno2Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno2Prev.Location = New System.Drawing.Point(450, 26)
        Me.txt3PAno2Prev.Name = "txt3PAno2Prev"
        Me.txt3PAno2Prev.ReadOnly = True
        Me.txt3PAno2Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno2Prev.TabIndex = 1
        Me.txt3PAno2Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt3PAno2Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt2PAno2Prev
        '
        Me.txt2PAno2Prev.AllowDrag = False
        Me.txt2PAno2Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt2PAno2Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno2Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno2Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno2Prev.Location = New System.Drawing.Point(410, 26)
        Me.txt2PAno2Prev.Name = "txt2PAno2Prev"
        Me.txt2PAno2Prev.ReadOnly = True
        Me.txt2PAno2Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno2Prev.TabIndex = 1
        Me.txt2PAno2Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt2PAno2Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt1PAno2Prev
        '
        Me.txt1PAno2Prev.AllowDrag = False
        Me.txt1PAno2Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt1PAno2Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno2Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno2Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno2Prev.Location = New System.Drawing.Point(370, 26)
        Me.txt1PAno2Prev.Name = "txt1PAno2Prev"
        Me.txt1PAno2Prev.ReadOnly = True
        Me.txt1PAno2Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno2Prev.TabIndex = 1
        Me.txt1PAno2Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt1PAno2Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt1PAno1Prev
        '
        Me.txt1PAno1Prev.AllowDrag = False
        Me.txt1PAno1Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt1PAno1Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno1Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno1Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno1Prev.Location = New System.Drawing.Point(250, 26)
        Me.txt1PAno1Prev.Name = "txt1PAno1Prev"
        Me.txt1PAno1Prev.ReadOnly = True
        Me.txt1PAno1Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno1Prev.TabIndex = 1
        Me.txt1PAno1Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt1PAno1Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt2PAno1Prev
        '
        Me.txt2PAno1Prev.AllowDrag = False
        Me.txt2PAno1Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt2PAno1Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno1Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno1Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno1Prev.Location = New System.Drawing.Point(290, 26)
        Me.txt2PAno1Prev.Name = "txt2PAno1Prev"
        Me.txt2PAno1Prev.ReadOnly = True
        Me.txt2PAno1Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno1Prev.TabIndex = 1
        Me.txt2PAno1Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt2PAno1Prev, "(Nº dias úteis) x (7 horas)")
        '
        'txt3PAno1Prev
        '
        Me.txt3PAno1Prev.AllowDrag = False
        Me.txt3PAno1Prev.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(251, Byte), Integer), CType(CType(227, Byte), Integer))
        Me.txt3PAno1Prev.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno1Prev.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno1Prev.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno1Prev.Location = New System.Drawing.Point(330, 26)
        Me.txt3PAno1Prev.Name = "txt3PAno1Prev"
        Me.txt3PAno1Prev.ReadOnly = True
        Me.txt3PAno1Prev.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno1Prev.TabIndex = 1
        Me.txt3PAno1Prev.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        Me.ToolTip1.SetToolTip(Me.txt3PAno1Prev, "(Nº dias úteis) x (7 horas)")
        '
        'Label3
        '
        Me.Label3.CustomTemplate = "TemporarioLegendas"
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(80, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(167, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Total de horas ainda disponíveis"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txt3PAno3Falta
        '
        Me.txt3PAno3Falta.AllowDrag = False
        Me.txt3PAno3Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt3PAno3Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno3Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno3Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno3Falta.Location = New System.Drawing.Point(570, 48)
        Me.txt3PAno3Falta.Name = "txt3PAno3Falta"
        Me.txt3PAno3Falta.ReadOnly = True
        Me.txt3PAno3Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno3Falta.TabIndex = 1
        Me.txt3PAno3Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt2PAno3Falta
        '
        Me.txt2PAno3Falta.AllowDrag = False
        Me.txt2PAno3Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt2PAno3Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno3Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno3Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno3Falta.Location = New System.Drawing.Point(530, 48)
        Me.txt2PAno3Falta.Name = "txt2PAno3Falta"
        Me.txt2PAno3Falta.ReadOnly = True
        Me.txt2PAno3Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno3Falta.TabIndex = 1
        Me.txt2PAno3Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt1PAno3Falta
        '
        Me.txt1PAno3Falta.AllowDrag = False
        Me.txt1PAno3Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt1PAno3Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno3Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno3Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno3Falta.Location = New System.Drawing.Point(490, 48)
        Me.txt1PAno3Falta.Name = "txt1PAno3Falta"
        Me.txt1PAno3Falta.ReadOnly = True
        Me.txt1PAno3Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno3Falta.TabIndex = 1
        Me.txt1PAno3Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt3PAno2Falta
        '
        Me.txt3PAno2Falta.AllowDrag = False
        Me.txt3PAno2Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt3PAno2Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno2Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno2Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno2Falta.Location = New System.Drawing.Point(450, 48)
        Me.txt3PAno2Falta.Name = "txt3PAno2Falta"
        Me.txt3PAno2Falta.ReadOnly = True
        Me.txt3PAno2Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno2Falta.TabIndex = 1
        Me.txt3PAno2Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt2PAno2Falta
        '
        Me.txt2PAno2Falta.AllowDrag = False
        Me.txt2PAno2Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt2PAno2Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno2Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno2Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno2Falta.Location = New System.Drawing.Point(410, 48)
        Me.txt2PAno2Falta.Name = "txt2PAno2Falta"
        Me.txt2PAno2Falta.ReadOnly = True
        Me.txt2PAno2Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno2Falta.TabIndex = 1
        Me.txt2PAno2Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt1PAno2Falta
        '
        Me.txt1PAno2Falta.AllowDrag = False
        Me.txt1PAno2Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt1PAno2Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno2Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno2Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno2Falta.Location = New System.Drawing.Point(370, 48)
        Me.txt1PAno2Falta.Name = "txt1PAno2Falta"
        Me.txt1PAno2Falta.ReadOnly = True
        Me.txt1PAno2Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno2Falta.TabIndex = 1
        Me.txt1PAno2Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt1PAno1Falta
        '
        Me.txt1PAno1Falta.AllowDrag = False
        Me.txt1PAno1Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt1PAno1Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt1PAno1Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt1PAno1Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt1PAno1Falta.Location = New System.Drawing.Point(250, 48)
        Me.txt1PAno1Falta.Name = "txt1PAno1Falta"
        Me.txt1PAno1Falta.ReadOnly = True
        Me.txt1PAno1Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt1PAno1Falta.TabIndex = 1
        Me.txt1PAno1Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt2PAno1Falta
        '
        Me.txt2PAno1Falta.AllowDrag = False
        Me.txt2PAno1Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt2PAno1Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt2PAno1Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt2PAno1Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt2PAno1Falta.Location = New System.Drawing.Point(290, 48)
        Me.txt2PAno1Falta.Name = "txt2PAno1Falta"
        Me.txt2PAno1Falta.ReadOnly = True
        Me.txt2PAno1Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt2PAno1Falta.TabIndex = 1
        Me.txt2PAno1Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txt3PAno1Falta
        '
        Me.txt3PAno1Falta.AllowDrag = False
        Me.txt3PAno1Falta.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.txt3PAno1Falta.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txt3PAno1Falta.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txt3PAno1Falta.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txt3PAno1Falta.Location = New System.Drawing.Point(330, 48)
        Me.txt3PAno1Falta.Name = "txt3PAno1Falta"
        Me.txt3PAno1Falta.ReadOnly = True
        Me.txt3PAno1Falta.Size = New System.Drawing.Size(40, 20)
        Me.txt3PAno1Falta.TabIndex = 1
        Me.txt3PAno1Falta.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'BtGravarCenario
        '
        Me.BtGravarCenario.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.BtGravarCenario.BackColor = System.Drawing.Color.White
        Me.BtGravarCenario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravarCenario.Location = New System.Drawing.Point(4, 77)
        Me.BtGravarCenario.Name = "BtGravarCenario"
        Me.BtGravarCenario.Size = New System.Drawing.Size(149, 25)
        Me.BtGravarCenario.TabIndex = 0
        Me.BtGravarCenario.Text = "Gravar cenário"
        '
        'btAplicarCargaHoraria
        '
        Me.btAplicarCargaHoraria.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.btAplicarCargaHoraria.BackColor = System.Drawing.Color.White
        Me.btAplicarCargaHoraria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAplicarCargaHoraria.Location = New System.Drawing.Point(458, 77)
        Me.btAplicarCargaHoraria.Name = "btAplicarCargaHoraria"
        Me.btAplicarCargaHoraria.Size = New System.Drawing.Size(149, 25)
        Me.btAplicarCargaHoraria.TabIndex = 0
        Me.btAplicarCargaHoraria.Text = "Aplicar planificação"
        '
        'btApagarCenario
        '
        Me.btApagarCenario.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.btApagarCenario.BackColor = System.Drawing.Color.White
        Me.btApagarCenario.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btApagarCenario.Location = New System.Drawing.Point(156, 77)
        Me.btApagarCenario.Name = "btApagarCenario"
        Me.btApagarCenario.Size = New System.Drawing.Size(149, 25)
        Me.btApagarCenario.TabIndex = 0
        Me.btApagarCenario.Text = "Apagar cenário"
        Me.btApagarCenario.Visible = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.flpListaDisciplinas)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(371, 418)
        Me.Panel1.TabIndex = 0
        '
        'flpListaDisciplinas
        '
        Me.flpListaDisciplinas.AutoScroll = True
        Me.flpListaDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.flpListaDisciplinas.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.flpListaDisciplinas.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.flpListaDisciplinas.Location = New System.Drawing.Point(0, 37)
        Me.flpListaDisciplinas.Name = "flpListaDisciplinas"
        Me.flpListaDisciplinas.Size = New System.Drawing.Size(371, 381)
        Me.flpListaDisciplinas.TabIndex = 0
        Me.flpListaDisciplinas.Visible = False
        Me.flpListaDisciplinas.WrapContents = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.cmbPlanificacao)
        Me.Panel4.Controls.Add(Me.btDisciplinas)
        Me.Panel4.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(371, 37)
        Me.Panel4.TabIndex = 0
        '
        'cmbPlanificacao
        '
        Me.cmbPlanificacao.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.cmbPlanificacao.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbPlanificacao.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.cmbPlanificacao.CustomTemplate = "TemporarioComboBox"
        Me.cmbPlanificacao.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlanificacao.ForeColor = System.Drawing.Color.DimGray
        Me.cmbPlanificacao.Location = New System.Drawing.Point(3, 9)
        Me.cmbPlanificacao.Name = "cmbPlanificacao"
        Me.cmbPlanificacao.Size = New System.Drawing.Size(222, 21)
        Me.cmbPlanificacao.TabIndex = 0
        Me.cmbPlanificacao.Visible = False
        '
        'btDisciplinas
        '
        Me.btDisciplinas.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.btDisciplinas.BackColor = System.Drawing.Color.White
        Me.btDisciplinas.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDisciplinas.Location = New System.Drawing.Point(231, 6)
        Me.btDisciplinas.Name = "btDisciplinas"
        Me.btDisciplinas.Size = New System.Drawing.Size(137, 25)
        Me.btDisciplinas.TabIndex = 0
        Me.btDisciplinas.Text = "Adicionar disciplinas"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.DGSeleccaoCursoCurriculo)
        Me.Panel3.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(371, 103)
        Me.Panel3.TabIndex = 0
        '
        'DGSeleccaoCursoCurriculo
        '
        Me.DGSeleccaoCursoCurriculo.AllowDrag = False
        Me.DGSeleccaoCursoCurriculo.AllowUserToAddRows = False
        Me.DGSeleccaoCursoCurriculo.AllowUserToDeleteRows = False
        Me.DGSeleccaoCursoCurriculo.AllowUserToResizeColumns = False
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGSeleccaoCursoCurriculo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle14
        Me.DGSeleccaoCursoCurriculo.AutoSizeColumnsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGSeleccaoCursoCurriculo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.DGSeleccaoCursoCurriculo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGSeleccaoCursoCurriculo.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle15.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle15.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGSeleccaoCursoCurriculo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DGSeleccaoCursoCurriculo.ColumnHeadersHeight = 26
        Me.DGSeleccaoCursoCurriculo.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCurso, Me.dgtInicioFim})
        Me.DGSeleccaoCursoCurriculo.CustomTemplate = "TemporarioNovoStyle"
        Me.DGSeleccaoCursoCurriculo.DisableNavigation = True
        Me.DGSeleccaoCursoCurriculo.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGSeleccaoCursoCurriculo.Location = New System.Drawing.Point(0, 0)
        Me.DGSeleccaoCursoCurriculo.Name = "DGSeleccaoCursoCurriculo"
        Me.DGSeleccaoCursoCurriculo.ReadOnly = True
        Me.DGSeleccaoCursoCurriculo.RowHeadersVisible = False
        Me.DGSeleccaoCursoCurriculo.RowHeadersWidthSizeMode = Gizmox.WebGUI.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGSeleccaoCursoCurriculo.RowsDefaultCellStyle = DataGridViewCellStyle16
        Me.DGSeleccaoCursoCurriculo.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGSeleccaoCursoCurriculo.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGSeleccaoCursoCurriculo.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGSeleccaoCursoCurriculo.Size = New System.Drawing.Size(371, 103)
        Me.DGSeleccaoCursoCurriculo.TabIndex = 0
        Me.DGSeleccaoCursoCurriculo.UseInternalPaging = False
        '
        'dgtCurso
        '
        Me.dgtCurso.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle17.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle17.Padding = New Gizmox.WebGUI.Forms.Padding(1, 0, 0, 0)
        Me.dgtCurso.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgtCurso.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtCurso.HeaderText = "Curso"
        Me.dgtCurso.MinimumWidth = 50
        Me.dgtCurso.Name = "dgtCurso"
        Me.dgtCurso.ReadOnly = True
        Me.dgtCurso.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtCurso.Width = 360
        '
        'dgtInicioFim
        '
        Me.dgtInicioFim.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtInicioFim.HeaderText = "InicioFim"
        Me.dgtInicioFim.Name = "dgtInicioFim"
        Me.dgtInicioFim.ReadOnly = True
        Me.dgtInicioFim.Visible = False
        Me.dgtInicioFim.Width = 10
        '
        'MenuPlanificacaoCursoProfissional
        '
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Size = New System.Drawing.Size(1002, 533)
        Me.PnlCronograma.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.DGSeleccaoCursoCurriculo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
