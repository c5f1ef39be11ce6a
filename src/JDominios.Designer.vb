Imports Gizmox.WebGUI.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JDominios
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
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCodigo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtAbreviatura = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDescricao = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.btNovoDominio = New Gizmox.WebGUI.Forms.Button()
        Me.btApagarDominio = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 18
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(509, 191)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.AllowUserToResizeColumns = False
        Me.dg.AllowUserToResizeRows = False
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle16
        Me.dg.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.dg.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.dg.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.dg.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle20.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle20.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle20
        Me.dg.ColumnHeadersHeight = 26
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCodigo, Me.dgtAbreviatura, Me.dgtDescricao, Me.dgtOrdem, DataGridViewTextBoxColumn1})
        Me.dg.CustomTemplate = "TemporarioNovoStyle"
        Me.dg.Location = New System.Drawing.Point(10, 10)
        Me.dg.Name = "dg"
        Me.dg.RowHeadersVisible = False
        Me.dg.RowHeadersWidth = 50
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle17
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.dg.Size = New System.Drawing.Size(520, 174)
        Me.dg.TabIndex = 1
        Me.dg.UseInternalPaging = False
        '
        'dgtCodigo
        '
        DataGridViewCellStyle22.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtCodigo.DefaultCellStyle = DataGridViewCellStyle22
        Me.dgtCodigo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtCodigo.HeaderText = "Código"
        Me.dgtCodigo.Name = "dgtCodigo"
        Me.dgtCodigo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        '
        'dgtAbreviatura
        '
        DataGridViewCellStyle18.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtAbreviatura.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgtAbreviatura.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtAbreviatura.HeaderText = "Abreviatura"
        Me.dgtAbreviatura.Name = "dgtAbreviatura"
        Me.dgtAbreviatura.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        '
        'dgtDescricao
        '
        DataGridViewCellStyle21.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle21.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 20, 0)
        Me.dgtDescricao.DefaultCellStyle = DataGridViewCellStyle21
        Me.dgtDescricao.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDescricao.HeaderText = "Descrição"
        Me.dgtDescricao.Name = "dgtDescricao"
        Me.dgtDescricao.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDescricao.Width = 245
        '
        'dgtOrdem
        '
        DataGridViewCellStyle25.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle25
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 50
        '
        'btNovoDominio
        '
        Me.btNovoDominio.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btNovoDominio.BackColor = System.Drawing.Color.White
        Me.btNovoDominio.CustomTemplate = "BtAdicionar_Style"
        Me.btNovoDominio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNovoDominio.ForeColor = System.Drawing.Color.Blue
        Me.btNovoDominio.Location = New System.Drawing.Point(409, 12)
        Me.btNovoDominio.Name = "btNovoDominio"
        Me.btNovoDominio.Size = New System.Drawing.Size(23, 25)
        Me.btNovoDominio.TabIndex = 2
        Me.btNovoDominio.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btNovoDominio, "Novo Domínio")
        '
        'btApagarDominio
        '
        Me.btApagarDominio.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btApagarDominio.BackColor = System.Drawing.Color.White
        Me.btApagarDominio.CustomTemplate = "BtApagar_Style"
        Me.btApagarDominio.Enabled = False
        Me.btApagarDominio.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btApagarDominio.ForeColor = System.Drawing.Color.Blue
        Me.btApagarDominio.Location = New System.Drawing.Point(431, 12)
        Me.btApagarDominio.Name = "btApagarDominio"
        Me.btApagarDominio.Size = New System.Drawing.Size(23, 25)
        Me.btApagarDominio.TabIndex = 3
        Me.btApagarDominio.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btApagarDominio, "Apagar Domínio")
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(19, 192)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(283, 23)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "A alteração de designações terá efeitos retroativos."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'JDominios
        '
        Me.BackColor = System.Drawing.Color.Empty
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Empty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.btApagarDominio)
        Me.Controls.Add(Me.btNovoDominio)
        Me.Controls.Add(Me.dg)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.Sizable
        Me.Size = New System.Drawing.Size(542, 225)
        Me.Text = "REGISTAR DOMÍNIOS"
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents BtGravar As Button
    Private WithEvents dg As DataGridView
    Private WithEvents dgtDescricao As DataGridViewTextBoxColumn
    Private WithEvents btNovoDominio As Button
    Private WithEvents btApagarDominio As Button
    Private WithEvents dgtCodigo As DataGridViewTextBoxColumn
    Private WithEvents dgtAbreviatura As DataGridViewTextBoxColumn
    Private WithEvents ToolTip1 As ToolTip
    Private WithEvents dgtOrdem As DataGridViewTextBoxColumn
    Friend WithEvents Label1 As Label
End Class
