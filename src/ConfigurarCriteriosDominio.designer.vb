<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurarCriteriosDominio
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.txtPesoDminio = New Gizmox.WebGUI.Forms.TextBox()
        Me.lblDominio = New Gizmox.WebGUI.Forms.Label()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoDois = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoUm = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.lblSumPeriodoTres = New Gizmox.WebGUI.Forms.Label()
        Me.DGInstrumentosDeAvaliacao = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtIntervaloDeDatas = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.Panel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblRemaningPeriodoTresUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoDoisUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPUM = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPDOIS = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoDoisDois = New Gizmox.WebGUI.Forms.Label()
        Me.Panel2 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblRemaningPeriodoTresDois = New Gizmox.WebGUI.Forms.Label()
        Me.lblRPTRES = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaningPeriodoTresTres = New Gizmox.WebGUI.Forms.Label()
        Me.Panel3 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Panel4 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.lblsPading = New Gizmox.WebGUI.Forms.Label()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 18
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.txtPesoDminio)
        Me.pnlHeader.Controls.Add(Me.lblDominio)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(734, 39)
        Me.pnlHeader.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(434, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Peso (%)"
        '
        'txtPesoDminio
        '
        Me.txtPesoDminio.AllowDrag = False
        Me.txtPesoDminio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer)))
        Me.txtPesoDminio.Location = New System.Drawing.Point(499, 11)
        Me.txtPesoDminio.Name = "txtPesoDminio"
        Me.txtPesoDminio.Size = New System.Drawing.Size(75, 20)
        Me.txtPesoDminio.TabIndex = 1
        '
        'lblDominio
        '
        Me.lblDominio.AutoSize = True
        Me.lblDominio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDominio.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblDominio.Location = New System.Drawing.Point(12, 12)
        Me.lblDominio.Name = "lblDominio"
        Me.lblDominio.Size = New System.Drawing.Size(38, 13)
        Me.lblDominio.TabIndex = 0
        Me.lblDominio.Text = "Dominio"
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
        Me.lblSumPeriodoDois.Location = New System.Drawing.Point(472, 0)
        Me.lblSumPeriodoDois.Name = "lblSumPeriodoDois"
        Me.lblSumPeriodoDois.Size = New System.Drawing.Size(110, 23)
        Me.lblSumPeriodoDois.TabIndex = 3
        Me.lblSumPeriodoDois.Text = "-"
        Me.lblSumPeriodoDois.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSumPeriodoUm
        '
        Me.lblSumPeriodoUm.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSumPeriodoUm.Location = New System.Drawing.Point(362, 0)
        Me.lblSumPeriodoUm.Name = "lblSumPeriodoUm"
        Me.lblSumPeriodoUm.Size = New System.Drawing.Size(110, 23)
        Me.lblSumPeriodoUm.TabIndex = 3
        Me.lblSumPeriodoUm.Text = "-"
        Me.lblSumPeriodoUm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(167, 53)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "+"
        '
        'lblSumPeriodoTres
        '
        Me.lblSumPeriodoTres.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoTres.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoTres.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoTres.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSumPeriodoTres.Location = New System.Drawing.Point(582, 0)
        Me.lblSumPeriodoTres.Name = "lblSumPeriodoTres"
        Me.lblSumPeriodoTres.Size = New System.Drawing.Size(110, 23)
        Me.lblSumPeriodoTres.TabIndex = 3
        Me.lblSumPeriodoTres.Text = "-"
        Me.lblSumPeriodoTres.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGInstrumentosDeAvaliacao
        '
        Me.DGInstrumentosDeAvaliacao.AllowDrag = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToAddRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToDeleteRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeColumns = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeRows = False
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.DGInstrumentosDeAvaliacao.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGInstrumentosDeAvaliacao.BackgroundColor = System.Drawing.Color.White
        Me.DGInstrumentosDeAvaliacao.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGInstrumentosDeAvaliacao.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGInstrumentosDeAvaliacao.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50
        Me.DGInstrumentosDeAvaliacao.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, Me.dgtIntervaloDeDatas, Me.dgt1P, Me.dgt2P, Me.dgt3P, Me.dgcApagar, DataGridViewTextBoxColumn1})
        Me.DGInstrumentosDeAvaliacao.CustomTemplate = "NoAlternatingRows"
        Me.DGInstrumentosDeAvaliacao.Location = New System.Drawing.Point(0, 39)
        Me.DGInstrumentosDeAvaliacao.Name = "DGInstrumentosDeAvaliacao"
        Me.DGInstrumentosDeAvaliacao.ReadOnly = True
        Me.DGInstrumentosDeAvaliacao.RowHeadersVisible = False
        Me.DGInstrumentosDeAvaliacao.RowHeadersWidth = 50
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.DimGray
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.DimGray
        Me.DGInstrumentosDeAvaliacao.RowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DGInstrumentosDeAvaliacao.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.DGInstrumentosDeAvaliacao.Size = New System.Drawing.Size(734, 205)
        Me.DGInstrumentosDeAvaliacao.TabIndex = 0
        Me.DGInstrumentosDeAvaliacao.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle1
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
        Me.dgtIntervaloDeDatas.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        DataGridViewCellStyle2.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtIntervaloDeDatas.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtIntervaloDeDatas.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtIntervaloDeDatas.HeaderText = "Intervalo de datas a considerar"
        Me.dgtIntervaloDeDatas.Name = "dgtIntervaloDeDatas"
        Me.dgtIntervaloDeDatas.ReadOnly = True
        Me.dgtIntervaloDeDatas.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtIntervaloDeDatas.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtIntervaloDeDatas.Width = 170
        '
        'dgt1P
        '
        Me.dgt1P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt1P.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgt1P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt1P.HeaderText = "Peso (%) no domínio (na nota final) 1.º P"
        Me.dgt1P.Name = "dgt1P"
        Me.dgt1P.ReadOnly = True
        Me.dgt1P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt1P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt1P.Width = 110
        '
        'dgt2P
        '
        Me.dgt2P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt2P.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgt2P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt2P.HeaderText = "Peso (%) no domínio (na nota final) 2.º P"
        Me.dgt2P.Name = "dgt2P"
        Me.dgt2P.ReadOnly = True
        Me.dgt2P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt2P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt2P.Width = 110
        '
        'dgt3P
        '
        Me.dgt3P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT", True)
        Me.dgt3P.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgt3P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt3P.HeaderText = "Peso (%) no domínio (na nota final) 3.º P"
        Me.dgt3P.Name = "dgt3P"
        Me.dgt3P.ReadOnly = True
        Me.dgt3P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt3P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt3P.Width = 110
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
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoTresUm)
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoDoisUm)
        Me.Panel1.Controls.Add(Me.lblRemaningPeriodoUm)
        Me.Panel1.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel1.Location = New System.Drawing.Point(364, 271)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.RightToLeft = Gizmox.WebGUI.Forms.RightToLeft.Yes
        Me.Panel1.Size = New System.Drawing.Size(330, 23)
        Me.Panel1.TabIndex = 4
        '
        'lblRemaningPeriodoTresUm
        '
        Me.lblRemaningPeriodoTresUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoTresUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoTresUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoTresUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoTresUm.Location = New System.Drawing.Point(220, 0)
        Me.lblRemaningPeriodoTresUm.Name = "lblRemaningPeriodoTresUm"
        Me.lblRemaningPeriodoTresUm.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaningPeriodoTresUm.TabIndex = 3
        Me.lblRemaningPeriodoTresUm.Text = "-"
        Me.lblRemaningPeriodoTresUm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRemaningPeriodoDoisUm
        '
        Me.lblRemaningPeriodoDoisUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoDoisUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoDoisUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoDoisUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoDoisUm.Location = New System.Drawing.Point(110, 0)
        Me.lblRemaningPeriodoDoisUm.Name = "lblRemaningPeriodoDoisUm"
        Me.lblRemaningPeriodoDoisUm.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaningPeriodoDoisUm.TabIndex = 3
        Me.lblRemaningPeriodoDoisUm.Text = "-"
        Me.lblRemaningPeriodoDoisUm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRemaningPeriodoUm
        '
        Me.lblRemaningPeriodoUm.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoUm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoUm.Location = New System.Drawing.Point(0, 0)
        Me.lblRemaningPeriodoUm.Name = "lblRemaningPeriodoUm"
        Me.lblRemaningPeriodoUm.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaningPeriodoUm.TabIndex = 3
        Me.lblRemaningPeriodoUm.Text = "-"
        Me.lblRemaningPeriodoUm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRPUM
        '
        Me.lblRPUM.BackColor = System.Drawing.Color.White
        Me.lblRPUM.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRPUM.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRPUM.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRPUM.Location = New System.Drawing.Point(0, 271)
        Me.lblRPUM.Name = "lblRPUM"
        Me.lblRPUM.Size = New System.Drawing.Size(358, 23)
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
        Me.lblRPDOIS.Size = New System.Drawing.Size(358, 23)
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
        Me.lblRemaningPeriodoDoisDois.Location = New System.Drawing.Point(110, 0)
        Me.lblRemaningPeriodoDoisDois.Name = "lblRemaningPeriodoDoisDois"
        Me.lblRemaningPeriodoDoisDois.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaningPeriodoDoisDois.TabIndex = 3
        Me.lblRemaningPeriodoDoisDois.Text = "-"
        Me.lblRemaningPeriodoDoisDois.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Panel2.Controls.Add(Me.lblRemaningPeriodoTresDois)
        Me.Panel2.Controls.Add(Me.lblRemaningPeriodoDoisDois)
        Me.Panel2.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel2.Location = New System.Drawing.Point(364, 295)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.RightToLeft = Gizmox.WebGUI.Forms.RightToLeft.Yes
        Me.Panel2.Size = New System.Drawing.Size(330, 23)
        Me.Panel2.TabIndex = 4
        '
        'lblRemaningPeriodoTresDois
        '
        Me.lblRemaningPeriodoTresDois.BackColor = System.Drawing.Color.White
        Me.lblRemaningPeriodoTresDois.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaningPeriodoTresDois.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaningPeriodoTresDois.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaningPeriodoTresDois.Location = New System.Drawing.Point(220, 0)
        Me.lblRemaningPeriodoTresDois.Name = "lblRemaningPeriodoTresDois"
        Me.lblRemaningPeriodoTresDois.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaningPeriodoTresDois.TabIndex = 3
        Me.lblRemaningPeriodoTresDois.Text = "-"
        Me.lblRemaningPeriodoTresDois.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblRPTRES
        '
        Me.lblRPTRES.BackColor = System.Drawing.Color.White
        Me.lblRPTRES.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRPTRES.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRPTRES.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRPTRES.Location = New System.Drawing.Point(0, 319)
        Me.lblRPTRES.Name = "lblRPTRES"
        Me.lblRPTRES.Size = New System.Drawing.Size(358, 23)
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
        Me.lblRemaningPeriodoTresTres.Location = New System.Drawing.Point(220, 0)
        Me.lblRemaningPeriodoTresTres.Name = "lblRemaningPeriodoTresTres"
        Me.lblRemaningPeriodoTresTres.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaningPeriodoTresTres.TabIndex = 3
        Me.lblRemaningPeriodoTresTres.Text = "-"
        Me.lblRemaningPeriodoTresTres.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Panel3.Controls.Add(Me.lblRemaningPeriodoTresTres)
        Me.Panel3.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel3.Location = New System.Drawing.Point(364, 319)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(330, 23)
        Me.Panel3.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblSumPeriodoTres)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoDois)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoUm)
        Me.Panel4.Controls.Add(Me.lblsPading)
        Me.Panel4.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.Panel4.Location = New System.Drawing.Point(2, 247)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(692, 23)
        Me.Panel4.TabIndex = 5
        '
        'lblsPading
        '
        Me.lblsPading.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblsPading.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblsPading.Location = New System.Drawing.Point(10, 0)
        Me.lblsPading.Name = "lblsPading"
        Me.lblsPading.Size = New System.Drawing.Size(352, 23)
        Me.lblsPading.TabIndex = 3
        Me.lblsPading.Text = " "
        Me.lblsPading.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ConfigurarCriteriosDominio
        '
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblRPTRES)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.lblRPDOIS)
        Me.Controls.Add(Me.lblRPUM)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.DGInstrumentosDeAvaliacao)
        Me.Controls.Add(Me.pnlHeader)
        Me.Size = New System.Drawing.Size(734, 369)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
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
    Friend WithEvents lblRemaningPeriodoTresUm As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaningPeriodoTresTres As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel3 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel4 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents lblsPading As Gizmox.WebGUI.Forms.Label

End Class
