<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditarContratoCursoProfissional
    Inherits InovarMais.Core.Web.FormBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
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
        Me.Panel4 = New Gizmox.WebGUI.Forms.Panel()
        Me.btP022 = New Gizmox.WebGUI.Forms.Button()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.DGEditarContrato = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DGTClausula = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGTTituloClausula = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGTTextoClausula = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.BtApagar = New Gizmox.WebGUI.Forms.Button()
        Me.BtNovo = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.pnlNovoContrato = New Gizmox.WebGUI.Forms.Panel()
        Me.txtContrato = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtTitulo = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtClausula = New Gizmox.WebGUI.Forms.TextBox()
        Me.lbTitulo = New Gizmox.WebGUI.Forms.Label()
        Label2 = New Gizmox.WebGUI.Forms.Label()
        Label3 = New Gizmox.WebGUI.Forms.Label()
        Label4 = New Gizmox.WebGUI.Forms.Label()
        Me.Panel4.SuspendLayout()
        CType(Me.DGEditarContrato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlNovoContrato.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.CustomTemplate = "TemporarioLegendas"
        Label2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(3, 7)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(52, 23)
        Label2.TabIndex = 0
        Label2.Text = "Cláusula"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Label3.CustomTemplate = "TemporarioLegendas"
        Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(200, 7)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(41, 23)
        Label3.TabIndex = 1
        Label3.Text = "Título"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Label4.CustomTemplate = "TemporarioLegendas"
        Label4.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.ForeColor = System.Drawing.Color.Blue
        Label4.Location = New System.Drawing.Point(9, 43)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(46, 23)
        Label4.TabIndex = 2
        Label4.Text = "Texto"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.SystemColors.Control)
        Me.Panel4.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        Me.Panel4.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Me.Panel4.Controls.Add(Me.btP022)
        Me.Panel4.Controls.Add(Me.BtGravar)
        Me.Panel4.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 355)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(635, 30)
        Me.Panel4.TabIndex = 2
        '
        'btP022
        '
        Me.btP022.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btP022.BackColor = System.Drawing.Color.Yellow
        Me.btP022.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btP022.Location = New System.Drawing.Point(2, 1)
        Me.btP022.Name = "btP022"
        Me.btP022.Size = New System.Drawing.Size(44, 25)
        Me.btP022.TabIndex = 0
        Me.btP022.Text = "P022"
        Me.ToolTip1.SetToolTip(Me.btP022, "Imprimir o contrato de todos os alunos da turma (dados pessoais)")
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(593, 1)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(27, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'DGEditarContrato
        '
        Me.DGEditarContrato.AllowDrag = False
        Me.DGEditarContrato.AllowUserToAddRows = False
        Me.DGEditarContrato.AllowUserToDeleteRows = False
        Me.DGEditarContrato.AllowUserToResizeColumns = False
        Me.DGEditarContrato.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEditarContrato.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGEditarContrato.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGEditarContrato.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGEditarContrato.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGEditarContrato.ColumnHeadersHeight = 26
        Me.DGEditarContrato.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DGTClausula, Me.DGTTituloClausula, Me.DGTTextoClausula})
        Me.DGEditarContrato.CustomTemplate = "TemporarioNovoStyle"
        Me.DGEditarContrato.Location = New System.Drawing.Point(14, 46)
        Me.DGEditarContrato.Name = "DGEditarContrato"
        Me.DGEditarContrato.ReadOnly = True
        Me.DGEditarContrato.RowHeadersVisible = False
        Me.DGEditarContrato.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEditarContrato.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGEditarContrato.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEditarContrato.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGEditarContrato.Size = New System.Drawing.Size(606, 184)
        Me.DGEditarContrato.TabIndex = 3
        '
        'DGTClausula
        '
        Me.DGTClausula.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.DGTClausula.DefaultCellStyle = DataGridViewCellStyle4
        Me.DGTClausula.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DGTClausula.HeaderText = "Cláusula"
        Me.DGTClausula.Name = "DGTClausula"
        Me.DGTClausula.ReadOnly = True
        Me.DGTClausula.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGTClausula.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGTClausula.Width = 125
        '
        'DGTTituloClausula
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.DGTTituloClausula.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGTTituloClausula.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DGTTituloClausula.HeaderText = "Título da cláusula"
        Me.DGTTituloClausula.Name = "DGTTituloClausula"
        Me.DGTTituloClausula.ReadOnly = True
        Me.DGTTituloClausula.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGTTituloClausula.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGTTituloClausula.Width = 200
        '
        'DGTTextoClausula
        '
        Me.DGTTextoClausula.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 20, 0)
        Me.DGTTextoClausula.DefaultCellStyle = DataGridViewCellStyle6
        Me.DGTTextoClausula.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DGTTextoClausula.HeaderText = "Texto"
        Me.DGTTextoClausula.Name = "DGTTextoClausula"
        Me.DGTTextoClausula.ReadOnly = True
        Me.DGTTextoClausula.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DGTTextoClausula.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DGTTextoClausula.Width = 280
        '
        'BtApagar
        '
        Me.BtApagar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top
        Me.BtApagar.BackColor = System.Drawing.Color.White
        Me.BtApagar.CustomTemplate = "BtApagar_Style"
        Me.BtApagar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtApagar.ForeColor = System.Drawing.Color.Blue
        Me.BtApagar.Location = New System.Drawing.Point(599, 50)
        Me.BtApagar.Name = "BtApagar"
        Me.BtApagar.Size = New System.Drawing.Size(20, 20)
        Me.BtApagar.TabIndex = 4
        Me.BtApagar.Text = "X"
        Me.ToolTip1.SetToolTip(Me.BtApagar, "Apagar cláusula")
        '
        'BtNovo
        '
        Me.BtNovo.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top
        Me.BtNovo.BackColor = System.Drawing.Color.White
        Me.BtNovo.CustomTemplate = "BtAdicionar_Style"
        Me.BtNovo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtNovo.ForeColor = System.Drawing.Color.Blue
        Me.BtNovo.Location = New System.Drawing.Point(577, 50)
        Me.BtNovo.Name = "BtNovo"
        Me.BtNovo.Size = New System.Drawing.Size(20, 20)
        Me.BtNovo.TabIndex = 5
        Me.BtNovo.Text = "+"
        Me.ToolTip1.SetToolTip(Me.BtNovo, "Nova cláusula")
        '
        'pnlNovoContrato
        '
        Me.pnlNovoContrato.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.DarkGray)
        Me.pnlNovoContrato.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        Me.pnlNovoContrato.Controls.Add(Me.txtContrato)
        Me.pnlNovoContrato.Controls.Add(Me.txtTitulo)
        Me.pnlNovoContrato.Controls.Add(Me.txtClausula)
        Me.pnlNovoContrato.Controls.Add(Label4)
        Me.pnlNovoContrato.Controls.Add(Label3)
        Me.pnlNovoContrato.Controls.Add(Label2)
        Me.pnlNovoContrato.Location = New System.Drawing.Point(4, 241)
        Me.pnlNovoContrato.Name = "pnlNovoContrato"
        Me.pnlNovoContrato.Size = New System.Drawing.Size(622, 99)
        Me.pnlNovoContrato.TabIndex = 6
        Me.pnlNovoContrato.Visible = False
        '
        'txtContrato
        '
        Me.txtContrato.AllowDrag = False
        Me.txtContrato.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtContrato.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtContrato.ForeColor = System.Drawing.Color.DimGray
        Me.txtContrato.Location = New System.Drawing.Point(58, 46)
        Me.txtContrato.Multiline = True
        Me.txtContrato.Name = "txtContrato"
        Me.txtContrato.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.txtContrato.Size = New System.Drawing.Size(558, 42)
        Me.txtContrato.TabIndex = 5
        '
        'txtTitulo
        '
        Me.txtTitulo.AllowDrag = False
        Me.txtTitulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtTitulo.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtTitulo.ForeColor = System.Drawing.Color.DimGray
        Me.txtTitulo.Location = New System.Drawing.Point(244, 9)
        Me.txtTitulo.Name = "txtTitulo"
        Me.txtTitulo.Size = New System.Drawing.Size(372, 20)
        Me.txtTitulo.TabIndex = 4
        '
        'txtClausula
        '
        Me.txtClausula.AllowDrag = False
        Me.txtClausula.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtClausula.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtClausula.ForeColor = System.Drawing.Color.DimGray
        Me.txtClausula.Location = New System.Drawing.Point(58, 9)
        Me.txtClausula.Name = "txtClausula"
        Me.txtClausula.Size = New System.Drawing.Size(125, 20)
        Me.txtClausula.TabIndex = 3
        '
        'lbTitulo
        '
        Me.lbTitulo.CustomTemplate = "LegendasFonteECor LegendasCorPreto  LegendasLetrasMaiores"
        Me.lbTitulo.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.lbTitulo.Location = New System.Drawing.Point(17, 5)
        Me.lbTitulo.Name = "lbTitulo"
        Me.lbTitulo.Size = New System.Drawing.Size(603, 36)
        Me.lbTitulo.TabIndex = 7
        Me.lbTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JEditarContratoCursoProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.lbTitulo)
        Me.Controls.Add(Me.pnlNovoContrato)
        Me.Controls.Add(Me.BtNovo)
        Me.Controls.Add(Me.BtApagar)
        Me.Controls.Add(Me.DGEditarContrato)
        Me.Controls.Add(Me.Panel4)
        Me.CustomTemplate = "PopUpMove"
        Me.ForeColor = System.Drawing.Color.Gray
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(635, 381)
        Me.Text = "REGISTO DO CONTRATO"
        Me.Panel4.ResumeLayout(False)
        CType(Me.DGEditarContrato, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlNovoContrato.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Panel4 As Gizmox.WebGUI.Forms.Panel
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGEditarContrato As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DGTClausula As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents DGTTituloClausula As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents DGTTextoClausula As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents BtApagar As Gizmox.WebGUI.Forms.Button
    Private WithEvents BtNovo As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents pnlNovoContrato As Gizmox.WebGUI.Forms.Panel
    Private WithEvents txtContrato As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtTitulo As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtClausula As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents btP022 As Gizmox.WebGUI.Forms.Button
    Private WithEvents lbTitulo As Gizmox.WebGUI.Forms.Label
End Class
