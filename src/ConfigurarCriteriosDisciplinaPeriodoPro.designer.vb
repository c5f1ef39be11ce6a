<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurarCriteriosDisciplinaPeriodoPro
    Inherits InovarMais.Core.Web.UserControlBase
    'Component overrides dispose to clean up the component list.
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
        Dim DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewTextBoxColumn3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxApenasInstrumentos = New Gizmox.WebGUI.Forms.CheckBox()
        Me.Label7 = New Gizmox.WebGUI.Forms.Label()
        Me.cbxTipoPercentagem = New Gizmox.WebGUI.Forms.ComboBox()
        Me.btnCopiar = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.pnlControls = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.pnlMain = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlBtn = New Gizmox.WebGUI.Forms.Panel()
        Me.btnGuardar = New Gizmox.WebGUI.Forms.Button()
        Me.pnlLeft = New Gizmox.WebGUI.Forms.Panel()
        Me.cbxShowOnlyVisible = New Gizmox.WebGUI.Forms.CheckBox()
        Me.DGModulo = New Gizmox.WebGUI.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGAnoDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNum = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlWrap = New Gizmox.WebGUI.Forms.Panel()
        Me.BarraImpressoesBasico1 = New BarraImpressoesBasico()
        DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        DataGridViewTextBoxColumn3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.pnlHeader.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlBtn.SuspendLayout()
        Me.pnlLeft.SuspendLayout()
        CType(Me.DGModulo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlWrap.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewTextBoxColumn2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn2.HeaderText = " "
        DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        DataGridViewTextBoxColumn2.ReadOnly = True
        DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn2.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn2.Width = 18
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewTextBoxColumn3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle2
        DataGridViewTextBoxColumn3.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn3.HeaderText = " "
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        DataGridViewTextBoxColumn3.Width = 18
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.cbxApenasInstrumentos)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.cbxTipoPercentagem)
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
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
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
        Me.pnlControls.Size = New System.Drawing.Size(630, 212)
        Me.pnlControls.TabIndex = 1
        '
        'pnlMain
        '
        Me.pnlMain.Controls.Add(Me.pnlControls)
        Me.pnlMain.Controls.Add(Me.pnlBtn)
        Me.pnlMain.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(368, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(630, 245)
        Me.pnlMain.TabIndex = 2
        '
        'pnlBtn
        '
        Me.pnlBtn.Controls.Add(Me.btnGuardar)
        Me.pnlBtn.Controls.Add(Me.btnCopiar)
        Me.pnlBtn.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlBtn.Location = New System.Drawing.Point(0, 0)
        Me.pnlBtn.Name = "pnlBtn"
        Me.pnlBtn.Size = New System.Drawing.Size(630, 33)
        Me.pnlBtn.TabIndex = 2
        '
        'btnGuardar
        '
        Me.btnGuardar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGuardar.CustomStyle = "F"
        Me.btnGuardar.CustomTemplate = "BtGravar_Style"
        Me.btnGuardar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnGuardar.Location = New System.Drawing.Point(570, 4)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(23, 25)
        Me.btnGuardar.TabIndex = 0
        Me.btnGuardar.Text = "G"
        '
        'pnlLeft
        '
        Me.pnlLeft.Controls.Add(Me.cbxShowOnlyVisible)
        Me.pnlLeft.Controls.Add(Me.DGModulo)
        Me.pnlLeft.Controls.Add(Me.DGAnoDisciplina)
        Me.pnlLeft.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.pnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(368, 245)
        Me.pnlLeft.TabIndex = 3
        '
        'cbxShowOnlyVisible
        '
        Me.cbxShowOnlyVisible.CustomTemplate = "TemporarioCheckBox"
        Me.cbxShowOnlyVisible.Location = New System.Drawing.Point(182, 6)
        Me.cbxShowOnlyVisible.Name = "cbxShowOnlyVisible"
        Me.cbxShowOnlyVisible.Size = New System.Drawing.Size(145, 17)
        Me.cbxShowOnlyVisible.TabIndex = 1
        Me.cbxShowOnlyVisible.Text = "Só módulos do ano letivo"
        '
        'DGModulo
        '
        Me.DGModulo.AllowDrag = False
        Me.DGModulo.AllowUserToAddRows = False
        Me.DGModulo.AllowUserToDeleteRows = False
        Me.DGModulo.AllowUserToResizeColumns = False
        Me.DGModulo.AllowUserToResizeRows = False
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGModulo.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGModulo.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGModulo.BackgroundColor = System.Drawing.Color.White
        Me.DGModulo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGModulo.BorderStyle = Gizmox.WebGUI.Forms.DataGridViewBorderStyle.[Single]
        Me.DGModulo.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGModulo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGModulo.ColumnHeadersHeight = 50
        Me.DGModulo.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, DataGridViewTextBoxColumn3})
        Me.DGModulo.CustomTemplate = "TemporarioNovoStyle"
        Me.DGModulo.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.DGModulo.Location = New System.Drawing.Point(178, 0)
        Me.DGModulo.Name = "DGModulo"
        Me.DGModulo.ReadOnly = True
        Me.DGModulo.RowHeadersVisible = False
        Me.DGModulo.RowHeadersWidth = 50
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGModulo.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGModulo.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGModulo.Size = New System.Drawing.Size(190, 245)
        Me.DGModulo.TabIndex = 0
        Me.DGModulo.UseInternalPaging = False
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle6.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DataGridViewTextBoxColumn1.HeaderText = " "
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn1.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 172
        '
        'DGAnoDisciplina
        '
        Me.DGAnoDisciplina.AllowDrag = False
        Me.DGAnoDisciplina.AllowUserToAddRows = False
        Me.DGAnoDisciplina.AllowUserToDeleteRows = False
        Me.DGAnoDisciplina.AllowUserToResizeColumns = False
        Me.DGAnoDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGAnoDisciplina.AutoSizeRowsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DGAnoDisciplina.BackgroundColor = System.Drawing.Color.White
        Me.DGAnoDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(110, Byte), Integer)))
        Me.DGAnoDisciplina.BorderStyle = Gizmox.WebGUI.Forms.DataGridViewBorderStyle.[Single]
        Me.DGAnoDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGAnoDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGAnoDisciplina.ColumnHeadersHeight = 50
        Me.DGAnoDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNum, DataGridViewTextBoxColumn2})
        Me.DGAnoDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGAnoDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.DGAnoDisciplina.Location = New System.Drawing.Point(0, 0)
        Me.DGAnoDisciplina.Name = "DGAnoDisciplina"
        Me.DGAnoDisciplina.ReadOnly = True
        Me.DGAnoDisciplina.RowHeadersVisible = False
        Me.DGAnoDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGAnoDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGAnoDisciplina.Size = New System.Drawing.Size(177, 245)
        Me.DGAnoDisciplina.TabIndex = 0
        Me.DGAnoDisciplina.UseInternalPaging = False
        '
        'dgtNum
        '
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle10.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtNum.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtNum.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtNum.HeaderText = " "
        Me.dgtNum.Name = "dgtNum"
        Me.dgtNum.ReadOnly = True
        Me.dgtNum.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtNum.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtNum.Width = 159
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
        'ConfigurarCriteriosDisciplinaPeriodoPro
        '
        Me.Controls.Add(Me.pnlWrap)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.BarraImpressoesBasico1)
        Me.Size = New System.Drawing.Size(998, 300)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlBtn.ResumeLayout(False)
        Me.pnlLeft.ResumeLayout(False)
        CType(Me.DGModulo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DGAnoDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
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
    Friend WithEvents btnGuardar As Gizmox.WebGUI.Forms.Button

    Private WithEvents DGAnoDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNum As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn

    Friend WithEvents cbxShowOnlyVisible As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents cbxTipoPercentagem As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents Label7 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents cbxApenasInstrumentos As Gizmox.WebGUI.Forms.CheckBox
    Private WithEvents DGModulo As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BarraImpressoesBasico1 As BarraImpressoesBasico
End Class
