<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametrosSecundario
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
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btConfigurarDominios = New Gizmox.WebGUI.Forms.Button()
        Me.btCopiarParametros = New Gizmox.WebGUI.Forms.Button()
        Me.btGravarParametro = New Gizmox.WebGUI.Forms.Button()
        Me.btApagarParametro = New Gizmox.WebGUI.Forms.Button()
        Me.btNovoParametro = New Gizmox.WebGUI.Forms.Button()
        Me.DGParametrosPorDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtParametro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtcmbDominio = New Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt10 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgt11 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgt12 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.Panel2 = New Gizmox.WebGUI.Forms.Panel()
        CType(Me.DGParametrosPorDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btConfigurarDominios
        '
        Me.btConfigurarDominios.BackColor = System.Drawing.Color.White
        Me.btConfigurarDominios.CustomTemplate = "BtSoTexto"
        Me.btConfigurarDominios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigurarDominios.ForeColor = System.Drawing.Color.Blue
        Me.btConfigurarDominios.Location = New System.Drawing.Point(290, 0)
        Me.btConfigurarDominios.Name = "btConfigurarDominios"
        Me.btConfigurarDominios.Size = New System.Drawing.Size(137, 25)
        Me.btConfigurarDominios.TabIndex = 1
        Me.btConfigurarDominios.Text = "Configurar domínios"
        Me.ToolTip1.SetToolTip(Me.btConfigurarDominios, "Configurar domínios")
        '
        'btCopiarParametros
        '
        Me.btCopiarParametros.BackColor = System.Drawing.Color.White
        Me.btCopiarParametros.CustomTemplate = "BtSoTexto"
        Me.btCopiarParametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.btCopiarParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopiarParametros.ForeColor = System.Drawing.Color.Blue
        Me.btCopiarParametros.Location = New System.Drawing.Point(0, 0)
        Me.btCopiarParametros.Name = "btCopiarParametros"
        Me.btCopiarParametros.Size = New System.Drawing.Size(153, 25)
        Me.btCopiarParametros.TabIndex = 3
        Me.btCopiarParametros.Text = "Recuperar parâmetros"
        Me.ToolTip1.SetToolTip(Me.btCopiarParametros, "Utilizar parâmetros do ano passado")
        '
        'btGravarParametro
        '
        Me.btGravarParametro.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btGravarParametro.BackColor = System.Drawing.Color.White
        Me.btGravarParametro.CustomTemplate = "BtGravarGrandeInativo"
        Me.btGravarParametro.Enabled = False
        Me.btGravarParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravarParametro.ForeColor = System.Drawing.Color.Blue
        Me.btGravarParametro.Location = New System.Drawing.Point(498, 3)
        Me.btGravarParametro.Name = "btGravarParametro"
        Me.btGravarParametro.Size = New System.Drawing.Size(72, 29)
        Me.btGravarParametro.TabIndex = 3
        Me.btGravarParametro.Text = "G"
        '
        'btApagarParametro
        '
        Me.btApagarParametro.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btApagarParametro.BackColor = System.Drawing.Color.White
        Me.btApagarParametro.CustomTemplate = "BtApagar_Style"
        Me.btApagarParametro.Enabled = False
        Me.btApagarParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btApagarParametro.ForeColor = System.Drawing.Color.Blue
        Me.btApagarParametro.Location = New System.Drawing.Point(267, 0)
        Me.btApagarParametro.Name = "btApagarParametro"
        Me.btApagarParametro.Size = New System.Drawing.Size(23, 25)
        Me.btApagarParametro.TabIndex = 3
        Me.btApagarParametro.Text = "X"
        '
        'btNovoParametro
        '
        Me.btNovoParametro.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btNovoParametro.BackColor = System.Drawing.Color.White
        Me.btNovoParametro.CustomTemplate = "BtAdicionar_Style"
        Me.btNovoParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNovoParametro.ForeColor = System.Drawing.Color.Blue
        Me.btNovoParametro.Location = New System.Drawing.Point(245, 0)
        Me.btNovoParametro.Name = "btNovoParametro"
        Me.btNovoParametro.Size = New System.Drawing.Size(23, 25)
        Me.btNovoParametro.TabIndex = 2
        Me.btNovoParametro.Text = "+"
        '
        'DGParametrosPorDisciplina
        '
        Me.DGParametrosPorDisciplina.AllowDrag = False
        Me.DGParametrosPorDisciplina.AllowUserToAddRows = False
        Me.DGParametrosPorDisciplina.AllowUserToDeleteRows = False
        Me.DGParametrosPorDisciplina.AllowUserToResizeColumns = False
        Me.DGParametrosPorDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametrosPorDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGParametrosPorDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGParametrosPorDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DGParametrosPorDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGParametrosPorDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGParametrosPorDisciplina.ColumnHeadersHeight = 26
        Me.DGParametrosPorDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtParametro, Me.dgtcmbDominio, Me.dgtOrdem, Me.dgt10, Me.dgt11, Me.dgt12})
        Me.DGParametrosPorDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGParametrosPorDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGParametrosPorDisciplina.Location = New System.Drawing.Point(0, 25)
        Me.DGParametrosPorDisciplina.MultiSelect = False
        Me.DGParametrosPorDisciplina.Name = "DGParametrosPorDisciplina"
        Me.DGParametrosPorDisciplina.RowHeadersVisible = False
        Me.DGParametrosPorDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametrosPorDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGParametrosPorDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametrosPorDisciplina.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGParametrosPorDisciplina.Size = New System.Drawing.Size(570, 208)
        Me.DGParametrosPorDisciplina.TabIndex = 0
        Me.DGParametrosPorDisciplina.UseInternalPaging = False
        '
        'dgtParametro
        '
        Me.dgtParametro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtParametro.DataPropertyName = "Parametro"
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
        Me.dgtParametro.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtParametro.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtParametro.HeaderText = "Parâmetro"
        Me.dgtParametro.Name = "dgtParametro"
        Me.dgtParametro.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtParametro.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.Automatic
        '
        'dgtcmbDominio
        '
        Me.dgtcmbDominio.AutoComplete = False
        Me.dgtcmbDominio.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtcmbDominio.DataPropertyName = "FK_AreaParametroCurriculoDisciplina"
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtcmbDominio.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtcmbDominio.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtcmbDominio.DisplayStyle = Gizmox.WebGUI.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.dgtcmbDominio.HeaderText = "Domínio"
        Me.dgtcmbDominio.Name = "dgtcmbDominio"
        Me.dgtcmbDominio.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtcmbDominio.Width = 155
        '
        'dgtOrdem
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 50
        '
        'dgt10
        '
        Me.dgt10.HeaderText = "10º ano"
        Me.dgt10.Name = "dgt10"
        Me.dgt10.Width = 60
        '
        'dgt11
        '
        Me.dgt11.HeaderText = "11º ano"
        Me.dgt11.Name = "dgt11"
        Me.dgt11.Width = 60
        '
        'dgt12
        '
        Me.dgt12.HeaderText = "12º ano"
        Me.dgt12.Name = "dgt12"
        Me.dgt12.Width = 60
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btConfigurarDominios)
        Me.Panel1.Controls.Add(Me.btCopiarParametros)
        Me.Panel1.Controls.Add(Me.btNovoParametro)
        Me.Panel1.Controls.Add(Me.btApagarParametro)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(570, 25)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btGravarParametro)
        Me.Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 233)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(570, 40)
        Me.Panel2.TabIndex = 5
        '
        'ParametrosSecundario
        '
        Me.Controls.Add(Me.DGParametrosPorDisciplina)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Size = New System.Drawing.Size(570, 270)
        CType(Me.DGParametrosPorDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btConfigurarDominios As Gizmox.WebGUI.Forms.Button
    Private WithEvents btCopiarParametros As Gizmox.WebGUI.Forms.Button
    Private WithEvents btGravarParametro As Gizmox.WebGUI.Forms.Button
    Private WithEvents btApagarParametro As Gizmox.WebGUI.Forms.Button
    Private WithEvents btNovoParametro As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGParametrosPorDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtParametro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtcmbDominio As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents dgt10 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgt11 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgt12 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn

End Class
