Imports InovarMais.Core.Web
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JModulosExtensao
    Inherits FormBase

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
        Dim Label5 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lblTrienio = New Gizmox.WebGUI.Forms.Label()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.DGRegistoModulos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNumero = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcmbExtensao = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.chkTodos = New Gizmox.WebGUI.Forms.CheckBox()
        Me.txtAnoInicio = New Gizmox.WebGUI.Forms.TextBox()
        Me.TextBox1 = New Gizmox.WebGUI.Forms.TextBox()
        Label5 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Label5.CustomTemplate = "TemporarioLegendas LegendasLetrasMaiores"
        Label5.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.Color.Blue
        Label5.Location = New System.Drawing.Point(10, 410)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(170, 21)
        Label5.TabIndex = 5
        Label5.Text = "Aplicável a partir do triénio "
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrienio
        '
        Me.lblTrienio.CustomTemplate = "TemporarioLegendas LegendasLetrasMaiores"
        Me.lblTrienio.Font = New System.Drawing.Font("Trebuchet MS", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrienio.ForeColor = System.Drawing.Color.Blue
        Me.lblTrienio.Location = New System.Drawing.Point(227, 410)
        Me.lblTrienio.Name = "lblTrienio"
        Me.lblTrienio.Size = New System.Drawing.Size(51, 21)
        Me.lblTrienio.TabIndex = 5
        Me.lblTrienio.Text = " / 2020"
        Me.lblTrienio.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtGravar
        '
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(427, 406)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'DGRegistoModulos
        '
        Me.DGRegistoModulos.AllowDrag = False
        Me.DGRegistoModulos.AllowUserToAddRows = False
        Me.DGRegistoModulos.AllowUserToDeleteRows = False
        Me.DGRegistoModulos.AllowUserToResizeColumns = False
        Me.DGRegistoModulos.AllowUserToResizeRows = False
        Me.DGRegistoModulos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGRegistoModulos.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGRegistoModulos.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoModulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGRegistoModulos.ColumnHeadersHeight = 26
        Me.DGRegistoModulos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNumero, Me.dgtModulo, Me.dgcmbExtensao})
        Me.DGRegistoModulos.CustomTemplate = "TemporarioNovoStyle"
        Me.DGRegistoModulos.Location = New System.Drawing.Point(10, 73)
        Me.DGRegistoModulos.Name = "DGRegistoModulos"
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoModulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGRegistoModulos.RowHeadersVisible = False
        Me.DGRegistoModulos.RowHeadersWidth = 50
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGRegistoModulos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGRegistoModulos.Size = New System.Drawing.Size(443, 321)
        Me.DGRegistoModulos.TabIndex = 0
        Me.DGRegistoModulos.UseInternalPaging = False
        '
        'dgtNumero
        '
        Me.dgtNumero.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtNumero.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNumero.HeaderText = "Nº"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.ReadOnly = True
        Me.dgtNumero.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNumero.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNumero.Width = 50
        '
        'dgtModulo
        '
        Me.dgtModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtModulo.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtModulo.HeaderText = "Designação"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.ReadOnly = True
        Me.dgtModulo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtModulo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtModulo.Width = 300
        '
        'dgcmbExtensao
        '
        Me.dgcmbExtensao.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgcmbExtensao.HeaderText = "Extensão     "
        Me.dgcmbExtensao.Name = "dgcmbExtensao"
        Me.dgcmbExtensao.Width = 85
        '
        'chkTodos
        '
        Me.chkTodos.CustomTemplate = "TemporarioCheckBox"
        Me.chkTodos.ForeColor = System.Drawing.Color.Blue
        Me.chkTodos.Location = New System.Drawing.Point(430, 79)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(15, 19)
        Me.chkTodos.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.chkTodos, "Marcar/desmarcar todos")
        '
        'txtAnoInicio
        '
        Me.txtAnoInicio.AllowDrag = False
        Me.txtAnoInicio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtAnoInicio.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtAnoInicio.CustomTemplate = "TemporarioTextBox_Center"
        Me.txtAnoInicio.ForeColor = System.Drawing.Color.DimGray
        Me.txtAnoInicio.Location = New System.Drawing.Point(183, 411)
        Me.txtAnoInicio.Margin = New Gizmox.WebGUI.Forms.Padding(0)
        Me.txtAnoInicio.MaxLength = 4
        Me.txtAnoInicio.Name = "txtAnoInicio"
        Me.txtAnoInicio.Size = New System.Drawing.Size(45, 20)
        Me.txtAnoInicio.TabIndex = 9
        Me.txtAnoInicio.Text = "2017"
        Me.txtAnoInicio.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'TextBox1
        '
        Me.TextBox1.AllowDrag = False
        Me.TextBox1.BackColor = System.Drawing.Color.Transparent
        Me.TextBox1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.TextBox1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.TextBox1.CustomTemplate = "TemporarioTextBox_Left"
        Me.TextBox1.ForeColor = System.Drawing.Color.DimGray
        Me.TextBox1.Location = New System.Drawing.Point(10, 9)
        Me.TextBox1.Margin = New Gizmox.WebGUI.Forms.Padding(0)
        Me.TextBox1.MaxLength = 4
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(446, 58)
        Me.TextBox1.TabIndex = 9
        Me.TextBox1.Text = "As extensões aqui definidas:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - ficam-no para todos os cursos " & _
    "em que a disciplina seja oferecida;" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " - não s" & _
    "ão consideradas para o apuramento da classificação da disciplina."
        '
        'JModulosExtensao
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.chkTodos)
        Me.Controls.Add(Me.txtAnoInicio)
        Me.Controls.Add(Me.lblTrienio)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Label5)
        Me.Controls.Add(Me.DGRegistoModulos)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(465, 443)
        Me.Text = "REGISTO DE MÓDULOS"
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGRegistoModulos As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNumero As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents dgcmbExtensao As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtAnoInicio As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents lblTrienio As Gizmox.WebGUI.Forms.Label
    Friend WithEvents chkTodos As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents TextBox1 As Gizmox.WebGUI.Forms.TextBox
End Class
