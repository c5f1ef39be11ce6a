<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditarContratoCurso
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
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
        Dim Label2 As Gizmox.WebGUI.Forms.Label
        Dim Label3 As Gizmox.WebGUI.Forms.Label
        Dim Label4 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.DGContrato = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtClausula = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTituloClausula = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTextoClausula = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.pnlNovoContrato = New Gizmox.WebGUI.Forms.Panel()
        Me.txtContrato = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtTitulo = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtClausula = New Gizmox.WebGUI.Forms.TextBox()
        Label2 = New Gizmox.WebGUI.Forms.Label()
        Label3 = New Gizmox.WebGUI.Forms.Label()
        Label4 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGContrato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNovoContrato.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.CustomTemplate = "TemporarioLegendasLeft"
        Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(0, 7)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(56, 23)
        Label2.TabIndex = 0
        Label2.Text = "Cláusula"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.CustomTemplate = "TemporarioLegendasLeft"
        Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(206, 7)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(46, 23)
        Label3.TabIndex = 1
        Label3.Text = "Título"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Label4.CustomTemplate = "TemporarioLegendasLeft"
        Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.ForeColor = System.Drawing.Color.Blue
        Label4.Location = New System.Drawing.Point(0, 43)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(59, 23)
        Label4.TabIndex = 2
        Label4.Text = "Texto"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnSave
        '
        Me.btnSave.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.None
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(592, 387)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(25, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Gravar")
        '
        'DGContrato
        '
        Me.DGContrato.AllowDrag = False
        Me.DGContrato.AllowUserToAddRows = False
        Me.DGContrato.AllowUserToDeleteRows = False
        Me.DGContrato.AllowUserToResizeColumns = False
        Me.DGContrato.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGContrato.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGContrato.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGContrato.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGContrato.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGContrato.ColumnHeadersHeight = 26
        Me.DGContrato.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtClausula, Me.dgtTituloClausula, Me.dgtTextoClausula})
        Me.DGContrato.CustomTemplate = "TemporarioNovoStyle"
        Me.DGContrato.Location = New System.Drawing.Point(9, 9)
        Me.DGContrato.Name = "DGContrato"
        Me.DGContrato.ReadOnly = True
        Me.DGContrato.RowHeadersVisible = False
        Me.DGContrato.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGContrato.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGContrato.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGContrato.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGContrato.Size = New System.Drawing.Size(606, 214)
        Me.DGContrato.TabIndex = 3
        '
        'dgtClausula
        '
        Me.dgtClausula.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtClausula.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtClausula.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtClausula.HeaderText = "Cláusula"
        Me.dgtClausula.Name = "dgtClausula"
        Me.dgtClausula.ReadOnly = True
        Me.dgtClausula.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtClausula.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtClausula.Width = 125
        '
        'dgtTituloClausula
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtTituloClausula.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtTituloClausula.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTituloClausula.HeaderText = "Título da Cláusula"
        Me.dgtTituloClausula.Name = "dgtTituloClausula"
        Me.dgtTituloClausula.ReadOnly = True
        Me.dgtTituloClausula.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTituloClausula.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTituloClausula.Width = 200
        '
        'dgtTextoClausula
        '
        Me.dgtTextoClausula.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 20, 0)
        Me.dgtTextoClausula.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtTextoClausula.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtTextoClausula.HeaderText = "Texto"
        Me.dgtTextoClausula.Name = "dgtTextoClausula"
        Me.dgtTextoClausula.ReadOnly = True
        Me.dgtTextoClausula.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtTextoClausula.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtTextoClausula.Width = 280
        '
        'btnDel
        '
        Me.btnDel.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(591, 10)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(23, 25)
        Me.btnDel.TabIndex = 4
        Me.btnDel.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnDel, "Apagar Cláusula")
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(569, 10)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 5
        Me.btnAdd.Text = "+"
        Me.btnAdd.TextImageRelation = Gizmox.WebGUI.Forms.TextImageRelation.ImageAboveText
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Nova Cláusula")
        '
        'pnlNovoContrato
        '
        Me.pnlNovoContrato.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.pnlNovoContrato.BorderStyle = CType(3, Gizmox.WebGUI.Forms.BorderStyle)
        Me.pnlNovoContrato.Controls.Add(Me.txtContrato)
        Me.pnlNovoContrato.Controls.Add(Me.txtTitulo)
        Me.pnlNovoContrato.Controls.Add(Me.txtClausula)
        Me.pnlNovoContrato.Controls.Add(Label4)
        Me.pnlNovoContrato.Controls.Add(Label3)
        Me.pnlNovoContrato.Controls.Add(Label2)
        Me.pnlNovoContrato.Location = New System.Drawing.Point(9, 235)
        Me.pnlNovoContrato.Name = "pnlNovoContrato"
        Me.pnlNovoContrato.Size = New System.Drawing.Size(610, 143)
        Me.pnlNovoContrato.TabIndex = 6
        Me.pnlNovoContrato.Visible = False
        '
        'txtContrato
        '
        Me.txtContrato.AllowDrag = False
        Me.txtContrato.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtContrato.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.txtContrato.ForeColor = System.Drawing.Color.DimGray
        Me.txtContrato.Location = New System.Drawing.Point(62, 46)
        Me.txtContrato.Multiline = True
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.txtContrato.Size = New System.Drawing.Size(544, 85)
        Me.txtContrato.TabIndex = 5
        '
        'txtTitulo
        '
        Me.txtTitulo.AllowDrag = False
        Me.txtTitulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtTitulo.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.txtTitulo.ForeColor = System.Drawing.Color.DimGray
        Me.txtTitulo.Location = New System.Drawing.Point(248, 9)
        Me.txtTitulo.Name = "txtTitulo"
        Me.txtTitulo.Size = New System.Drawing.Size(358, 20)
        Me.txtTitulo.TabIndex = 4
        '
        'txtClausula
        '
        Me.txtClausula.AllowDrag = False
        Me.txtClausula.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtClausula.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.txtClausula.ForeColor = System.Drawing.Color.DimGray
        Me.txtClausula.Location = New System.Drawing.Point(62, 9)
        Me.txtClausula.Name = "txtClausula"
        Me.txtClausula.Size = New System.Drawing.Size(125, 20)
        Me.txtClausula.TabIndex = 3
        '
        'JEditarContratoCurso
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = CType(1, Gizmox.WebGUI.Forms.BorderStyle)
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.pnlNovoContrato)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.DGContrato)
        Me.CustomTemplate = "PopUpMove"
        Me.ForeColor = System.Drawing.Color.Gray
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(626, 421)
        Me.Text = "REGISTO DO CONTRATO"
        CType(Me.DGContrato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNovoContrato.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGContrato As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtClausula As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTituloClausula As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTextoClausula As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents pnlNovoContrato As Gizmox.WebGUI.Forms.Panel
    Private WithEvents txtContrato As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtTitulo As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtClausula As Gizmox.WebGUI.Forms.TextBox
End Class
