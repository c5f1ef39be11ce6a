<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEquivalenciasProfissional_MISI
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Gizmox WebGUI (Windows) Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Gizmox WebGUI (Windows) Form Designer
    'It can be modified using the Gizmox WebGUI (Windows) Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim dataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim label2 As Gizmox.WebGUI.Forms.Label
        Dim label3 As Gizmox.WebGUI.Forms.Label
        Me.btGravar = New Gizmox.WebGUI.Forms.Button()
        Me.lblTurma = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.chkAplicarParametros = New Gizmox.WebGUI.Forms.CheckBox()
        Me.DGEquivalenciasMISI = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplinasEnsinoBasico = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgcmbDisciplinasMISI = New Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn()
        Me.dgtParametro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtExportarDisciplinaMISI = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgCodigoMisiInicial = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.cmbTurma = New Gizmox.WebGUI.Forms.ComboBox()
        Me.chkNaoExportaTurma = New Gizmox.WebGUI.Forms.CheckBox()
        Me.cmbTipoContrato = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lblTipoContrato = New Gizmox.WebGUI.Forms.Label()
        Me.lblCursoCEFMISI = New Gizmox.WebGUI.Forms.Label()
        Me.cmbCursoCEF = New Gizmox.WebGUI.Forms.ComboBox()
        Me.PACei = New Gizmox.WebGUI.Forms.Panel()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.cmbCursosCEFVoc = New Gizmox.WebGUI.Forms.ComboBox()
        Me.pnlCursosArtisticos = New Gizmox.WebGUI.Forms.Panel()
        Me.cmbCursosArtisticos = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbVocSec = New Gizmox.WebGUI.Forms.ComboBox()
        Me.PAVocSec = New Gizmox.WebGUI.Forms.Panel()
        Me.colPesquisaDisciplinaMISI = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        dataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        label2 = New Gizmox.WebGUI.Forms.Label()
        label3 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.DGEquivalenciasMISI, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PACei.SuspendLayout()
        Me.pnlCursosArtisticos.SuspendLayout()
        Me.PAVocSec.SuspendLayout()
        Me.SuspendLayout()
        '
        'dataGridViewTextBoxColumn1
        '
        dataGridViewTextBoxColumn1.HeaderText = " "
        dataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        dataGridViewTextBoxColumn1.ReadOnly = True
        dataGridViewTextBoxColumn1.Width = 20
        '
        'label2
        '
        label2.CustomTemplate = "TemporarioLegendas"
        label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        label2.ForeColor = System.Drawing.Color.Blue
        label2.Location = New System.Drawing.Point(36, 0)
        label2.Name = "Label2"
        label2.Size = New System.Drawing.Size(270, 25)
        label2.TabIndex = 0
        label2.Text = "Tipo de curso artistico para Exportação MISI  "
        label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label3
        '
        label3.CustomTemplate = "TemporarioLegendas"
        label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        label3.ForeColor = System.Drawing.Color.Blue
        label3.Location = New System.Drawing.Point(36, 0)
        label3.Name = "Label3"
        label3.Size = New System.Drawing.Size(264, 25)
        label3.TabIndex = 0
        label3.Text = "Área de formação vocacional secundário"
        label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btGravar
        '
        Me.btGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomTemplate = "BtGravar_Style"
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(701, 457)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(26, 25)
        Me.btGravar.TabIndex = 0
        Me.btGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btGravar, "Guardar")
        '
        'lblTurma
        '
        Me.lblTurma.CustomTemplate = "TemporarioLegendas"
        Me.lblTurma.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTurma.ForeColor = System.Drawing.Color.Blue
        Me.lblTurma.Location = New System.Drawing.Point(0, 9)
        Me.lblTurma.Name = "lblTurma"
        Me.lblTurma.Size = New System.Drawing.Size(49, 23)
        Me.lblTurma.TabIndex = 0
        Me.lblTurma.Text = "Turma"
        Me.lblTurma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkAplicarParametros
        '
        Me.chkAplicarParametros.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAplicarParametros.CustomTemplate = "TemporarioCheckBox TextoAEsquerdaDaCheckBox TextoPretoCheckBox"
        Me.chkAplicarParametros.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAplicarParametros.ForeColor = System.Drawing.Color.Blue
        Me.chkAplicarParametros.Location = New System.Drawing.Point(12, 279)
        Me.chkAplicarParametros.Name = "chkAplicarParametros"
        Me.chkAplicarParametros.Size = New System.Drawing.Size(690, 27)
        Me.chkAplicarParametros.TabIndex = 9
        Me.chkAplicarParametros.Text = "Aplicar este(s) parâmetro(s) às mesmas disciplinas das turmas do mesmo nível de e" &
    "nsino (quando ainda não existam associações)"
        Me.chkAplicarParametros.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.chkAplicarParametros, "Copiar os parâmetros para as restantes disciplinas das turmas (quando ainda não ex" &
        "istam associações)")
        '
        'DGEquivalenciasMISI
        '
        Me.DGEquivalenciasMISI.AllowDrag = False
        Me.DGEquivalenciasMISI.AllowUserToAddRows = False
        Me.DGEquivalenciasMISI.AllowUserToDeleteRows = False
        Me.DGEquivalenciasMISI.AllowUserToResizeColumns = False
        Me.DGEquivalenciasMISI.AllowUserToResizeRows = False
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEquivalenciasMISI.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle7
        Me.DGEquivalenciasMISI.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGEquivalenciasMISI.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle8.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGEquivalenciasMISI.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DGEquivalenciasMISI.ColumnHeadersHeight = 26
        Me.DGEquivalenciasMISI.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplinasEnsinoBasico, Me.dgcmbDisciplinasMISI, Me.colPesquisaDisciplinaMISI, Me.dgtParametro, Me.dgtExportarDisciplinaMISI, Me.dgCodigoMisiInicial, dataGridViewTextBoxColumn1})
        Me.DGEquivalenciasMISI.CustomTemplate = "TemporarioNovoStyle"
        Me.DGEquivalenciasMISI.Location = New System.Drawing.Point(12, 45)
        Me.DGEquivalenciasMISI.Name = "DGEquivalenciasMISI"
        Me.DGEquivalenciasMISI.RowHeadersVisible = False
        Me.DGEquivalenciasMISI.RowHeadersWidth = 50
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEquivalenciasMISI.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.DGEquivalenciasMISI.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGEquivalenciasMISI.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGEquivalenciasMISI.Size = New System.Drawing.Size(715, 219)
        Me.DGEquivalenciasMISI.TabIndex = 0
        Me.DGEquivalenciasMISI.UseInternalPaging = False
        '
        'dgtDisciplinasEnsinoBasico
        '
        Me.dgtDisciplinasEnsinoBasico.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtDisciplinasEnsinoBasico.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtDisciplinasEnsinoBasico.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplinasEnsinoBasico.HeaderText = "Disciplina na turma"
        Me.dgtDisciplinasEnsinoBasico.Name = "dgtDisciplinasEnsinoBasico"
        Me.dgtDisciplinasEnsinoBasico.ReadOnly = True
        Me.dgtDisciplinasEnsinoBasico.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplinasEnsinoBasico.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtDisciplinasEnsinoBasico.Width = 235
        '
        'dgcmbDisciplinasMISI
        '
        Me.dgcmbDisciplinasMISI.AutoComplete = False
        Me.dgcmbDisciplinasMISI.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgcmbDisciplinasMISI.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgcmbDisciplinasMISI.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgcmbDisciplinasMISI.DisplayStyleForCurrentCellOnly = True
        Me.dgcmbDisciplinasMISI.DropDownWidth = 420
        Me.dgcmbDisciplinasMISI.HeaderText = "Disciplinas MISI"
        Me.dgcmbDisciplinasMISI.MaxDropDownItems = 10
        Me.dgcmbDisciplinasMISI.Name = "dgcmbDisciplinasMISI"
        Me.dgcmbDisciplinasMISI.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgcmbDisciplinasMISI.Width = 270
        '
        'dgtParametro
        '
        Me.dgtParametro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtParametro.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgtParametro.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtParametro.HeaderText = "Parâmetro"
        Me.dgtParametro.Name = "dgtParametro"
        Me.dgtParametro.ReadOnly = True
        Me.dgtParametro.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtParametro.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgtParametro.Width = 120
        '
        'dgtExportarDisciplinaMISI
        '
        Me.dgtExportarDisciplinaMISI.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtExportarDisciplinaMISI.HeaderText = "Exp. MISI"
        Me.dgtExportarDisciplinaMISI.Name = "dgtExportarDisciplinaMISI"
        Me.dgtExportarDisciplinaMISI.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtExportarDisciplinaMISI.ToolTipText = "Exportar Disciplina para o MISI"
        Me.dgtExportarDisciplinaMISI.Width = 70
        '
        'dgCodigoMisiInicial
        '
        Me.dgCodigoMisiInicial.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgCodigoMisiInicial.HeaderText = "CodigoMISIInicial"
        Me.dgCodigoMisiInicial.Name = "dgCodigoMisiInicial"
        Me.dgCodigoMisiInicial.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgCodigoMisiInicial.Visible = False
        '
        'cmbTurma
        '
        Me.cmbTurma.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbTurma.CustomTemplate = "TemporarioComboBox"
        Me.cmbTurma.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbTurma.Location = New System.Drawing.Point(55, 10)
        Me.cmbTurma.Name = "cmbTurma"
        Me.cmbTurma.Size = New System.Drawing.Size(588, 21)
        Me.cmbTurma.TabIndex = 3
        '
        'chkNaoExportaTurma
        '
        Me.chkNaoExportaTurma.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNaoExportaTurma.CustomTemplate = "TemporarioCheckBox TextoAEsquerdaDaCheckBox TextoPretoCheckBox"
        Me.chkNaoExportaTurma.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNaoExportaTurma.ForeColor = System.Drawing.Color.Blue
        Me.chkNaoExportaTurma.Location = New System.Drawing.Point(468, 313)
        Me.chkNaoExportaTurma.Name = "chkNaoExportaTurma"
        Me.chkNaoExportaTurma.Size = New System.Drawing.Size(233, 18)
        Me.chkNaoExportaTurma.TabIndex = 9
        Me.chkNaoExportaTurma.Text = "Não exportar esta turma para o MISI"
        Me.chkNaoExportaTurma.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNaoExportaTurma.Visible = False
        '
        'cmbTipoContrato
        '
        Me.cmbTipoContrato.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbTipoContrato.CustomTemplate = "TemporarioComboBox"
        Me.cmbTipoContrato.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipoContrato.Location = New System.Drawing.Point(541, 368)
        Me.cmbTipoContrato.Name = "cmbTipoContrato"
        Me.cmbTipoContrato.Size = New System.Drawing.Size(161, 21)
        Me.cmbTipoContrato.TabIndex = 3
        '
        'lblTipoContrato
        '
        Me.lblTipoContrato.CustomTemplate = "TemporarioLegendas"
        Me.lblTipoContrato.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoContrato.ForeColor = System.Drawing.Color.Blue
        Me.lblTipoContrato.Location = New System.Drawing.Point(414, 368)
        Me.lblTipoContrato.Name = "lblTipoContrato"
        Me.lblTipoContrato.Size = New System.Drawing.Size(121, 23)
        Me.lblTipoContrato.TabIndex = 0
        Me.lblTipoContrato.Text = "Tipo contrato ME"
        Me.lblTipoContrato.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCursoCEFMISI
        '
        Me.lblCursoCEFMISI.CustomTemplate = "TemporarioLegendas"
        Me.lblCursoCEFMISI.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCursoCEFMISI.ForeColor = System.Drawing.Color.Blue
        Me.lblCursoCEFMISI.Location = New System.Drawing.Point(161, 341)
        Me.lblCursoCEFMISI.Name = "lblCursoCEFMISI"
        Me.lblCursoCEFMISI.Size = New System.Drawing.Size(154, 23)
        Me.lblCursoCEFMISI.TabIndex = 0
        Me.lblCursoCEFMISI.Text = "Curso MISI"
        Me.lblCursoCEFMISI.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblCursoCEFMISI.Visible = False
        '
        'cmbCursoCEF
        '
        Me.cmbCursoCEF.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbCursoCEF.CustomTemplate = "TemporarioComboBox"
        Me.cmbCursoCEF.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCursoCEF.Location = New System.Drawing.Point(321, 341)
        Me.cmbCursoCEF.Name = "cmbCursoCEF"
        Me.cmbCursoCEF.Size = New System.Drawing.Size(381, 21)
        Me.cmbCursoCEF.TabIndex = 3
        Me.cmbCursoCEF.Visible = False
        '
        'PACei
        '
        Me.PACei.Controls.Add(Me.Label1)
        Me.PACei.Controls.Add(Me.cmbCursosCEFVoc)
        Me.PACei.Location = New System.Drawing.Point(125, 341)
        Me.PACei.Name = "PACei"
        Me.PACei.Size = New System.Drawing.Size(584, 23)
        Me.PACei.TabIndex = 10
        Me.PACei.Visible = False
        '
        'Label1
        '
        Me.Label1.CustomTemplate = "TemporarioLegendas"
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(157, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(246, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tipo de curso para Exportação MISI"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbCursosCEFVoc
        '
        Me.cmbCursosCEFVoc.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbCursosCEFVoc.CustomTemplate = "TemporarioComboBox"
        Me.cmbCursosCEFVoc.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCursosCEFVoc.Location = New System.Drawing.Point(416, 1)
        Me.cmbCursosCEFVoc.Name = "cmbCursosCEFVoc"
        Me.cmbCursosCEFVoc.Size = New System.Drawing.Size(161, 21)
        Me.cmbCursosCEFVoc.TabIndex = 3
        '
        'pnlCursosArtisticos
        '
        Me.pnlCursosArtisticos.Controls.Add(Me.cmbCursosArtisticos)
        Me.pnlCursosArtisticos.Controls.Add(label2)
        Me.pnlCursosArtisticos.Location = New System.Drawing.Point(125, 391)
        Me.pnlCursosArtisticos.Name = "pnlCursosArtisticos"
        Me.pnlCursosArtisticos.Size = New System.Drawing.Size(584, 25)
        Me.pnlCursosArtisticos.TabIndex = 11
        Me.pnlCursosArtisticos.Visible = False
        '
        'cmbCursosArtisticos
        '
        Me.cmbCursosArtisticos.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbCursosArtisticos.CustomTemplate = "TemporarioComboBox"
        Me.cmbCursosArtisticos.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCursosArtisticos.FormattingEnabled = True
        Me.cmbCursosArtisticos.Location = New System.Drawing.Point(306, 3)
        Me.cmbCursosArtisticos.Name = "cmbCursosArtisticos"
        Me.cmbCursosArtisticos.Size = New System.Drawing.Size(270, 21)
        Me.cmbCursosArtisticos.TabIndex = 1
        '
        'cmbVocSec
        '
        Me.cmbVocSec.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbVocSec.CustomTemplate = "TemporarioComboBox"
        Me.cmbVocSec.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbVocSec.FormattingEnabled = True
        Me.cmbVocSec.Location = New System.Drawing.Point(307, 3)
        Me.cmbVocSec.Name = "cmbVocSec"
        Me.cmbVocSec.Size = New System.Drawing.Size(270, 21)
        Me.cmbVocSec.TabIndex = 1
        '
        'PAVocSec
        '
        Me.PAVocSec.Controls.Add(Me.cmbVocSec)
        Me.PAVocSec.Controls.Add(label3)
        Me.PAVocSec.Location = New System.Drawing.Point(125, 391)
        Me.PAVocSec.Name = "PAVocSec"
        Me.PAVocSec.Size = New System.Drawing.Size(584, 25)
        Me.PAVocSec.TabIndex = 11
        Me.PAVocSec.Visible = False
        '
        'colPesquisaDisciplinaMISI
        '
        Me.colPesquisaDisciplinaMISI.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colPesquisaDisciplinaMISI.HeaderText = "  "
        Me.colPesquisaDisciplinaMISI.Name = "colPesquisaDisciplinaMISI"
        Me.colPesquisaDisciplinaMISI.ReadOnly = True
        Me.colPesquisaDisciplinaMISI.Width = 20
        '
        'JEquivalenciasProfissional_MISI
        '
        Me.BackColor = System.Drawing.Color.Empty
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Empty)
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.PAVocSec)
        Me.Controls.Add(Me.pnlCursosArtisticos)
        Me.Controls.Add(Me.cmbCursoCEF)
        Me.Controls.Add(Me.lblTipoContrato)
        Me.Controls.Add(Me.cmbTipoContrato)
        Me.Controls.Add(Me.chkNaoExportaTurma)
        Me.Controls.Add(Me.chkAplicarParametros)
        Me.Controls.Add(Me.cmbTurma)
        Me.Controls.Add(Me.lblTurma)
        Me.Controls.Add(Me.DGEquivalenciasMISI)
        Me.Controls.Add(Me.lblCursoCEFMISI)
        Me.Controls.Add(Me.PACei)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(735, 491)
        Me.Text = "TABELA DE CORRESPONDÊNCIAS DE DISCIPLINAS DO MISI"
        CType(Me.DGEquivalenciasMISI, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PACei.ResumeLayout(False)
        Me.pnlCursosArtisticos.ResumeLayout(False)
        Me.PAVocSec.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents DGEquivalenciasMISI As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDisciplinasEnsinoBasico As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgcmbDisciplinasMISI As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
    Private WithEvents dgtParametro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents cmbTurma As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lblTurma As Gizmox.WebGUI.Forms.Label
    Private WithEvents dgCodigoMisiInicial As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents chkAplicarParametros As Gizmox.WebGUI.Forms.CheckBox
    Private WithEvents dgtExportarDisciplinaMISI As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents chkNaoExportaTurma As Gizmox.WebGUI.Forms.CheckBox
    Private WithEvents cmbTipoContrato As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lblTipoContrato As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblCursoCEFMISI As Gizmox.WebGUI.Forms.Label
    Private WithEvents cmbCursoCEF As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbCursosCEFVoc As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Private WithEvents PACei As Gizmox.WebGUI.Forms.Panel
    Private WithEvents pnlCursosArtisticos As Gizmox.WebGUI.Forms.Panel
    Private WithEvents cmbCursosArtisticos As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbVocSec As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents PAVocSec As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents colPesquisaDisciplinaMISI As Gizmox.WebGUI.Forms.DataGridViewImageColumn
End Class
