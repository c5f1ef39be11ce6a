<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JModulosConcluidosProfissional
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JModulosConcluidosProfissional))
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lblLegenda = New Gizmox.WebGUI.Forms.Label()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.DGRegistoModulos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNumero = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDataConclusao = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblLegenda
        '
        Me.lblLegenda.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLegenda.Location = New System.Drawing.Point(10, 5)
        Me.lblLegenda.Name = "lblLegenda"
        Me.lblLegenda.Size = New System.Drawing.Size(693, 45)
        Me.lblLegenda.TabIndex = 5
        Me.lblLegenda.Text = resources.GetString("lblLegenda.Text")
        Me.lblLegenda.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(680, 436)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'DGRegistoModulos
        '
        Me.DGRegistoModulos.AllowDrag = False
        Me.DGRegistoModulos.AllowUserToAddRows = False
        Me.DGRegistoModulos.AllowUserToDeleteRows = False
        Me.DGRegistoModulos.AllowUserToResizeColumns = False
        Me.DGRegistoModulos.AllowUserToResizeRows = False
        Me.DGRegistoModulos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGRegistoModulos.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DGRegistoModulos.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoModulos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGRegistoModulos.ColumnHeadersHeight = 30
        Me.DGRegistoModulos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNumero, Me.dgtModulo, Me.dgtDataConclusao})
        Me.DGRegistoModulos.CustomTemplate = "TemporarioNovoStyle"
        Me.DGRegistoModulos.Location = New System.Drawing.Point(10, 50)
        Me.DGRegistoModulos.Name = "DGRegistoModulos"
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGRegistoModulos.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGRegistoModulos.RowHeadersVisible = False
        Me.DGRegistoModulos.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGRegistoModulos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGRegistoModulos.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGRegistoModulos.Size = New System.Drawing.Size(693, 381)
        Me.DGRegistoModulos.TabIndex = 0
        Me.DGRegistoModulos.UseInternalPaging = False
        '
        'dgtNumero
        '
        Me.dgtNumero.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtNumero.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNumero.HeaderText = "Código"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.ReadOnly = True
        Me.dgtNumero.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNumero.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNumero.Width = 70
        '
        'dgtModulo
        '
        Me.dgtModulo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 3, 0)
        Me.dgtModulo.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtModulo.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtModulo.HeaderText = "Designação"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.ReadOnly = True
        Me.dgtModulo.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtModulo.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtModulo.Width = 500
        '
        'dgtDataConclusao
        '
        Me.dgtDataConclusao.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtDataConclusao.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtDataConclusao.HeaderText = "Data Conclusão (dd-mm-aaaa)"
        Me.dgtDataConclusao.Name = "dgtDataConclusao"
        Me.dgtDataConclusao.Width = 101
        '
        'JModulosConcluidosProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.lblLegenda)
        Me.Controls.Add(Me.DGRegistoModulos)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Size = New System.Drawing.Size(715, 470)
        Me.Text = "REGISTO DE MÓDULOS/UFCD - CONCLUÍDOS (para efeitos de relatórios)"
        CType(Me.DGRegistoModulos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents DGRegistoModulos As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtNumero As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents dgtDataConclusao As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblLegenda As Gizmox.WebGUI.Forms.Label
End Class
