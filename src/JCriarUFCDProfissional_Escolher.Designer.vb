<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JCriarUFCDProfissional_Escolher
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
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lbNota = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.DGUfcd = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCodigoUFCD = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDescricaoUFCD = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtReferencial = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGUfcd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbNota
        '
        Me.lbNota.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbNota.Location = New System.Drawing.Point(5, 256)
        Me.lbNota.Name = "lbNota"
        Me.lbNota.Size = New System.Drawing.Size(175, 19)
        Me.lbNota.TabIndex = 1
        Me.lbNota.Text = "(duplo click para selecionar registo)"
        '
        'DGUfcd
        '
        Me.DGUfcd.AllowDrag = False
        Me.DGUfcd.AllowUserToAddRows = False
        Me.DGUfcd.AllowUserToDeleteRows = False
        Me.DGUfcd.AllowUserToResizeColumns = False
        Me.DGUfcd.AllowUserToResizeRows = False
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGUfcd.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.DGUfcd.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGUfcd.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle9.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGUfcd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGUfcd.ColumnHeadersHeight = 26
        Me.DGUfcd.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCodigoUFCD, Me.dgtDescricaoUFCD, Me.dgtHoras, Me.dgtReferencial})
        Me.DGUfcd.CustomTemplate = "TemporarioNovoStyle"
        Me.DGUfcd.Location = New System.Drawing.Point(4, 9)
        Me.DGUfcd.Name = "DGUfcd"
        Me.DGUfcd.ReadOnly = True
        Me.DGUfcd.RowHeadersVisible = False
        Me.DGUfcd.RowHeadersWidth = 50
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGUfcd.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DGUfcd.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGUfcd.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGUfcd.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGUfcd.Size = New System.Drawing.Size(702, 242)
        Me.DGUfcd.TabIndex = 3
        Me.DGUfcd.UseInternalPaging = False
        '
        'dgtCodigoUFCD
        '
        Me.dgtCodigoUFCD.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle11.Padding = New Gizmox.WebGUI.Forms.Padding(1, 0, 0, 0)
        Me.dgtCodigoUFCD.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgtCodigoUFCD.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtCodigoUFCD.HeaderText = "Código"
        Me.dgtCodigoUFCD.Name = "dgtCodigoUFCD"
        Me.dgtCodigoUFCD.ReadOnly = True
        Me.dgtCodigoUFCD.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtCodigoUFCD.Width = 60
        '
        'dgtDescricaoUFCD
        '
        Me.dgtDescricaoUFCD.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle12.Padding = New Gizmox.WebGUI.Forms.Padding(1)
        Me.dgtDescricaoUFCD.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgtDescricaoUFCD.HeaderText = "Descrição"
        Me.dgtDescricaoUFCD.Name = "dgtDescricaoUFCD"
        Me.dgtDescricaoUFCD.ReadOnly = True
        Me.dgtDescricaoUFCD.Width = 300
        '
        'dgtHoras
        '
        Me.dgtHoras.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgtHoras.HeaderText = "Horas"
        Me.dgtHoras.Name = "dgtHoras"
        Me.dgtHoras.ReadOnly = True
        Me.dgtHoras.Width = 45
        '
        'dgtReferencial
        '
        Me.dgtReferencial.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle14.Padding = New Gizmox.WebGUI.Forms.Padding(1)
        Me.dgtReferencial.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgtReferencial.HeaderText = "Referêncial"
        Me.dgtReferencial.Name = "dgtReferencial"
        Me.dgtReferencial.ReadOnly = True
        Me.dgtReferencial.Width = 280
        '
        'JCriarUFCDProfissional_Escolher
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.DGUfcd)
        Me.Controls.Add(Me.lbNota)
        Me.CustomTemplate = "PopUpMove"
        Me.ForeColor = System.Drawing.Color.Gray
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Size = New System.Drawing.Size(710, 278)
        Me.Text = "ESCOLHER UFCD"
        CType(Me.DGUfcd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents DGUfcd As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtCodigoUFCD As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtDescricaoUFCD As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lbNota As Gizmox.WebGUI.Forms.Label
    Friend WithEvents dgtHoras As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtReferencial As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
