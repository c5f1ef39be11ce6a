<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ControloCriacaoCategoriasDificuldades
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.lblNomeCategoriaDificuldade = New Gizmox.WebGUI.Forms.Label()
        Me.DGVDificuldades = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNomeDificuldade = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtId = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgvBtnColApaga = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.btnNovalinha = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.btnApagaCategoria = New Gizmox.WebGUI.Forms.Button()
        Me.btnExpand = New Gizmox.WebGUI.Forms.Button()
        CType(Me.DGVDificuldades, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNomeCategoriaDificuldade
        '
        Me.lblNomeCategoriaDificuldade.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblNomeCategoriaDificuldade.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblNomeCategoriaDificuldade.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.GhostWhite)
        Me.lblNomeCategoriaDificuldade.CustomTemplate = "TemporarioDGHeader"
        Me.lblNomeCategoriaDificuldade.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeCategoriaDificuldade.ForeColor = System.Drawing.Color.Blue
        Me.lblNomeCategoriaDificuldade.Location = New System.Drawing.Point(0, 0)
        Me.lblNomeCategoriaDificuldade.Name = "lblNomeCategoriaDificuldade"
        Me.lblNomeCategoriaDificuldade.Size = New System.Drawing.Size(393, 34)
        Me.lblNomeCategoriaDificuldade.TabIndex = 0
        Me.lblNomeCategoriaDificuldade.Text = "ss"
        Me.lblNomeCategoriaDificuldade.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGVDificuldades
        '
        Me.DGVDificuldades.AllowDrag = False
        Me.DGVDificuldades.AllowUserToAddRows = False
        Me.DGVDificuldades.AllowUserToDeleteRows = False
        Me.DGVDificuldades.AllowUserToResizeColumns = False
        Me.DGVDificuldades.AllowUserToResizeRows = False
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGVDificuldades.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGVDificuldades.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGVDificuldades.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.DGVDificuldades.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGVDificuldades.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGVDificuldades.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGVDificuldades.ColumnHeadersHeight = 26
        Me.DGVDificuldades.ColumnHeadersVisible = False
        Me.DGVDificuldades.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNomeDificuldade, Me.dgtId, Me.dgvBtnColApaga})
        Me.DGVDificuldades.CustomTemplate = "TemporarioNovoStyle"
        Me.DGVDificuldades.Location = New System.Drawing.Point(0, 34)
        Me.DGVDificuldades.MultiSelect = False
        Me.DGVDificuldades.Name = "DGVDificuldades"
        Me.DGVDificuldades.RowHeadersVisible = False
        Me.DGVDificuldades.RowHeadersWidth = 50
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGVDificuldades.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGVDificuldades.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGVDificuldades.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGVDificuldades.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGVDificuldades.Size = New System.Drawing.Size(393, 4)
        Me.DGVDificuldades.TabIndex = 1
        Me.DGVDificuldades.UseInternalPaging = False
        '
        'dgtNomeDificuldade
        '
        Me.dgtNomeDificuldade.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNomeDificuldade.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtNomeDificuldade.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNomeDificuldade.HeaderText = "Dificuldade"
        Me.dgtNomeDificuldade.Name = "dgtNomeDificuldade"
        Me.dgtNomeDificuldade.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNomeDificuldade.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtId
        '
        Me.dgtId.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtId.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtId.FillWeight = 18.0!
        Me.dgtId.HeaderText = " "
        Me.dgtId.MinimumWidth = 18
        Me.dgtId.Name = "dgtId"
        Me.dgtId.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtId.Visible = False
        Me.dgtId.Width = 22
        '
        'dgvBtnColApaga
        '
        Me.dgvBtnColApaga.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgvBtnColApaga.HeaderText = " "
        Me.dgvBtnColApaga.Name = "dgvBtnColApaga"
        Me.dgvBtnColApaga.ReadOnly = True
        Me.dgvBtnColApaga.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgvBtnColApaga.ToolTipText = "Remover dificuldade"
        Me.dgvBtnColApaga.Width = 26
        '
        'btnNovalinha
        '
        Me.btnNovalinha.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnNovalinha.BackColor = System.Drawing.Color.White
        Me.btnNovalinha.CustomTemplate = "BtAdicionar_Style"
        Me.btnNovalinha.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNovalinha.ForeColor = System.Drawing.Color.Blue
        Me.btnNovalinha.Location = New System.Drawing.Point(312, 1)
        Me.btnNovalinha.Name = "btnNovalinha"
        Me.btnNovalinha.Size = New System.Drawing.Size(23, 25)
        Me.btnNovalinha.TabIndex = 3
        Me.btnNovalinha.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnNovalinha, "Nova dificuldade")
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(340, 1)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 3
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Guardar dificuldades")
        '
        'btnApagaCategoria
        '
        Me.btnApagaCategoria.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnApagaCategoria.BackColor = System.Drawing.Color.White
        Me.btnApagaCategoria.CustomTemplate = "BtApagar_Style"
        Me.btnApagaCategoria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApagaCategoria.ForeColor = System.Drawing.Color.Blue
        Me.btnApagaCategoria.Location = New System.Drawing.Point(367, 1)
        Me.btnApagaCategoria.Name = "btnApagaCategoria"
        Me.btnApagaCategoria.Size = New System.Drawing.Size(23, 25)
        Me.btnApagaCategoria.TabIndex = 3
        Me.btnApagaCategoria.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnApagaCategoria, "Apagar esta categoria de dificuldades")
        '
        'btnExpand
        '
        Me.btnExpand.BackColor = System.Drawing.Color.White
        Me.btnExpand.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExpand.ForeColor = System.Drawing.Color.Blue
        Me.btnExpand.Location = New System.Drawing.Point(3, 1)
        Me.btnExpand.Name = "btnExpand"
        Me.btnExpand.Size = New System.Drawing.Size(23, 25)
        Me.btnExpand.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnExpand, "Expandir")
        '
        'ControloCriacaoCategoriasDificuldades
        '
        Me.Controls.Add(Me.btnExpand)
        Me.Controls.Add(Me.btnApagaCategoria)
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.DGVDificuldades)
        Me.Controls.Add(Me.btnNovalinha)
        Me.Controls.Add(Me.lblNomeCategoriaDificuldade)
        Me.Location = New System.Drawing.Point(597, 304)
        Me.Size = New System.Drawing.Size(393, 38)
        CType(Me.DGVDificuldades, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents DGVDificuldades As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNomeDificuldade As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btnNovalinha As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents dgtId As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnApagaCategoria As Gizmox.WebGUI.Forms.Button
    Private WithEvents dgvBtnColApaga As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Private WithEvents btnExpand As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblNomeCategoriaDificuldade As Gizmox.WebGUI.Forms.Label

End Class
