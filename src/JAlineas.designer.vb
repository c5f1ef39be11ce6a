<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JAlineas
    Inherits InovarMais.Core.Web.FormBase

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
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.DGAlinea = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtAbreviatura = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDescricao = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.PK_TabelaAvaliacaoAlinea = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtchkActiva = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnCopy = New Gizmox.WebGUI.Forms.Button()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGAlinea, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.Width = 20
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType(0,Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(648, 274)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Guardar")
        '
        'DGAlinea
        '
        Me.DGAlinea.AllowDrag = false
        Me.DGAlinea.AllowUserToAddRows = false
        Me.DGAlinea.AllowUserToDeleteRows = false
        Me.DGAlinea.AllowUserToResizeColumns = false
        Me.DGAlinea.AllowUserToResizeRows = false
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAlinea.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGAlinea.Anchor = CType(0,Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGAlinea.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.DGAlinea.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.DGAlinea.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = CType(32,Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAlinea.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGAlinea.ColumnHeadersHeight = 26
        Me.DGAlinea.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtAbreviatura, Me.dgtDescricao, Me.PK_TabelaAvaliacaoAlinea, Me.dgtchkActiva, DataGridViewTextBoxColumn1})
        Me.DGAlinea.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAlinea.Location = New System.Drawing.Point(12, 10)
        Me.DGAlinea.Name = "DGAlinea"
        Me.DGAlinea.RowHeadersVisible = false
        Me.DGAlinea.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAlinea.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGAlinea.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAlinea.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGAlinea.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DGAlinea.Size = New System.Drawing.Size(659, 252)
        Me.DGAlinea.TabIndex = 1
        '
        'dgtAbreviatura
        '
        Me.dgtAbreviatura.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Alignment = CType(32,Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtAbreviatura.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtAbreviatura.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtAbreviatura.HeaderText = "Abreviatura"
        Me.dgtAbreviatura.Name = "dgtAbreviatura"
        Me.dgtAbreviatura.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtAbreviatura.Width = 80
        '
        'dgtDescricao
        '
        Me.dgtDescricao.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle5.Alignment = CType(16,Gizmox.WebGUI.Forms.DataGridViewContentAlignment)
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 20, 0)
        Me.dgtDescricao.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtDescricao.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDescricao.HeaderText = "Designação"
        Me.dgtDescricao.Name = "dgtDescricao"
        Me.dgtDescricao.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDescricao.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtDescricao.Width = 508
        '
        'PK_TabelaAvaliacaoAlinea
        '
        Me.PK_TabelaAvaliacaoAlinea.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.PK_TabelaAvaliacaoAlinea.Name = "PK_TabelaAvaliacaoAlinea"
        Me.PK_TabelaAvaliacaoAlinea.ReadOnly = true
        Me.PK_TabelaAvaliacaoAlinea.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.PK_TabelaAvaliacaoAlinea.Visible = false
        '
        'dgtchkActiva
        '
        Me.dgtchkActiva.HeaderText = "Ativa"
        Me.dgtchkActiva.Name = "dgtchkActiva"
        Me.dgtchkActiva.Width = 55
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right),Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(573, 15)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(20, 20)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnDel, "Apagar alínea")
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right),Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(551, 15)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(20, 20)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Nova alínea")
        '
        'btnCopy
        '
        Me.btnCopy.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right),Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnCopy.BackColor = System.Drawing.Color.White
        Me.btnCopy.CustomTemplate = "BtLetraC"
        Me.btnCopy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnCopy.ForeColor = System.Drawing.Color.Blue
        Me.btnCopy.Location = New System.Drawing.Point(511, 15)
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Size = New System.Drawing.Size(20, 20)
        Me.btnCopy.TabIndex = 4
        Me.btnCopy.Text = "C"
        Me.ToolTip1.SetToolTip(Me.btnCopy, "Copiar alíneas em falta do ano letivo anterior")
        '
        'JAlineas
        '
        Me.BackColor = System.Drawing.Color.Empty
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Empty)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnCopy)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.DGAlinea)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(682, 306)
        Me.StartPosition = Gizmox.WebGUI.Forms.FormStartPosition.CenterScreen
        Me.Text = "CONFIGURAR ALÍNEAS"
        CType(Me.DGAlinea, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

End Sub
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGAlinea As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtAbreviatura As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtDescricao As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents PK_TabelaAvaliacaoAlinea As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnCopy As Gizmox.WebGUI.Forms.Button
    Private WithEvents dgtchkActiva As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
End Class
