<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEquivalenciasProfissional_MISIMesmoDoProfissional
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
        Dim DataGridViewCellStyle24 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.DGEquivalenciasMISI = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplinasEnsinoProfissional = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcmbDisciplinasMISI = New Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn()
        Me.colPesquisaDisciplinaMISI = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgtParametro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGEquivalenciasMISI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btGravar
        '
        Me.btGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomTemplate = "BtGravar_Style"
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(576, 306)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(23, 25)
        Me.btGravar.TabIndex = 0
        Me.btGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btGravar, "Gravar")
        '
        'DGEquivalenciasMISI
        '
        Me.DGEquivalenciasMISI.AllowDrag = False
        Me.DGEquivalenciasMISI.AllowUserToAddRows = False
        Me.DGEquivalenciasMISI.AllowUserToDeleteRows = False
        Me.DGEquivalenciasMISI.AllowUserToResizeColumns = False
        Me.DGEquivalenciasMISI.AllowUserToResizeRows = False
        DataGridViewCellStyle24.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEquivalenciasMISI.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle24
        Me.DGEquivalenciasMISI.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGEquivalenciasMISI.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle25.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle25.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGEquivalenciasMISI.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.DGEquivalenciasMISI.ColumnHeadersHeight = 26
        Me.DGEquivalenciasMISI.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplinasEnsinoProfissional, Me.dgcmbDisciplinasMISI, Me.colPesquisaDisciplinaMISI, Me.dgtParametro})
        Me.DGEquivalenciasMISI.CustomTemplate = "TemporarioNovoStyle"
        Me.DGEquivalenciasMISI.Location = New System.Drawing.Point(9, 9)
        Me.DGEquivalenciasMISI.Name = "DGEquivalenciasMISI"
        Me.DGEquivalenciasMISI.RowHeadersVisible = False
        Me.DGEquivalenciasMISI.RowHeadersWidth = 50
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEquivalenciasMISI.RowsDefaultCellStyle = DataGridViewCellStyle26
        Me.DGEquivalenciasMISI.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEquivalenciasMISI.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGEquivalenciasMISI.Size = New System.Drawing.Size(590, 288)
        Me.DGEquivalenciasMISI.TabIndex = 3
        Me.DGEquivalenciasMISI.UseInternalPaging = False
        '
        'dgtDisciplinasEnsinoProfissional
        '
        Me.dgtDisciplinasEnsinoProfissional.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle27.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle27.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtDisciplinasEnsinoProfissional.DefaultCellStyle = DataGridViewCellStyle27
        Me.dgtDisciplinasEnsinoProfissional.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplinasEnsinoProfissional.HeaderText = "Ensino Profissional"
        Me.dgtDisciplinasEnsinoProfissional.Name = "dgtDisciplinasEnsinoProfissional"
        Me.dgtDisciplinasEnsinoProfissional.ReadOnly = True
        Me.dgtDisciplinasEnsinoProfissional.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplinasEnsinoProfissional.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtDisciplinasEnsinoProfissional.Width = 219
        '
        'dgcmbDisciplinasMISI
        '
        Me.dgcmbDisciplinasMISI.AutoComplete = False
        Me.dgcmbDisciplinasMISI.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle28.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle28.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgcmbDisciplinasMISI.DefaultCellStyle = DataGridViewCellStyle28
        Me.dgcmbDisciplinasMISI.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgcmbDisciplinasMISI.DisplayStyleForCurrentCellOnly = True
        Me.dgcmbDisciplinasMISI.HeaderText = "Disciplinas MISI"
        Me.dgcmbDisciplinasMISI.MaxDropDownItems = 10
        Me.dgcmbDisciplinasMISI.Name = "dgcmbDisciplinasMISI"
        Me.dgcmbDisciplinasMISI.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgcmbDisciplinasMISI.Width = 219
        '
        'colPesquisaDisciplinaMISI
        '
        Me.colPesquisaDisciplinaMISI.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colPesquisaDisciplinaMISI.HeaderText = "  "
        Me.colPesquisaDisciplinaMISI.Name = "colPesquisaDisciplinaMISI"
        Me.colPesquisaDisciplinaMISI.ReadOnly = True
        Me.colPesquisaDisciplinaMISI.Width = 20
        '
        'dgtParametro
        '
        Me.dgtParametro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle29.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle29.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtParametro.DefaultCellStyle = DataGridViewCellStyle29
        Me.dgtParametro.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtParametro.HeaderText = "Parâmetro"
        Me.dgtParametro.Name = "dgtParametro"
        Me.dgtParametro.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtParametro.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtParametro.Width = 120
        '
        'JEquivalenciasProfissional_MISIMesmoDoProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.DGEquivalenciasMISI)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(609, 335)
        Me.Text = "TABELA DE CORRESPONDÊNCIAS DE DISCIPLINAS DO MISI"
        CType(Me.DGEquivalenciasMISI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents DGEquivalenciasMISI As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtDisciplinasEnsinoProfissional As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgcmbDisciplinasMISI As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
    Friend WithEvents dgtParametro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colPesquisaDisciplinaMISI As Gizmox.WebGUI.Forms.DataGridViewImageColumn
End Class
