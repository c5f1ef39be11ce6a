<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MenuPlanificacao
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.dgvScrollSpace = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlDisciplinas = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxShowOnlyVisible = New Gizmox.WebGUI.Forms.CheckBox()
        Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlPlanificacao = New Gizmox.WebGUI.Forms.Panel()
        Me.ctrPlanificacao = New ControloPlanificacaoConteudos()
        Me.pnlBarra = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlDisciplinas.SuspendLayout()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPlanificacao.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvScrollSpace
        '
        Me.dgvScrollSpace.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvScrollSpace.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvScrollSpace.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgvScrollSpace.HeaderText = " "
        Me.dgvScrollSpace.Name = "dgvScrollSpace"
        Me.dgvScrollSpace.ReadOnly = True
        Me.dgvScrollSpace.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgvScrollSpace.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvScrollSpace.Width = 18
        '
        'pnlDisciplinas
        '
        Me.pnlDisciplinas.Controls.Add(Me.cbxShowOnlyVisible)
        Me.pnlDisciplinas.Controls.Add(Me.DGAnoDisciplina)
        Me.pnlDisciplinas.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.pnlDisciplinas.DockPadding.All = 5
        Me.pnlDisciplinas.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisciplinas.Name = "pnlDisciplinas"
        Me.pnlDisciplinas.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.pnlDisciplinas.Size = New System.Drawing.Size(225, 380)
        Me.pnlDisciplinas.TabIndex = 0
        '
        'cbxShowOnlyVisible
        '
        Me.cbxShowOnlyVisible.CustomTemplate = "TemporarioCheckBox"
        Me.cbxShowOnlyVisible.Location = New System.Drawing.Point(10, 10)
        Me.cbxShowOnlyVisible.Name = "cbxShowOnlyVisible"
        Me.cbxShowOnlyVisible.Size = New System.Drawing.Size(190, 17)
        Me.cbxShowOnlyVisible.TabIndex = 1
        Me.cbxShowOnlyVisible.Text = "Só disciplinas visíveis na pauta"
        '
        'DGAnoDisciplina
        '
        Me.DGAnoDisciplina.AllowDrag = False
        Me.DGAnoDisciplina.AllowUserToAddRows = False
        Me.DGAnoDisciplina.AllowUserToDeleteRows = False
        Me.DGAnoDisciplina.AllowUserToResizeColumns = False
        Me.DGAnoDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGAnoDisciplina.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGAnoDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGAnoDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGAnoDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGAnoDisciplina.ColumnHeadersHeight = 50
        Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, Me.dgvScrollSpace})
        Me.DGAnoDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 0)
        Me.DGAnoDisciplina.MultiSelect = False
        Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
        Me.DGAnoDisciplina.ReadOnly = True
        Me.DGAnoDisciplina.RowHeadersVisible = False
        Me.DGAnoDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle4.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.Size = New System.Drawing.Size(215, 370)
        Me.DGAnoDisciplina.TabIndex = 0
        Me.DGAnoDisciplina.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle5.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = " "
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNum.Width = 195
        '
        'pnlPlanificacao
        '
        Me.pnlPlanificacao.Controls.Add(Me.ctrPlanificacao)
        Me.pnlPlanificacao.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlPlanificacao.DockPadding.All = 5
        Me.pnlPlanificacao.Location = New System.Drawing.Point(225, 0)
        Me.pnlPlanificacao.Name = "pnlPlanificacao"
        Me.pnlPlanificacao.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.pnlPlanificacao.Size = New System.Drawing.Size(775, 380)
        Me.pnlPlanificacao.TabIndex = 1
        '
        'ctrPlanificacao
        '
        Me.ctrPlanificacao.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.ctrPlanificacao.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.ctrPlanificacao.Location = New System.Drawing.Point(10, 10)
        Me.ctrPlanificacao.Name = "ctrPlanificacao"
        Me.ctrPlanificacao.Size = New System.Drawing.Size(765, 370)
        Me.ctrPlanificacao.TabIndex = 0
        '
        'pnlBarra
        '
        Me.pnlBarra.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.pnlBarra.Location = New System.Drawing.Point(0, 380)
        Me.pnlBarra.Name = "pnlBarra"
        Me.pnlBarra.Size = New System.Drawing.Size(1000, 28)
        Me.pnlBarra.TabIndex = 2
        '
        'MenuPlanificacao
        '
        Me.Controls.Add(Me.pnlPlanificacao)
        Me.Controls.Add(Me.pnlDisciplinas)
        Me.Controls.Add(Me.pnlBarra)
        Me.Size = New System.Drawing.Size(1000, 400)
        Me.pnlDisciplinas.ResumeLayout(False)
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPlanificacao.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents pnlDisciplinas As Gizmox.WebGUI.Forms.Panel
    Private WithEvents pnlPlanificacao As Gizmox.WebGUI.Forms.Panel
    Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents cbxShowOnlyVisible As Gizmox.WebGUI.Forms.CheckBox
    Private WithEvents ctrPlanificacao As ControloPlanificacaoConteudos
    Friend WithEvents dgvScrollSpace As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlBarra As Gizmox.WebGUI.Forms.Panel
End Class
