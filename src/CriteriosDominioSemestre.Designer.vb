<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CriteriosDominioSemestre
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

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.txtPesoDminio = New Gizmox.WebGUI.Forms.TextBox()
        Me.lblDominio = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoDois = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoTres = New Gizmox.WebGUI.Forms.Label()
        Me.DGInstrumentosDeAvaliacao = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtIntervaloDeDatas = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt4P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.Panel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblRemaningPeriodoQuatroUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoTresUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoDoisUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPUM = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPDOIS = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoDoisDois = New Gizmox.WebGUI.Forms.Label()
        Me.Panel2 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblRemaningPeriodoQuatroDois = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoTresDois = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPTRES = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoTresTres = New Gizmox.WebGUI.Forms.Label()
        Me.Panel3 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblRemaningPeriodoQuatroTres = New Gizmox.WebGUI.Forms.Label()
        Me.Panel4 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblSumPeriodoQuatro = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPQUATRO = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoQuatroQuatro = New Gizmox.WebGUI.Forms.Label()
        Me.FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Panel5 = New Gizmox.WebGUI.Forms.Panel()
        Me.lblTitulo = New Gizmox.WebGUI.Forms.Label()
        Me.pnlHeader.SuspendLayout()
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.txtPesoDminio)
        Me.pnlHeader.Controls.Add(Me.lblDominio)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(751, 29)
        Me.pnlHeader.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(578, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Peso (%)"
        '
        'txtPesoDminio
        '
        Me.txtPesoDminio.AllowDrag = False
        Me.txtPesoDminio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)))
        Me.txtPesoDminio.Location = New System.Drawing.Point(643, 3)
        Me.txtPesoDminio.Name = "txtPesoDminio"
        Me.txtPesoDminio.Size = New System.Drawing.Size(75, 20)
        Me.txtPesoDminio.TabIndex = 1
        Me.txtPesoDminio.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Right
        '
        'lblDominio
        '
        Me.lblDominio.AutoSize = True
        Me.lblDominio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDominio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDominio.Location = New System.Drawing.Point(12, 7)
        Me.lblDominio.Name = "lblDominio"
        Me.lblDominio.Size = New System.Drawing.Size(38, 13)
        Me.lblDominio.TabIndex = 0
        Me.lblDominio.Text = "Dominio"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(0, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "+"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(546, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSumPeriodoDois
        '
        Me.lblSumPeriodoDois.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoDois.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoDois.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoDois.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSumPeriodoDois.Location = New System.Drawing.Point(257, 0)
        Me.lblSumPeriodoDois.Name = "lblSumPeriodoDois"
        Me.lblSumPeriodoDois.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoDois.Size = New System.Drawing.Size(90, 23)
        Me.lblSumPeriodoDois.TabIndex = 3
        Me.lblSumPeriodoDois.Text = "-"
        Me.lblSumPeriodoDois.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPeriodoUm
        '
        Me.lblSumPeriodoUm.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSumPeriodoUm.Location = New System.Drawing.Point(167, 0)
        Me.lblSumPeriodoUm.Name = "lblSumPeriodoUm"
        Me.lblSumPeriodoUm.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoUm.Size = New System.Drawing.Size(90, 23)
        Me.lblSumPeriodoUm.TabIndex = 3
        Me.lblSumPeriodoUm.Text = "-"
        Me.lblSumPeriodoUm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPeriodoTres
        '
        Me.lblSumPeriodoTres.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoTres.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoTres.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoTres.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSumPeriodoTres.Location = New System.Drawing.Point(347, 0)
        Me.lblSumPeriodoTres.Name = "lblSumPeriodoTres"
        Me.lblSumPeriodoTres.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoTres.Size = New System.Drawing.Size(90, 23)
        Me.lblSumPeriodoTres.TabIndex = 3
        Me.lblSumPeriodoTres.Text = "-"
        Me.lblSumPeriodoTres.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DGInstrumentosDeAvaliacao
        '
        Me.DGInstrumentosDeAvaliacao.AllowDrag = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToAddRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToDeleteRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeColumns = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeRows = False
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGInstrumentosDeAvaliacao.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGInstrumentosDeAvaliacao.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGInstrumentosDeAvaliacao.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 25
        Me.DGInstrumentosDeAvaliacao.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, Me.dgtIntervaloDeDatas, Me.dgt1P, Me.dgt2P, Me.dgt3P, Me.dgt4P, Me.dgcApagar})
        Me.DGInstrumentosDeAvaliacao.CustomTemplate = "TemporarioNovoStyle"
        Me.DGInstrumentosDeAvaliacao.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DGInstrumentosDeAvaliacao.Location = New System.Drawing.Point(0, 54)
        Me.DGInstrumentosDeAvaliacao.Name = "DGInstrumentosDeAvaliacao"
        Me.DGInstrumentosDeAvaliacao.ReadOnly = True
        Me.DGInstrumentosDeAvaliacao.RowHeadersVisible = False
        Me.DGInstrumentosDeAvaliacao.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGInstrumentosDeAvaliacao.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.Size = New System.Drawing.Size(751, 180)
        Me.DGInstrumentosDeAvaliacao.TabIndex = 0
        Me.DGInstrumentosDeAvaliacao.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = "Instrumento de avaliação"
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNum.Width = 195
        '
        'dgtIntervaloDeDatas
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtIntervaloDeDatas.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtIntervaloDeDatas.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtIntervaloDeDatas.HeaderText = "Intervalo de datas"
        Me.dgtIntervaloDeDatas.Name = "dgtIntervaloDeDatas"
        Me.dgtIntervaloDeDatas.ReadOnly = True
        Me.dgtIntervaloDeDatas.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtIntervaloDeDatas.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtIntervaloDeDatas.ToolTipText = "Intervalo de datas a considerar"
        Me.dgtIntervaloDeDatas.Width = 120
        '
        'dgt1P
        '
        Me.dgt1P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle7.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt1P.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgt1P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt1P.HeaderText = "1.º P"
        Me.dgt1P.Name = "dgt1P"
        Me.dgt1P.ReadOnly = True
        Me.dgt1P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt1P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgt2P
        '
        Me.dgt2P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt2P.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgt2P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt2P.HeaderText = "2.º P"
        Me.dgt2P.Name = "dgt2P"
        Me.dgt2P.ReadOnly = True
        Me.dgt2P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt2P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgt3P
        '
        Me.dgt3P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle9.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt3P.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgt3P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt3P.HeaderText = "3.º P"
        Me.dgt3P.Name = "dgt3P"
        Me.dgt3P.ReadOnly = True
        Me.dgt3P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt3P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgt4P
        '
        Me.dgt4P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle10.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt4P.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgt4P.HeaderText = "4.º P"
        Me.dgt4P.Name = "dgt4P"
        Me.dgt4P.ReadOnly = True
        Me.dgt4P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgcApagar
        '
        Me.dgcApagar.HeaderText = " "
        Me.dgcApagar.Name = "dgcApagar"
        Me.dgcApagar.ReadOnly = True
        Me.dgcApagar.Width = 20
        '
        'Panel1
        '
        Me.Panel1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoQuatroUm)
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoTresUm)
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoDoisUm)
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoUm)
        Me.Panel1.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel1.Location = New System.Drawing.Point(188, 271)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = Gizmox.WebGUI.Forms.RightToLeft.Yes
        Me.Panel1.Size = New System.Drawing.Size(527, 23)
        Me.Panel1.TabIndex = 4
        '
        'lblRemaningPeriodoQuatroUm
        '
        Me.lblRemaningPeriodoQuatroUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoQuatroUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoQuatroUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoQuatroUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoQuatroUm.Location = New System.Drawing.Point(437, 0)
        Me.lblRemaningPeriodoQuatroUm.Name = "lblRemaningPeriodoQuatroUm"
        Me.lblRemaningPeriodoQuatroUm.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoQuatroUm.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoQuatroUm.TabIndex = 3
        Me.lblRemaningPeriodoQuatroUm.Text = "-"
        Me.lblRemaningPeriodoQuatroUm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemaningPeriodoTresUm
        '
        Me.lblRemaningPeriodoTresUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoTresUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoTresUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoTresUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoTresUm.Location = New System.Drawing.Point(347, 0)
        Me.lblRemaningPeriodoTresUm.Name = "lblRemaningPeriodoTresUm"
        Me.lblRemaningPeriodoTresUm.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoTresUm.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoTresUm.TabIndex = 3
        Me.lblRemaningPeriodoTresUm.Text = "-"
        Me.lblRemaningPeriodoTresUm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemaningPeriodoDoisUm
        '
        Me.lblRemaningPeriodoDoisUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoDoisUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoDoisUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoDoisUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoDoisUm.Location = New System.Drawing.Point(257, 0)
        Me.lblRemaningPeriodoDoisUm.Name = "lblRemaningPeriodoDoisUm"
        Me.lblRemaningPeriodoDoisUm.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoDoisUm.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoDoisUm.TabIndex = 3
        Me.lblRemaningPeriodoDoisUm.Text = "-"
        Me.lblRemaningPeriodoDoisUm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemaningPeriodoUm
        '
        Me.lblRemaningPeriodoUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoUm.Location = New System.Drawing.Point(167, 0)
        Me.lblRemaningPeriodoUm.Name = "lblRemaningPeriodoUm"
        Me.lblRemaningPeriodoUm.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoUm.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoUm.TabIndex = 3
        Me.lblRemaningPeriodoUm.Text = "-"
        Me.lblRemaningPeriodoUm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRPUM
        '
        Me.lblRPUM.BackColor = System.Drawing.Color.White
        Me.lblRPUM.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRPUM.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRPUM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRPUM.Location = New System.Drawing.Point(0, 271)
        Me.lblRPUM.Name = "lblRPUM"
        Me.lblRPUM.Padding = New Gizmox.WebGUI.Forms.Padding(10, 0, 0, 0)
        Me.lblRPUM.Size = New System.Drawing.Size(163, 23)
        Me.lblRPUM.TabIndex = 3
        Me.lblRPUM.Text = "Restantes  1º Periodo"
        Me.lblRPUM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRPDOIS
        '
        Me.lblRPDOIS.BackColor = System.Drawing.Color.White
        Me.lblRPDOIS.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRPDOIS.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRPDOIS.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRPDOIS.Location = New System.Drawing.Point(0, 295)
        Me.lblRPDOIS.Name = "lblRPDOIS"
        Me.lblRPDOIS.Padding = New Gizmox.WebGUI.Forms.Padding(10, 0, 0, 0)
        Me.lblRPDOIS.Size = New System.Drawing.Size(163, 23)
        Me.lblRPDOIS.TabIndex = 3
        Me.lblRPDOIS.Text = "Restantes  2º Periodo"
        Me.lblRPDOIS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemaningPeriodoDoisDois
        '
        Me.lblRemaningPeriodoDoisDois.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoDoisDois.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoDoisDois.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoDoisDois.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoDoisDois.Location = New System.Drawing.Point(257, 0)
        Me.lblRemaningPeriodoDoisDois.Name = "lblRemaningPeriodoDoisDois"
        Me.lblRemaningPeriodoDoisDois.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoDoisDois.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoDoisDois.TabIndex = 3
        Me.lblRemaningPeriodoDoisDois.Text = "-"
        Me.lblRemaningPeriodoDoisDois.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel2
        '
        Me.Panel2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Panel2.Controls.Add(Me.lblRemaningPeriodoQuatroDois)
        Me.Panel2.Controls.Add(Me.lblRemaningPeriodoTresDois)
        Me.Panel2.Controls.Add(Me.lblRemaningPeriodoDoisDois)
        Me.Panel2.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel2.Location = New System.Drawing.Point(188, 295)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = Gizmox.WebGUI.Forms.RightToLeft.Yes
        Me.Panel2.Size = New System.Drawing.Size(527, 23)
        Me.Panel2.TabIndex = 4
        '
        'lblRemaningPeriodoQuatroDois
        '
        Me.lblRemaningPeriodoQuatroDois.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoQuatroDois.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoQuatroDois.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoQuatroDois.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoQuatroDois.Location = New System.Drawing.Point(437, 0)
        Me.lblRemaningPeriodoQuatroDois.Name = "lblRemaningPeriodoQuatroDois"
        Me.lblRemaningPeriodoQuatroDois.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoQuatroDois.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoQuatroDois.TabIndex = 3
        Me.lblRemaningPeriodoQuatroDois.Text = "-"
        Me.lblRemaningPeriodoQuatroDois.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRemaningPeriodoTresDois
        '
        Me.lblRemaningPeriodoTresDois.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoTresDois.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoTresDois.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoTresDois.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoTresDois.Location = New System.Drawing.Point(347, 0)
        Me.lblRemaningPeriodoTresDois.Name = "lblRemaningPeriodoTresDois"
        Me.lblRemaningPeriodoTresDois.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoTresDois.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoTresDois.TabIndex = 3
        Me.lblRemaningPeriodoTresDois.Text = "-"
        Me.lblRemaningPeriodoTresDois.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRPTRES
        '
        Me.lblRPTRES.BackColor = System.Drawing.Color.White
        Me.lblRPTRES.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRPTRES.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRPTRES.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRPTRES.Location = New System.Drawing.Point(0, 319)
        Me.lblRPTRES.Name = "lblRPTRES"
        Me.lblRPTRES.Padding = New Gizmox.WebGUI.Forms.Padding(10, 0, 0, 0)
        Me.lblRPTRES.Size = New System.Drawing.Size(163, 23)
        Me.lblRPTRES.TabIndex = 3
        Me.lblRPTRES.Text = "Restantes  3º Periodo"
        Me.lblRPTRES.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemaningPeriodoTresTres
        '
        Me.lblRemaningPeriodoTresTres.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoTresTres.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoTresTres.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoTresTres.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoTresTres.Location = New System.Drawing.Point(347, 0)
        Me.lblRemaningPeriodoTresTres.Name = "lblRemaningPeriodoTresTres"
        Me.lblRemaningPeriodoTresTres.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoTresTres.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoTresTres.TabIndex = 3
        Me.lblRemaningPeriodoTresTres.Text = "-"
        Me.lblRemaningPeriodoTresTres.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Panel3.Controls.Add(Me.lblRemaningPeriodoQuatroTres)
        Me.Panel3.Controls.Add(Me.lblRemaningPeriodoTresTres)
        Me.Panel3.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel3.Location = New System.Drawing.Point(188, 319)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(527, 23)
        Me.Panel3.TabIndex = 4
        '
        'lblRemaningPeriodoQuatroTres
        '
        Me.lblRemaningPeriodoQuatroTres.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoQuatroTres.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoQuatroTres.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoQuatroTres.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoQuatroTres.Location = New System.Drawing.Point(437, 0)
        Me.lblRemaningPeriodoQuatroTres.Name = "lblRemaningPeriodoQuatroTres"
        Me.lblRemaningPeriodoQuatroTres.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoQuatroTres.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoQuatroTres.TabIndex = 3
        Me.lblRemaningPeriodoQuatroTres.Text = "-"
        Me.lblRemaningPeriodoQuatroTres.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblSumPeriodoQuatro)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoTres)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoDois)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoUm)
        Me.Panel4.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel4.Location = New System.Drawing.Point(188, 247)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(527, 23)
        Me.Panel4.TabIndex = 5
        '
        'lblSumPeriodoQuatro
        '
        Me.lblSumPeriodoQuatro.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoQuatro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoQuatro.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoQuatro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSumPeriodoQuatro.Location = New System.Drawing.Point(437, 0)
        Me.lblSumPeriodoQuatro.Name = "lblSumPeriodoQuatro"
        Me.lblSumPeriodoQuatro.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoQuatro.Size = New System.Drawing.Size(90, 23)
        Me.lblSumPeriodoQuatro.TabIndex = 3
        Me.lblSumPeriodoQuatro.Text = "-"
        Me.lblSumPeriodoQuatro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblRPQUATRO
        '
        Me.lblRPQUATRO.BackColor = System.Drawing.Color.White
        Me.lblRPQUATRO.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRPQUATRO.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRPQUATRO.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRPQUATRO.Location = New System.Drawing.Point(0, 343)
        Me.lblRPQUATRO.Name = "lblRPQUATRO"
        Me.lblRPQUATRO.Padding = New Gizmox.WebGUI.Forms.Padding(10, 0, 0, 0)
        Me.lblRPQUATRO.Size = New System.Drawing.Size(163, 23)
        Me.lblRPQUATRO.TabIndex = 3
        Me.lblRPQUATRO.Text = "Restantes  4º Periodo"
        Me.lblRPQUATRO.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemaningPeriodoQuatroQuatro
        '
        Me.lblRemaningPeriodoQuatroQuatro.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoQuatroQuatro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoQuatroQuatro.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoQuatroQuatro.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoQuatroQuatro.Location = New System.Drawing.Point(437, 0)
        Me.lblRemaningPeriodoQuatroQuatro.Name = "lblRemaningPeriodoQuatroQuatro"
        Me.lblRemaningPeriodoQuatroQuatro.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblRemaningPeriodoQuatroQuatro.Size = New System.Drawing.Size(90, 23)
        Me.lblRemaningPeriodoQuatroQuatro.TabIndex = 3
        Me.lblRemaningPeriodoQuatroQuatro.Text = "-"
        Me.lblRemaningPeriodoQuatroQuatro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblRemaningPeriodoQuatroQuatro)
        Me.FlowLayoutPanel1.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(188, 343)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(527, 23)
        Me.FlowLayoutPanel1.TabIndex = 4
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblTitulo)
        Me.Panel5.Controls.Add(Me.btnAdd)
        Me.Panel5.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 29)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(751, 25)
        Me.Panel5.TabIndex = 6
        '
        'lblTitulo
        '
        Me.lblTitulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblTitulo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTitulo.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(225, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(526, 25)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Peso (%) no domínio (na nota final)"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CriteriosDominioSemestre
        '
        Me.Controls.Add(Me.DGInstrumentosDeAvaliacao)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.FlowLayoutPanel1)
        Me.Controls.Add(Me.lblRPQUATRO)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblRPTRES)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblRPDOIS)
        Me.Controls.Add(Me.lblRPUM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Size = New System.Drawing.Size(751, 377)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents txtPesoDminio As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents lblDominio As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblSumPeriodoDois As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblSumPeriodoUm As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblSumPeriodoTres As Gizmox.WebGUI.Forms.Label
    Private WithEvents DGInstrumentosDeAvaliacao As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtIntervaloDeDatas As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt1P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt2P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt3P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRPUM As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoUm As Gizmox.WebGUI.Forms.Label
    Friend WithEvents dgcApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents lblRPDOIS As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoDoisDois As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoDoisUm As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRPTRES As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoTresDois As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoTresTres As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel3 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel4 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents dgt4P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblRemaningPeriodoQuatroUm As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoTresUm As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoQuatroDois As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoQuatroTres As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblSumPeriodoQuatro As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRPQUATRO As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoQuatroQuatro As Gizmox.WebGUI.Forms.Label
    Friend WithEvents FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel5 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents lblTitulo As Gizmox.WebGUI.Forms.Label

End Class
