<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JListaUCsCEF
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
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.ctrPesquisa = New ucPesquisa()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtUsar = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtCodigo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtNome = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtCargaHoraria = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtPontosCredito = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.btnConfirmar = New Gizmox.WebGUI.Forms.Button()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctrPesquisa
        '
        Me.ctrPesquisa.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.ctrPesquisa.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.ctrPesquisa.Location = New System.Drawing.Point(0, 0)
        Me.ctrPesquisa.Name = "ctrPesquisa"
        Me.ctrPesquisa.OnSearch = Nothing
        Me.ctrPesquisa.Size = New System.Drawing.Size(830, 24)
        Me.ctrPesquisa.TabIndex = 0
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
        Me.DG.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.DG.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DG.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DG.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DG.ColumnHeadersHeight = 26
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtUsar, Me.dgtCodigo, Me.dgtNome, Me.dgtCargaHoraria, Me.dgtPontosCredito})
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        Me.DG.ItemsPerPage = 50
        Me.DG.Location = New System.Drawing.Point(0, 41)
        Me.DG.Name = "DG"
        Me.DG.RowHeadersVisible = False
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DG.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DG.Size = New System.Drawing.Size(830, 460)
        Me.DG.TabIndex = 1
        '
        'dgtUsar
        '
        Me.dgtUsar.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = False
        Me.dgtUsar.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtUsar.HeaderText = " "
        Me.dgtUsar.Name = "dgtUsar"
        Me.dgtUsar.ToolTipText = "Usar esta UC"
        Me.dgtUsar.Width = 40
        '
        'dgtCodigo
        '
        Me.dgtCodigo.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtCodigo.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtCodigo.HeaderText = "Código"
        Me.dgtCodigo.Name = "dgtCodigo"
        Me.dgtCodigo.ReadOnly = True
        Me.dgtCodigo.Width = 110
        '
        'dgtNome
        '
        Me.dgtNome.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
        Me.dgtNome.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtNome.HeaderText = "Unidade de Competência"
        Me.dgtNome.Name = "dgtNome"
        Me.dgtNome.ReadOnly = True
        Me.dgtNome.Width = 442
        '
        'dgtCargaHoraria
        '
        Me.dgtCargaHoraria.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtCargaHoraria.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtCargaHoraria.HeaderText = "Carga Horária"
        Me.dgtCargaHoraria.Name = "dgtCargaHoraria"
        Me.dgtCargaHoraria.ReadOnly = True
        Me.dgtCargaHoraria.Width = 90
        '
        'dgtPontosCredito
        '
        Me.dgtPontosCredito.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtPontosCredito.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtPontosCredito.HeaderText = "Pontos de Crédito"
        Me.dgtPontosCredito.Name = "dgtPontosCredito"
        Me.dgtPontosCredito.ReadOnly = True
        Me.dgtPontosCredito.Width = 130
        '
        'btnConfirmar
        '
        Me.btnConfirmar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnConfirmar.CustomTemplate = "BtSoTexto"
        Me.btnConfirmar.Location = New System.Drawing.Point(706, 519)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(115, 23)
        Me.btnConfirmar.TabIndex = 2
        Me.btnConfirmar.Text = "Confirmar"
        '
        'JListaUCsCEF
        '
        Me.Controls.Add(Me.btnConfirmar)
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.ctrPesquisa)
        Me.CustomTemplate = "PopUpMove"
        Me.DockPadding.Top = 10
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Padding = New Gizmox.WebGUI.Forms.Padding(0, 10, 0, 0)
        Me.Size = New System.Drawing.Size(830, 555)
        Me.Text = "SELECIONAR UC"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ctrPesquisa As ucPesquisa
    Friend WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtUsar As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtCodigo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtNome As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtCargaHoraria As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtPontosCredito As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnConfirmar As Gizmox.WebGUI.Forms.Button
End Class
