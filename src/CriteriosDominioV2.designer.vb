<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CriteriosDominioV2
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
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.lblDominio = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoDois = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoUm = New Gizmox.WebGUI.Forms.Label()
        Me.lblSumPeriodoTres = New Gizmox.WebGUI.Forms.Label()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtIntervaloDeDatas = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt4P = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.Panel4 = New Gizmox.WebGUI.Forms.Panel()
        Me.lblSumPeriodoQuatro = New Gizmox.WebGUI.Forms.Label()
        Me.Panel5 = New Gizmox.WebGUI.Forms.Panel()
        Me.lblTitulo = New Gizmox.WebGUI.Forms.Label()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlHeader.SuspendLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlHeader
        '
        Me.pnlHeader.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlHeader.Controls.Add(Me.lblDominio)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(741, 29)
        Me.pnlHeader.TabIndex = 0
        '
        'lblDominio
        '
        Me.lblDominio.AutoSize = True
        Me.lblDominio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDominio.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblDominio.Location = New System.Drawing.Point(12, 7)
        Me.lblDominio.Name = "lblDominio"
        Me.lblDominio.Size = New System.Drawing.Size(38, 13)
        Me.lblDominio.TabIndex = 0
        Me.lblDominio.Text = "Dominio"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtSoTexto"
        Me.btnAdd.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.Location = New System.Drawing.Point(0, 0)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(149, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "Adicionar subdomínio"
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
        Me.lblSumPeriodoDois.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblSumPeriodoDois.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblSumPeriodoDois.Location = New System.Drawing.Point(571, 0)
        Me.lblSumPeriodoDois.Name = "lblSumPeriodoDois"
        Me.lblSumPeriodoDois.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoDois.Size = New System.Drawing.Size(50, 23)
        Me.lblSumPeriodoDois.TabIndex = 3
        Me.lblSumPeriodoDois.Text = "-"
        Me.lblSumPeriodoDois.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPeriodoUm
        '
        Me.lblSumPeriodoUm.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoUm.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoUm.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoUm.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblSumPeriodoUm.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblSumPeriodoUm.Location = New System.Drawing.Point(521, 0)
        Me.lblSumPeriodoUm.Name = "lblSumPeriodoUm"
        Me.lblSumPeriodoUm.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoUm.Size = New System.Drawing.Size(50, 23)
        Me.lblSumPeriodoUm.TabIndex = 3
        Me.lblSumPeriodoUm.Text = "-"
        Me.lblSumPeriodoUm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSumPeriodoTres
        '
        Me.lblSumPeriodoTres.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoTres.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoTres.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoTres.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblSumPeriodoTres.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblSumPeriodoTres.Location = New System.Drawing.Point(621, 0)
        Me.lblSumPeriodoTres.Name = "lblSumPeriodoTres"
        Me.lblSumPeriodoTres.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoTres.Size = New System.Drawing.Size(50, 23)
        Me.lblSumPeriodoTres.TabIndex = 3
        Me.lblSumPeriodoTres.Text = "-"
        Me.lblSumPeriodoTres.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.DG.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(0, 0, 0, 110))
        Me.DG.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DG.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DG.ColumnHeadersHeight = 25
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, Me.dgtIntervaloDeDatas, Me.dgt1P, Me.dgt2P, Me.dgt3P, Me.dgt4P, Me.dgcApagar})
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        Me.DG.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DG.Location = New System.Drawing.Point(5, 59)
        Me.DG.Name = "DG"
        Me.DG.ReadOnly = True
        Me.DG.RowHeadersVisible = False
        Me.DG.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.Size = New System.Drawing.Size(741, 178)
        Me.DG.TabIndex = 0
        Me.DG.UseInternalPaging = False
        '
        'dgtNum
        '
        Me.dgtNum.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 0, 0)
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = "Subdomínio/Competência"
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtIntervaloDeDatas
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtIntervaloDeDatas.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtIntervaloDeDatas.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtIntervaloDeDatas.HeaderText = "Intervalo de datas"
        Me.dgtIntervaloDeDatas.Name = "dgtIntervaloDeDatas"
        Me.dgtIntervaloDeDatas.ReadOnly = True
        Me.dgtIntervaloDeDatas.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtIntervaloDeDatas.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtIntervaloDeDatas.ToolTipText = "Intervalo de datas a considerar"
        Me.dgtIntervaloDeDatas.Width = 140
        '
        'dgt1P
        '
        Me.dgt1P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt1P.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgt1P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt1P.HeaderText = "1.º P"
        Me.dgt1P.Name = "dgt1P"
        Me.dgt1P.ReadOnly = True
        Me.dgt1P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt1P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt1P.Width = 50
        '
        'dgt2P
        '
        Me.dgt2P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle7.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt2P.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgt2P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt2P.HeaderText = "2.º P"
        Me.dgt2P.Name = "dgt2P"
        Me.dgt2P.ReadOnly = True
        Me.dgt2P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt2P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt2P.Width = 50
        '
        'dgt3P
        '
        Me.dgt3P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt3P.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgt3P.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt3P.HeaderText = "3.º P"
        Me.dgt3P.Name = "dgt3P"
        Me.dgt3P.ReadOnly = True
        Me.dgt3P.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt3P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt3P.Width = 50
        '
        'dgt4P
        '
        Me.dgt4P.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle9.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.dgt4P.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgt4P.HeaderText = "4.º P"
        Me.dgt4P.Name = "dgt4P"
        Me.dgt4P.ReadOnly = True
        Me.dgt4P.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgt4P.Width = 50
        '
        'dgcApagar
        '
        Me.dgcApagar.HeaderText = " "
        Me.dgcApagar.Name = "dgcApagar"
        Me.dgcApagar.ReadOnly = True
        Me.dgcApagar.Width = 20
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lblSumPeriodoUm)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoDois)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoTres)
        Me.Panel4.Controls.Add(Me.lblSumPeriodoQuatro)
        Me.Panel4.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.Panel4.DockPadding.Right = 20
        Me.Panel4.Location = New System.Drawing.Point(5, 239)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 20, 0)
        Me.Panel4.Size = New System.Drawing.Size(741, 23)
        Me.Panel4.TabIndex = 5
        '
        'lblSumPeriodoQuatro
        '
        Me.lblSumPeriodoQuatro.BackColor = System.Drawing.Color.White
        Me.lblSumPeriodoQuatro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSumPeriodoQuatro.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSumPeriodoQuatro.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblSumPeriodoQuatro.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Me.lblSumPeriodoQuatro.Location = New System.Drawing.Point(671, 0)
        Me.lblSumPeriodoQuatro.Name = "lblSumPeriodoQuatro"
        Me.lblSumPeriodoQuatro.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 3, 0)
        Me.lblSumPeriodoQuatro.Size = New System.Drawing.Size(50, 23)
        Me.lblSumPeriodoQuatro.TabIndex = 3
        Me.lblSumPeriodoQuatro.Text = "-"
        Me.lblSumPeriodoQuatro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.lblTitulo)
        Me.Panel5.Controls.Add(Me.btnAdd)
        Me.Panel5.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(5, 34)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(741, 25)
        Me.Panel5.TabIndex = 6
        '
        'lblTitulo
        '
        Me.lblTitulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblTitulo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTitulo.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.lblTitulo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.Location = New System.Drawing.Point(362, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(379, 25)
        Me.lblTitulo.TabIndex = 1
        Me.lblTitulo.Text = "Peso (%) na nota final"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.DG)
        Me.Panel1.Controls.Add(Me.Panel5)
        Me.Panel1.Controls.Add(Me.pnlHeader)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Panel1.DockPadding.All = 5
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.Panel1.Size = New System.Drawing.Size(751, 267)
        Me.Panel1.TabIndex = 7
        '
        'CriteriosDominioV2
        '
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(751, 267)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents lblDominio As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblSumPeriodoDois As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblSumPeriodoUm As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblSumPeriodoTres As Gizmox.WebGUI.Forms.Label
    Private WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtIntervaloDeDatas As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt1P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt2P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgt3P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents Panel4 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents dgt4P As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblSumPeriodoQuatro As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Panel5 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents lblTitulo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
End Class
