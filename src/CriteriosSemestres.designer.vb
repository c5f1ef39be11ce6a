<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CriteriosSemestres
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
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxApenasInstrumentos = New Gizmox.WebGUI.Forms.CheckBox()
        Me.Label7 = New Gizmox.WebGUI.Forms.Label()
        Me.lblManual = New Gizmox.WebGUI.Forms.LinkLabel()
        Me.cbxTipoPercentagem = New Gizmox.WebGUI.Forms.ComboBox()
        Me.btnDefinirIntevalos = New Gizmox.WebGUI.Forms.Button()
        Me.btnMigrar = New Gizmox.WebGUI.Forms.Button()
        Me.Button2 = New Gizmox.WebGUI.Forms.Button()
        Me.btnDeleteAll = New Gizmox.WebGUI.Forms.Button()
        Me.btnCopiar = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.pnlControls = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.pnlMain = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlBtn = New Gizmox.WebGUI.Forms.Panel()
        Me.btnGuardar = New Gizmox.WebGUI.Forms.Button()
        Me.pnlLeft = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxShowOnlyVisible = New Gizmox.WebGUI.Forms.CheckBox()
        Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.cmbOrganizacao = New Gizmox.WebGUI.Forms.ComboBox()
        Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel()
        Me.BarraImpressoesBasico1 = New BarraImpressoesBasico()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlWrap.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewTextBoxColumn1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn1.Width = 18
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.cbxApenasInstrumentos)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.lblManual)
        Me.pnlHeader.Controls.Add(Me.cbxTipoPercentagem)
        Me.pnlHeader.Controls.Add(Me.btnDefinirIntevalos)
        Me.pnlHeader.Controls.Add(Me.btnMigrar)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(998, 32)
        Me.pnlHeader.TabIndex = 0
        '
        'cbxApenasInstrumentos
        '
        Me.cbxApenasInstrumentos.CustomTemplate = "TemporarioCheckBox"
        Me.cbxApenasInstrumentos.Location = New System.Drawing.Point(217, 3)
        Me.cbxApenasInstrumentos.Name = "cbxApenasInstrumentos"
        Me.cbxApenasInstrumentos.Size = New System.Drawing.Size(245, 24)
        Me.cbxApenasInstrumentos.TabIndex = 9
        Me.cbxApenasInstrumentos.Text = "Permitir apenas instrumentos da grelha"
        '
        'Label7
        '
        Me.Label7.CustomTemplate = "LegendasFonteECor"
        Me.Label7.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 7)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Ponderação:"
        '
        'lblManual
        '
        Me.lblManual.AutoSize = True
        Me.lblManual.LinkColor = System.Drawing.Color.Blue
        Me.lblManual.Location = New System.Drawing.Point(936, 5)
        Me.lblManual.Name = "lblManual"
        Me.lblManual.Size = New System.Drawing.Size(56, 13)
        Me.lblManual.TabIndex = 2
        Me.lblManual.TabStop = True
        Me.lblManual.Text = "Manual"
        '
        'cbxTipoPercentagem
        '
        Me.cbxTipoPercentagem.AllowDrag = False
        Me.cbxTipoPercentagem.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cbxTipoPercentagem.Enabled = False
        Me.cbxTipoPercentagem.FormattingEnabled = True
        Me.cbxTipoPercentagem.Location = New System.Drawing.Point(80, 5)
        Me.cbxTipoPercentagem.Name = "cbxTipoPercentagem"
        Me.cbxTipoPercentagem.Size = New System.Drawing.Size(131, 21)
        Me.cbxTipoPercentagem.TabIndex = 3
        '
        'btnDefinirIntevalos
        '
        Me.btnDefinirIntevalos.CustomStyle = "F"
        Me.btnDefinirIntevalos.CustomTemplate = "BtSoTexto"
        Me.btnDefinirIntevalos.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnDefinirIntevalos.Location = New System.Drawing.Point(675, 3)
        Me.btnDefinirIntevalos.Name = "btnDefinirIntevalos"
        Me.btnDefinirIntevalos.Size = New System.Drawing.Size(251, 23)
        Me.btnDefinirIntevalos.TabIndex = 0
        Me.btnDefinirIntevalos.Text = "Definir intervalos de percentagem para os níveis"
        '
        'btnMigrar
        '
        Me.btnMigrar.CustomStyle = "F"
        Me.btnMigrar.CustomTemplate = "BtSoTexto"
        Me.btnMigrar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnMigrar.Location = New System.Drawing.Point(462, 3)
        Me.btnMigrar.Name = "btnMigrar"
        Me.btnMigrar.Size = New System.Drawing.Size(204, 23)
        Me.btnMigrar.TabIndex = 0
        Me.btnMigrar.Text = "Copiar critérios e níveis do ano anterior"
        '
        'Button2
        '
        Me.Button2.CustomTemplate = "BtSoTexto"
        Me.Button2.Location = New System.Drawing.Point(578, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Este botão é so para o Rui"
        Me.Button2.Visible = False
        '
        'btnDeleteAll
        '
        Me.btnDeleteAll.CustomTemplate = "BtSoTexto"
        Me.btnDeleteAll.Location = New System.Drawing.Point(640, 5)
        Me.btnDeleteAll.Name = "btnDeleteAll"
        Me.btnDeleteAll.Size = New System.Drawing.Size(75, 23)
        Me.btnDeleteAll.TabIndex = 1
        Me.btnDeleteAll.Text = "Delete all"
        '
        'btnCopiar
        '
        Me.btnCopiar.CustomStyle = "F"
        Me.btnCopiar.CustomTemplate = "BtSoTexto"
        Me.btnCopiar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnCopiar.Location = New System.Drawing.Point(6, 5)
        Me.btnCopiar.Name = "btnCopiar"
        Me.btnCopiar.Size = New System.Drawing.Size(165, 23)
        Me.btnCopiar.TabIndex = 0
        Me.btnCopiar.Text = "Copiar para ..."
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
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
        Me.pnlControls.Location = New System.Drawing.Point(0, 33)
        Me.pnlControls.Name = "pnlControls"
        Me.pnlControls.Size = New System.Drawing.Size(787, 212)
        Me.pnlControls.TabIndex = 1
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlControls)
        Me.pnlMain.Controls.Add(Me.pnlBtn)
        Me.pnlMain.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(211, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(787, 245)
        Me.pnlMain.TabIndex = 2
        '
        'pnlBtn
        '
        Me.pnlBtn.Controls.Add(Me.btnGuardar)
        Me.pnlBtn.Controls.Add(Me.btnCopiar)
        Me.pnlBtn.Controls.Add(Me.Button2)
        Me.pnlBtn.Controls.Add(Me.btnDeleteAll)
        Me.pnlBtn.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlBtn.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(787, 33)
        Me.pnlBtn.TabIndex = 2
        '
        'btnGuardar
        '
        Me.btnGuardar.CustomStyle = "F"
        Me.btnGuardar.CustomTemplate = "BtGravar_Style"
        Me.btnGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnGuardar.Location = New System.Drawing.Point(748, 4)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(23, 25)
        Me.btnGuardar.TabIndex = 0
        Me.btnGuardar.Text = "G"
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.cbxShowOnlyVisible)
        Me.pnlLeft.Controls.Add(Me.DGAnoDisciplina)
        Me.pnlLeft.Controls.Add(Me.Panel1)
        Me.pnlLeft.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(211, 245)
        Me.pnlLeft.TabIndex = 3
        '
        'cbxShowOnlyVisible
        '
        Me.cbxShowOnlyVisible.CustomTemplate = "TemporarioCheckBox"
        Me.cbxShowOnlyVisible.Location = New System.Drawing.Point(9, 41)
        Me.cbxShowOnlyVisible.Name = "cbxShowOnlyVisible"
        Me.cbxShowOnlyVisible.Size = New System.Drawing.Size(195, 17)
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
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DGAnoDisciplina.ColumnHeadersHeight = 50
        Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, DataGridViewTextBoxColumn1})
        Me.DGAnoDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 34)
        Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
        Me.DGAnoDisciplina.ReadOnly = True
        Me.DGAnoDisciplina.RowHeadersVisible = False
        Me.DGAnoDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.Size = New System.Drawing.Size(211, 211)
        Me.DGAnoDisciplina.TabIndex = 0
        Me.DGAnoDisciplina.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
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
        Me.pnlWrap.Size = New System.Drawing.Size(998, 245)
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
        'CriteriosSemestres
        '
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.BarraImpressoesBasico1)
        Me.Size = New System.Drawing.Size(998, 300)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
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
    Friend WithEvents pnlBtn As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlLeft As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlWrap As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnDefinirIntevalos As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnMigrar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbxShowOnlyVisible As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents btnDeleteAll As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Button2 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblManual As Gizmox.WebGUI.Forms.LinkLabel
    Friend WithEvents cbxTipoPercentagem As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents Label7 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbxApenasInstrumentos As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents cmbOrganizacao As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents BarraImpressoesBasico1 As BarraImpressoesBasico
End Class
