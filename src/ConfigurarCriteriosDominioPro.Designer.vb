<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurarCriteriosDominioPro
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
        Dim DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.txtPesoDminio = New Gizmox.WebGUI.Forms.TextBox()
        Me.lblDominio = New Gizmox.WebGUI.Forms.Label()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.lblSum = New Gizmox.WebGUI.Forms.Label()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.DGInstrumentosDeAvaliacao = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtPeso = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.lblR = New Gizmox.WebGUI.Forms.Label()
        Me.lblRemaning = New Gizmox.WebGUI.Forms.Label()
        Me.Panel3 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.Panel4 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn2.HeaderText = " "
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 18
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.txtPesoDminio)
        Me.pnlHeader.Controls.Add(Me.lblDominio)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(583, 39)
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
        'lblSum
        '
        Me.lblSum.BackColor = System.Drawing.Color.White
        Me.lblSum.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblSum.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblSum.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblSum.Location = New System.Drawing.Point(431, 0)
        Me.lblSum.Name = "lblSum"
        Me.lblSum.Size = New System.Drawing.Size(110, 23)
        Me.lblSum.TabIndex = 3
        Me.lblSum.Text = "-"
        Me.lblSum.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(42, 53)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "+"
        '
        'DGInstrumentosDeAvaliacao
        '
        Me.DGInstrumentosDeAvaliacao.AllowDrag = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToAddRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToDeleteRows = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeColumns = False
        Me.DGInstrumentosDeAvaliacao.AllowUserToResizeRows = False
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle6
        Me.DGInstrumentosDeAvaliacao.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGInstrumentosDeAvaliacao.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGInstrumentosDeAvaliacao.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50
        Me.DGInstrumentosDeAvaliacao.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, Me.dgtPeso, Me.dgcApagar, DataGridViewTextBoxColumn2})
        Me.DGInstrumentosDeAvaliacao.CustomTemplate = "TemporarioNovoStyle"
        Me.DGInstrumentosDeAvaliacao.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DGInstrumentosDeAvaliacao.Location = New System.Drawing.Point(0, 39)
        Me.DGInstrumentosDeAvaliacao.Name = "DGInstrumentosDeAvaliacao"
        Me.DGInstrumentosDeAvaliacao.ReadOnly = True
        Me.DGInstrumentosDeAvaliacao.RowHeadersVisible = False
        Me.DGInstrumentosDeAvaliacao.RowHeadersWidth = 50
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGInstrumentosDeAvaliacao.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGInstrumentosDeAvaliacao.Size = New System.Drawing.Size(583, 205)
        Me.DGInstrumentosDeAvaliacao.TabIndex = 0
        Me.DGInstrumentosDeAvaliacao.UseInternalPaging = False
        '
        'dgtNum
        '
        Me.dgtNum.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = "Instrumento de avaliação"
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtPeso
        '
        Me.dgtPeso.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtPeso.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtPeso.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtPeso.HeaderText = "Peso (%) no domínio (na nota final)"
        Me.dgtPeso.Name = "dgtPeso"
        Me.dgtPeso.ReadOnly = True
        Me.dgtPeso.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtPeso.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtPeso.Width = 110
        '
        'dgcApagar
        '
        Me.dgcApagar.HeaderText = " "
        Me.dgcApagar.Name = "dgcApagar"
        Me.dgcApagar.ReadOnly = True
        Me.dgcApagar.Width = 20
        '
        'lblR
        '
        Me.lblR.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblR.BackColor = System.Drawing.Color.White
        Me.lblR.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblR.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblR.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblR.Location = New System.Drawing.Point(0, 275)
        Me.lblR.Name = "lblR"
        Me.lblR.Size = New System.Drawing.Size(207, 23)
        Me.lblR.TabIndex = 3
        Me.lblR.Text = "Restantes"
        Me.lblR.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblRemaning
        '
        Me.lblRemaning.BackColor = System.Drawing.Color.White
        Me.lblRemaning.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.lblRemaning.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblRemaning.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblRemaning.Location = New System.Drawing.Point(69, 0)
        Me.lblRemaning.Name = "lblRemaning"
        Me.lblRemaning.Size = New System.Drawing.Size(110, 23)
        Me.lblRemaning.TabIndex = 3
        Me.lblRemaning.Text = "-"
        Me.lblRemaning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Panel3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Panel3.Controls.Add(Me.lblRemaning)
        Me.Panel3.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.BottomUp
        Me.Panel3.Location = New System.Drawing.Point(364, 275)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(179, 23)
        Me.Panel3.TabIndex = 4
        '
        'Panel4
        '
        Me.Panel4.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Panel4.Controls.Add(Me.lblSum)
        Me.Panel4.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.BottomUp
        Me.Panel4.Location = New System.Drawing.Point(2, 247)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(541, 23)
        Me.Panel4.TabIndex = 5
        '
        'ConfigurarCriteriosDominioPro
        '
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.lblR)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.DGInstrumentosDeAvaliacao)
        Me.Controls.Add(Me.pnlHeader)
        Me.Size = New System.Drawing.Size(600, 308)
        Me.pnlHeader.ResumeLayout(False)
        CType(Me.DGInstrumentosDeAvaliacao, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents txtPesoDminio As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents lblDominio As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblSum As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGInstrumentosDeAvaliacao As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtPeso As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents dgcApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents lblR As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblRemaning As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Panel3 As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents Panel4 As Gizmox.WebGUI.Forms.FlowLayoutPanel
End Class
