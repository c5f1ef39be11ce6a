<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigurarDisciplinasCurriculo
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
        Dim DataGridViewTextBoxColumn3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim dgtGrp As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JConfigurarDisciplinasCurriculo))
        Dim dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.dgtReduzido = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtSigla = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DGConfigCurriculos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDiscActiva = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtAEC = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.ckbAval = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btInfo = New Gizmox.WebGUI.Forms.Button()
        Me.chkTodos = New Gizmox.WebGUI.Forms.CheckBox()
        Me.btOrdem = New Gizmox.WebGUI.Forms.Button()
        DataGridViewTextBoxColumn3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        dgtGrp = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGConfigCurriculos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewTextBoxColumn3.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        DataGridViewTextBoxColumn3.HeaderText = " "
        DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        DataGridViewTextBoxColumn3.ReadOnly = True
        DataGridViewTextBoxColumn3.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        DataGridViewTextBoxColumn3.Width = 20
        '
        'dgtGrp
        '
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        dgtGrp.DefaultCellStyle = DataGridViewCellStyle1
        dgtGrp.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        dgtGrp.HeaderText = "Grupo"
        dgtGrp.Name = "dgtGrp"
        dgtGrp.ReadOnly = True
        dgtGrp.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        dgtGrp.Width = 50
        '
        'dgtDisciplina
        '
        dgtDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        dgtDisciplina.HeaderText = "Disciplina"
        dgtDisciplina.Name = "dgtDisciplina"
        dgtDisciplina.ReadOnly = True
        dgtDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        dgtDisciplina.Width = 305
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(776, 441)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(25, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'dgtReduzido
        '
        Me.dgtReduzido.HeaderText = "Reduzido"
        Me.dgtReduzido.MaxInputLength = 7
        Me.dgtReduzido.Name = "dgtReduzido"
        '
        'dgtSigla
        '
        Me.dgtSigla.HeaderText = "Sigla"
        Me.dgtSigla.MaxInputLength = 7
        Me.dgtSigla.Name = "dgtSigla"
        Me.dgtSigla.Width = 65
        '
        'DGConfigCurriculos
        '
        Me.DGConfigCurriculos.AllowDrag = False
        Me.DGConfigCurriculos.AllowUserToAddRows = False
        Me.DGConfigCurriculos.AllowUserToDeleteRows = False
        Me.DGConfigCurriculos.AllowUserToResizeColumns = False
        Me.DGConfigCurriculos.AllowUserToResizeRows = False
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGConfigCurriculos.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.DGConfigCurriculos.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGConfigCurriculos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGConfigCurriculos.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGConfigCurriculos.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DGConfigCurriculos.ColumnHeadersHeight = 26
        Me.DGConfigCurriculos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {dgtDisciplina, Me.dgtReduzido, Me.dgtSigla, dgtGrp, Me.dgtDiscActiva, Me.dgtOrdem, Me.dgtAEC, Me.ckbAval, DataGridViewTextBoxColumn3})
        Me.DGConfigCurriculos.CustomTemplate = "TemporarioNovoStyle"
        Me.DGConfigCurriculos.Location = New System.Drawing.Point(10, 16)
        Me.DGConfigCurriculos.Name = "DGConfigCurriculos"
        Me.DGConfigCurriculos.RowHeadersVisible = False
        Me.DGConfigCurriculos.RowHeadersWidth = 50
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGConfigCurriculos.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.DGConfigCurriculos.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGConfigCurriculos.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGConfigCurriculos.Size = New System.Drawing.Size(791, 415)
        Me.DGConfigCurriculos.TabIndex = 1
        Me.DGConfigCurriculos.UseInternalPaging = False
        '
        'dgtDiscActiva
        '
        Me.dgtDiscActiva.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDiscActiva.HeaderText = "Ativa"
        Me.dgtDiscActiva.Name = "dgtDiscActiva"
        Me.dgtDiscActiva.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDiscActiva.Width = 50
        '
        'dgtOrdem
        '
        Me.dgtOrdem.HeaderText = "Ord."
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 30
        '
        'dgtAEC
        '
        Me.dgtAEC.HeaderText = "AEC"
        Me.dgtAEC.Name = "dgtAEC"
        Me.dgtAEC.Width = 30
        '
        'ckbAval
        '
        Me.ckbAval.HeaderText = "Desconsiderar para aprovação"
        Me.ckbAval.Name = "ckbAval"
        Me.ckbAval.Width = 200
        '
        'btInfo
        '
        Me.btInfo.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btInfo.CustomTemplate = "BtnInformation"
        Me.btInfo.Location = New System.Drawing.Point(770, 16)
        Me.btInfo.Name = "btInfo"
        Me.btInfo.Size = New System.Drawing.Size(18, 18)
        Me.btInfo.TabIndex = 5
        Me.btInfo.Text = "i"
        Me.ToolTip1.SetToolTip(Me.btInfo, resources.GetString("btInfo.ToolTip"))
        '
        'chkTodos
        '
        Me.chkTodos.CustomTemplate = "TemporarioCheckBox"
        Me.chkTodos.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTodos.ForeColor = System.Drawing.Color.Blue
        Me.chkTodos.Location = New System.Drawing.Point(545, -4)
        Me.chkTodos.Name = "chkTodos"
        Me.chkTodos.Size = New System.Drawing.Size(19, 24)
        Me.chkTodos.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.chkTodos, "Ativar / desativar todas as disciplinas")
        '
        'btOrdem
        '
        Me.btOrdem.CustomTemplate = "BtSoTexto"
        Me.btOrdem.Location = New System.Drawing.Point(10, 442)
        Me.btOrdem.Name = "btOrdem"
        Me.btOrdem.Size = New System.Drawing.Size(148, 23)
        Me.btOrdem.TabIndex = 6
        Me.btOrdem.Text = "Configurar ordenação"
        Me.btOrdem.Visible = False
        '
        'JConfigurarDisciplinasCurriculo
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.DGConfigCurriculos)
        Me.Controls.Add(Me.chkTodos)
        Me.Controls.Add(Me.btOrdem)
        Me.Controls.Add(Me.btInfo)
        Me.Controls.Add(Me.BtGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(810, 475)
        Me.Text = "CONFIGURAR CURRICULO"
        CType(Me.DGConfigCurriculos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGConfigCurriculos As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDiscActiva As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents dgtReduzido As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtSigla As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtAEC As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ckbAval As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents btInfo As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btOrdem As Gizmox.WebGUI.Forms.Button
    Friend WithEvents chkTodos As Gizmox.WebGUI.Forms.CheckBox
End Class
