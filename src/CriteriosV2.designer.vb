<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CriteriosV2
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
        Dim DGAnoDisciplinaDGT_Disciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel
        Me.ckbRegistosParaTras = New Gizmox.WebGUI.Forms.CheckBox
        Me.btnCopiar = New Gizmox.WebGUI.Forms.Button
        Me.btnGuardar = New Gizmox.WebGUI.Forms.Button
        Me.btnDefinirIntevalos = New Gizmox.WebGUI.Forms.Button
        Me.btnMigrar = New Gizmox.WebGUI.Forms.Button
        Me.Label1 = New Gizmox.WebGUI.Forms.Label
        Me.pnlControls = New Gizmox.WebGUI.Forms.FlowLayoutPanel
        Me.pnlMain = New Gizmox.WebGUI.Forms.Panel
        Me.pnlLeft = New Gizmox.WebGUI.Forms.Panel
        Me.Panel2 = New Gizmox.WebGUI.Forms.Panel
        Me.cbxShowOnlyVisible = New Gizmox.WebGUI.Forms.CheckBox
        Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel
        Me.cmbOrganizacao = New Gizmox.WebGUI.Forms.ComboBox
        Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel
        Me.BarraImpressoesBasico1 = New EnsinoBasico.BarraImpressoesBasico
        DGAnoDisciplinaDGT_Disciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.pnlHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlWrap.SuspendLayout()
        Me.SuspendLayout()
        '
        'DGAnoDisciplinaDGT_Disciplina
        '
        DGAnoDisciplinaDGT_Disciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        DGAnoDisciplinaDGT_Disciplina.DefaultCellStyle = DataGridViewCellStyle1
        DGAnoDisciplinaDGT_Disciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DGAnoDisciplinaDGT_Disciplina.HeaderText = " "
        DGAnoDisciplinaDGT_Disciplina.Name = "dgtDisc"
        DGAnoDisciplinaDGT_Disciplina.ReadOnly = True
        DGAnoDisciplinaDGT_Disciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DGAnoDisciplinaDGT_Disciplina.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.ckbRegistosParaTras)
        Me.pnlHeader.Controls.Add(Me.btnCopiar)
        Me.pnlHeader.Controls.Add(Me.btnGuardar)
        Me.pnlHeader.Controls.Add(Me.btnDefinirIntevalos)
        Me.pnlHeader.Controls.Add(Me.btnMigrar)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(998, 32)
        Me.pnlHeader.TabIndex = 0
        '
        'ckbRegistosParaTras
        '
        Me.ckbRegistosParaTras.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.ckbRegistosParaTras.CustomTemplate = "TemporarioCheckBox"
        Me.ckbRegistosParaTras.Location = New System.Drawing.Point(541, 8)
        Me.ckbRegistosParaTras.Name = "ckbRegistosParaTras"
        Me.ckbRegistosParaTras.Size = New System.Drawing.Size(383, 17)
        Me.ckbRegistosParaTras.TabIndex = 1
        Me.ckbRegistosParaTras.Text = "É permitido fazer registos de avaliação de períodos letivos anteriores"
        '
        'btnCopiar
        '
        Me.btnCopiar.CustomStyle = "F"
        Me.btnCopiar.CustomTemplate = "BtSoTexto"
        Me.btnCopiar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnCopiar.Location = New System.Drawing.Point(218, 3)
        Me.btnCopiar.Name = "btnCopiar"
        Me.btnCopiar.Size = New System.Drawing.Size(103, 23)
        Me.btnCopiar.TabIndex = 0
        Me.btnCopiar.Text = "Copiar para ..."
        '
        'btnGuardar
        '
        Me.btnGuardar.CustomStyle = "F"
        Me.btnGuardar.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnGuardar.Location = New System.Drawing.Point(924, 1)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(72, 29)
        Me.btnGuardar.TabIndex = 0
        Me.btnGuardar.Text = "G"
        '
        'btnDefinirIntevalos
        '
        Me.btnDefinirIntevalos.CustomStyle = "F"
        Me.btnDefinirIntevalos.CustomTemplate = "BtSoTexto"
        Me.btnDefinirIntevalos.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnDefinirIntevalos.Location = New System.Drawing.Point(7, 3)
        Me.btnDefinirIntevalos.Name = "btnDefinirIntevalos"
        Me.btnDefinirIntevalos.Size = New System.Drawing.Size(197, 23)
        Me.btnDefinirIntevalos.TabIndex = 0
        Me.btnDefinirIntevalos.Text = "Definir intervalos de %  para os níveis"
        '
        'btnMigrar
        '
        Me.btnMigrar.CustomStyle = "F"
        Me.btnMigrar.CustomTemplate = "BtSoTexto"
        Me.btnMigrar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnMigrar.Location = New System.Drawing.Point(327, 3)
        Me.btnMigrar.Name = "btnMigrar"
        Me.btnMigrar.Size = New System.Drawing.Size(204, 23)
        Me.btnMigrar.TabIndex = 0
        Me.btnMigrar.Text = "Copiar critérios e níveis do ano anterior"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(CType(System.Drawing.Color.Gray, System.Drawing.Color))
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(546, 241)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlControls
        '
        Me.pnlControls.AutoScroll = True
        Me.pnlControls.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlControls.Location = New System.Drawing.Point(0, 0)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(998, 268)
        Me.pnlControls.TabIndex = 1
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlControls)
        Me.pnlMain.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(998, 268)
        Me.pnlMain.TabIndex = 2
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.Panel2)
        Me.pnlLeft.Controls.Add(Me.Panel1)
        Me.pnlLeft.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(211, 268)
        Me.pnlLeft.TabIndex = 3
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.cbxShowOnlyVisible)
        Me.Panel2.Controls.Add(Me.DGAnoDisciplina)
        Me.Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(211, 234)
        Me.Panel2.TabIndex = 0
        '
        'cbxShowOnlyVisible
        '
        Me.cbxShowOnlyVisible.CustomTemplate = "TemporarioCheckBox"
        Me.cbxShowOnlyVisible.Location = New System.Drawing.Point(7, 7)
        Me.cbxShowOnlyVisible.Name = "cbxShowOnlyVisible"
        Me.cbxShowOnlyVisible.Size = New System.Drawing.Size(197, 17)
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
        Me.DGAnoDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(CType(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)), System.Drawing.Color))
        Me.DGAnoDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGAnoDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGAnoDisciplina.ColumnHeadersHeight = 50
        Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {DGAnoDisciplinaDGT_Disciplina})
        Me.DGAnoDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 0)
        Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
        Me.DGAnoDisciplina.ReadOnly = True
        Me.DGAnoDisciplina.RowHeadersVisible = False
        Me.DGAnoDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.Size = New System.Drawing.Size(211, 234)
        Me.DGAnoDisciplina.TabIndex = 0
        Me.DGAnoDisciplina.UseInternalPaging = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmbOrganizacao)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(211, 34)
        Me.Panel1.TabIndex = 0
        '
        'cmbOrganizacao
        '
        Me.cmbOrganizacao.AllowDrag = False
        Me.cmbOrganizacao.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrganizacao.FormattingEnabled = True
        Me.cmbOrganizacao.Location = New System.Drawing.Point(7, 7)
        Me.cmbOrganizacao.Name = "cmbOrganizacao"
        Me.cmbOrganizacao.Size = New System.Drawing.Size(197, 21)
        Me.cmbOrganizacao.TabIndex = 3
        '
        'pnlWrap
        '
        Me.pnlWrap.Controls.Add(Me.pnlMain)
        Me.pnlWrap.Controls.Add(Me.pnlLeft)
        Me.pnlWrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlWrap.Location = New System.Drawing.Point(0, 32)
        Me.pnlWrap.Name = "pnlWrap"
        Me.pnlWrap.Size = New System.Drawing.Size(998, 268)
        Me.pnlWrap.TabIndex = 4
        '
        'BarraImpressoesBasico1
        '
        Me.BarraImpressoesBasico1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.BarraImpressoesBasico1.CustomTemplate = "BarraImpressao"
        Me.BarraImpressoesBasico1.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.BarraImpressoesBasico1.Location = New System.Drawing.Point(0, 277)
        Me.BarraImpressoesBasico1.Name = "BarraImpressoesBasico1"
        Me.BarraImpressoesBasico1.Size = New System.Drawing.Size(998, 23)
        Me.BarraImpressoesBasico1.TabIndex = 2
        '
        'CriteriosV2
        '
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.BarraImpressoesBasico1)
        Me.Size = New System.Drawing.Size(998, 300)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlWrap.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btnCopiar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents pnlControls As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Friend WithEvents pnlMain As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlLeft As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnDefinirIntevalos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnMigrar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents cbxShowOnlyVisible As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents cmbOrganizacao As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents ckbRegistosParaTras As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents BarraImpressoesBasico1 As EnsinoBasico.BarraImpressoesBasico
End Class
