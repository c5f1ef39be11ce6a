<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Parametros
    Inherits InovarMais.Core.Web.UserControlBase


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Form Designer
    'It can be modified using the Form Designer.  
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
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.pnlBarraImpressao = New Gizmox.WebGUI.Forms.Panel()
        Me.BarraImpressoesParametros1 = New EnsinoBasico.BarraImpressoesBasico()
        Me.btReplicar = New Gizmox.WebGUI.Forms.Button()
        Me.btCopiar = New Gizmox.WebGUI.Forms.Button()
        Me.lblCurriculo = New Gizmox.WebGUI.Forms.Label()
        Me.pnlOpcoes = New Gizmox.WebGUI.Forms.Panel()
        Me.DisciplinasDoCurso_Parametros = New DisciplinasDoCurso()
        Me.pnlConfigParametros = New Gizmox.WebGUI.Forms.Panel()
        Me.PASuport = New Gizmox.WebGUI.Forms.Panel()
        Me.pnlParametros = New Gizmox.WebGUI.Forms.Panel()
        Me.DGParametrosPorDisciplina = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtParametro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtcmbDominio = New Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn()
        Me.dgtPK_ParametroCurriculoDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.Panel4 = New Gizmox.WebGUI.Forms.Panel()
        Me.btGravarParametro = New Gizmox.WebGUI.Forms.Button()
        Me.Panel3 = New Gizmox.WebGUI.Forms.Panel()
        Me.btCopiarParametros = New Gizmox.WebGUI.Forms.Button()
        Me.btConfigurarDominios = New Gizmox.WebGUI.Forms.Button()
        Me.btNovoParametro = New Gizmox.WebGUI.Forms.Button()
        Me.btApagarParametro = New Gizmox.WebGUI.Forms.Button()
        Me.pnlBarraImpressao.SuspendLayout()
        Me.pnlOpcoes.SuspendLayout()
        Me.pnlConfigParametros.SuspendLayout()
        Me.PASuport.SuspendLayout()
        Me.pnlParametros.SuspendLayout()
        CType(Me.DGParametrosPorDisciplina, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBarraImpressao
        '
        Me.pnlBarraImpressao.Controls.Add(Me.BarraImpressoesParametros1)
        Me.pnlBarraImpressao.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.pnlBarraImpressao.Location = New System.Drawing.Point(0, 286)
        Me.pnlBarraImpressao.Name = "pnlBarraImpressao"
        Me.pnlBarraImpressao.Size = New System.Drawing.Size(992, 24)
        Me.pnlBarraImpressao.TabIndex = 0
        '
        'BarraImpressoesParametros1
        '
        Me.BarraImpressoesParametros1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.BarraImpressoesParametros1.CustomTemplate = "BarraImpressao"
        Me.BarraImpressoesParametros1.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.BarraImpressoesParametros1.Location = New System.Drawing.Point(0, 1)
        Me.BarraImpressoesParametros1.Name = "BarraImpressoesParametros1"
        Me.BarraImpressoesParametros1.Size = New System.Drawing.Size(992, 23)
        Me.BarraImpressoesParametros1.TabIndex = 1
        '
        'btReplicar
        '
        Me.btReplicar.BackColor = System.Drawing.Color.White
        Me.btReplicar.CustomTemplate = "BtSoTexto"
        Me.btReplicar.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.btReplicar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btReplicar.ForeColor = System.Drawing.Color.Blue
        Me.btReplicar.Location = New System.Drawing.Point(768, 0)
        Me.btReplicar.Name = "btReplicar"
        Me.btReplicar.Size = New System.Drawing.Size(125, 28)
        Me.btReplicar.TabIndex = 3
        Me.btReplicar.Text = "Copiar de um curso"
        '
        'btCopiar
        '
        Me.btCopiar.BackColor = System.Drawing.Color.White
        Me.btCopiar.CustomTemplate = "BtSoTexto"
        Me.btCopiar.Dock = Gizmox.WebGUI.Forms.DockStyle.Right
        Me.btCopiar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopiar.ForeColor = System.Drawing.Color.Blue
        Me.btCopiar.Location = New System.Drawing.Point(893, 0)
        Me.btCopiar.Name = "btCopiar"
        Me.btCopiar.Size = New System.Drawing.Size(94, 28)
        Me.btCopiar.TabIndex = 3
        Me.btCopiar.Text = "Copiar para..."
        '
        'lblCurriculo
        '
        Me.lblCurriculo.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.lblCurriculo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurriculo.Location = New System.Drawing.Point(0, 0)
        Me.lblCurriculo.Margin = New Gizmox.WebGUI.Forms.Padding(5, 0, 0, 5)
        Me.lblCurriculo.Name = "lblCurriculo"
        Me.lblCurriculo.Size = New System.Drawing.Size(745, 28)
        Me.lblCurriculo.TabIndex = 0
        Me.lblCurriculo.Text = "Curriculo"
        Me.lblCurriculo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlOpcoes
        '
        Me.pnlOpcoes.Controls.Add(Me.btReplicar)
        Me.pnlOpcoes.Controls.Add(Me.btCopiar)
        Me.pnlOpcoes.Controls.Add(Me.lblCurriculo)
        Me.pnlOpcoes.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlOpcoes.DockPadding.Right = 5
        Me.pnlOpcoes.Location = New System.Drawing.Point(0, 0)
        Me.pnlOpcoes.Name = "pnlOpcoes"
        Me.pnlOpcoes.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, 5, 0)
        Me.pnlOpcoes.Size = New System.Drawing.Size(992, 28)
        Me.pnlOpcoes.TabIndex = 6
        '
        'DisciplinasDoCurso_Parametros
        '
        Me.DisciplinasDoCurso_Parametros.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.DisciplinasDoCurso_Parametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.DisciplinasDoCurso_Parametros.DockPadding.Left = 3
        Me.DisciplinasDoCurso_Parametros.Location = New System.Drawing.Point(0, 28)
        Me.DisciplinasDoCurso_Parametros.Name = "DisciplinasDoCurso_Parametros"
        Me.DisciplinasDoCurso_Parametros.Padding = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.DisciplinasDoCurso_Parametros.Size = New System.Drawing.Size(311, 258)
        Me.DisciplinasDoCurso_Parametros.TabIndex = 0
        '
        'pnlConfigParametros
        '
        Me.pnlConfigParametros.Controls.Add(Me.PASuport)
        Me.pnlConfigParametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlConfigParametros.Location = New System.Drawing.Point(311, 28)
        Me.pnlConfigParametros.Name = "pnlConfigParametros"
        Me.pnlConfigParametros.Size = New System.Drawing.Size(681, 258)
        Me.pnlConfigParametros.TabIndex = 7
        '
        'PASuport
        '
        Me.PASuport.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.PASuport.Controls.Add(Me.pnlParametros)
        Me.PASuport.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.PASuport.DockPadding.Left = 10
        Me.PASuport.DockPadding.Right = 5
        Me.PASuport.Location = New System.Drawing.Point(0, 0)
        Me.PASuport.Name = "PASuport"
        Me.PASuport.Padding = New Gizmox.WebGUI.Forms.Padding(10, 0, 5, 0)
        Me.PASuport.Size = New System.Drawing.Size(681, 258)
        Me.PASuport.TabIndex = 0
        '
        'pnlParametros
        '
        Me.pnlParametros.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.pnlParametros.Controls.Add(Me.DGParametrosPorDisciplina)
        Me.pnlParametros.Controls.Add(Me.Panel4)
        Me.pnlParametros.Controls.Add(Me.Panel3)
        Me.pnlParametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlParametros.Location = New System.Drawing.Point(10, 0)
        Me.pnlParametros.Name = "pnlParametros"
        Me.pnlParametros.Size = New System.Drawing.Size(666, 258)
        Me.pnlParametros.TabIndex = 0
        Me.pnlParametros.Visible = False
        '
        'DGParametrosPorDisciplina
        '
        Me.DGParametrosPorDisciplina.AllowDrag = False
        Me.DGParametrosPorDisciplina.AllowDragTargetsPropagation = False
        Me.DGParametrosPorDisciplina.AllowUserToAddRows = False
        Me.DGParametrosPorDisciplina.AllowUserToDeleteRows = False
        Me.DGParametrosPorDisciplina.AllowUserToResizeColumns = False
        Me.DGParametrosPorDisciplina.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametrosPorDisciplina.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGParametrosPorDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGParametrosPorDisciplina.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DGParametrosPorDisciplina.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.SunkenHorizontal
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGParametrosPorDisciplina.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGParametrosPorDisciplina.ColumnHeadersHeight = 26
        Me.DGParametrosPorDisciplina.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtParametro, Me.dgtOrdem, Me.dgtcmbDominio, Me.dgtPK_ParametroCurriculoDisciplina, Me.DataGridViewTextBoxColumn2})
        Me.DGParametrosPorDisciplina.CustomTemplate = "TemporarioNovoStyle"
        Me.DGParametrosPorDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DGParametrosPorDisciplina.Location = New System.Drawing.Point(0, 25)
        Me.DGParametrosPorDisciplina.MultiSelect = False
        Me.DGParametrosPorDisciplina.Name = "DGParametrosPorDisciplina"
        Me.DGParametrosPorDisciplina.RowHeadersVisible = False
        Me.DGParametrosPorDisciplina.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametrosPorDisciplina.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGParametrosPorDisciplina.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGParametrosPorDisciplina.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGParametrosPorDisciplina.Size = New System.Drawing.Size(666, 193)
        Me.DGParametrosPorDisciplina.TabIndex = 0
        Me.DGParametrosPorDisciplina.UseInternalPaging = False
        '
        'dgtParametro
        '
        Me.dgtParametro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtParametro.DataPropertyName = "Parametro"
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
        Me.dgtParametro.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtParametro.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtParametro.HeaderText = "Parâmetro"
        Me.dgtParametro.Name = "dgtParametro"
        Me.dgtParametro.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtParametro.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgtOrdem
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 50
        '
        'dgtcmbDominio
        '
        Me.dgtcmbDominio.AutoComplete = False
        Me.dgtcmbDominio.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgtcmbDominio.DataPropertyName = "FK_AreaParametroCurriculoDisciplina"
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtcmbDominio.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtcmbDominio.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtcmbDominio.DisplayStyle = Gizmox.WebGUI.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.dgtcmbDominio.HeaderText = "Domínio"
        Me.dgtcmbDominio.Name = "dgtcmbDominio"
        Me.dgtcmbDominio.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dgtcmbDominio.Width = 150
        '
        'dgtPK_ParametroCurriculoDisciplina
        '
        Me.dgtPK_ParametroCurriculoDisciplina.DataPropertyName = "PK_ParametroCurriculoDisciplina"
        Me.dgtPK_ParametroCurriculoDisciplina.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtPK_ParametroCurriculoDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtPK_ParametroCurriculoDisciplina.HeaderText = "PK_ParametroCurriculoDisciplina"
        Me.dgtPK_ParametroCurriculoDisciplina.Name = "dgtPK_ParametroCurriculoDisciplina"
        Me.dgtPK_ParametroCurriculoDisciplina.ReadOnly = True
        Me.dgtPK_ParametroCurriculoDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtPK_ParametroCurriculoDisciplina.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn2.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.DataGridViewTextBoxColumn2.HeaderText = " "
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.Width = 20
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btGravarParametro)
        Me.Panel4.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 218)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(666, 40)
        Me.Panel4.TabIndex = 5
        '
        'btGravarParametro
        '
        Me.btGravarParametro.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btGravarParametro.BackColor = System.Drawing.Color.White
        Me.btGravarParametro.CustomTemplate = "BtGravarGrandeInativo"
        Me.btGravarParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravarParametro.ForeColor = System.Drawing.Color.Blue
        Me.btGravarParametro.Location = New System.Drawing.Point(594, 3)
        Me.btGravarParametro.Name = "btGravarParametro"
        Me.btGravarParametro.Size = New System.Drawing.Size(72, 29)
        Me.btGravarParametro.TabIndex = 3
        Me.btGravarParametro.Text = "G"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.btCopiarParametros)
        Me.Panel3.Controls.Add(Me.btConfigurarDominios)
        Me.Panel3.Controls.Add(Me.btNovoParametro)
        Me.Panel3.Controls.Add(Me.btApagarParametro)
        Me.Panel3.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(666, 25)
        Me.Panel3.TabIndex = 4
        '
        'btCopiarParametros
        '
        Me.btCopiarParametros.BackColor = System.Drawing.Color.White
        Me.btCopiarParametros.CustomTemplate = "BtSoTexto"
        Me.btCopiarParametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.btCopiarParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopiarParametros.ForeColor = System.Drawing.Color.Blue
        Me.btCopiarParametros.Location = New System.Drawing.Point(0, 0)
        Me.btCopiarParametros.Name = "btCopiarParametros"
        Me.btCopiarParametros.Size = New System.Drawing.Size(153, 25)
        Me.btCopiarParametros.TabIndex = 3
        Me.btCopiarParametros.Text = "Recuperar parâmetros"
        '
        'btConfigurarDominios
        '
        Me.btConfigurarDominios.BackColor = System.Drawing.Color.White
        Me.btConfigurarDominios.CustomTemplate = "BtSoTexto"
        Me.btConfigurarDominios.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigurarDominios.ForeColor = System.Drawing.Color.Blue
        Me.btConfigurarDominios.Location = New System.Drawing.Point(303, 0)
        Me.btConfigurarDominios.Name = "btConfigurarDominios"
        Me.btConfigurarDominios.Size = New System.Drawing.Size(137, 25)
        Me.btConfigurarDominios.TabIndex = 1
        Me.btConfigurarDominios.Text = "Configurar domínios"
        '
        'btNovoParametro
        '
        Me.btNovoParametro.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btNovoParametro.BackColor = System.Drawing.Color.White
        Me.btNovoParametro.CustomTemplate = "BtAdicionar_Style"
        Me.btNovoParametro.Enabled = False
        Me.btNovoParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btNovoParametro.ForeColor = System.Drawing.Color.Blue
        Me.btNovoParametro.Location = New System.Drawing.Point(298, 0)
        Me.btNovoParametro.Name = "btNovoParametro"
        Me.btNovoParametro.Size = New System.Drawing.Size(23, 25)
        Me.btNovoParametro.TabIndex = 2
        Me.btNovoParametro.Text = "+"
        '
        'btApagarParametro
        '
        Me.btApagarParametro.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btApagarParametro.BackColor = System.Drawing.Color.White
        Me.btApagarParametro.CustomTemplate = "BtApagar_Style"
        Me.btApagarParametro.Enabled = False
        Me.btApagarParametro.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btApagarParametro.ForeColor = System.Drawing.Color.Blue
        Me.btApagarParametro.Location = New System.Drawing.Point(321, 0)
        Me.btApagarParametro.Name = "btApagarParametro"
        Me.btApagarParametro.Size = New System.Drawing.Size(23, 25)
        Me.btApagarParametro.TabIndex = 3
        Me.btApagarParametro.Text = "X"
        '
        'Parametros
        '
        Me.Controls.Add(Me.pnlConfigParametros)
        Me.Controls.Add(Me.DisciplinasDoCurso_Parametros)
        Me.Controls.Add(Me.pnlOpcoes)
        Me.Controls.Add(Me.pnlBarraImpressao)
        Me.Margin = New Gizmox.WebGUI.Forms.Padding(0, 5, 0, 0)
        Me.Size = New System.Drawing.Size(992, 310)
        Me.pnlBarraImpressao.ResumeLayout(False)
        Me.pnlOpcoes.ResumeLayout(False)
        Me.pnlConfigParametros.ResumeLayout(False)
        Me.PASuport.ResumeLayout(False)
        Me.pnlParametros.ResumeLayout(False)
        CType(Me.DGParametrosPorDisciplina, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlBarraImpressao As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents BarraImpressoesParametros1 As EnsinoBasico.BarraImpressoesBasico
    Friend WithEvents btReplicar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btCopiar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblCurriculo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents pnlOpcoes As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents DisciplinasDoCurso_Parametros As DisciplinasDoCurso
    Friend WithEvents pnlConfigParametros As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents PASuport As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents pnlParametros As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents DGParametrosPorDisciplina As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtParametro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtcmbDominio As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
    Friend WithEvents dgtPK_ParametroCurriculoDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel4 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btGravarParametro As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Panel3 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btCopiarParametros As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btConfigurarDominios As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btNovoParametro As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btApagarParametro As Gizmox.WebGUI.Forms.Button
End Class
