<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CriarEditarInstrumntosDeAvaliacao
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
        Me.lvInstrumentosDeAvaliacao = New Gizmox.WebGUI.Forms.ListView
        Me.ColumnHeader1 = New Gizmox.WebGUI.Forms.ColumnHeader
        Me.btnAdicionar = New Gizmox.WebGUI.Forms.Button
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel
        Me.Label1 = New Gizmox.WebGUI.Forms.Label
        Me.btnCopiarAnoLetivoAnterior = New Gizmox.WebGUI.Forms.Button
        Me.rbtSim = New Gizmox.WebGUI.Forms.RadioButton
        Me.rbtNao = New Gizmox.WebGUI.Forms.RadioButton
        Me.pnlwrap = New Gizmox.WebGUI.Forms.Panel
        Me.pnlHeader.SuspendLayout()
        Me.pnlwrap.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvInstrumentosDeAvaliacao
        '
        Me.lvInstrumentosDeAvaliacao.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.lvInstrumentosDeAvaliacao.Columns.AddRange(New Gizmox.WebGUI.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvInstrumentosDeAvaliacao.DataMember = Nothing
        Me.lvInstrumentosDeAvaliacao.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.lvInstrumentosDeAvaliacao.HeaderStyle = Gizmox.WebGUI.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvInstrumentosDeAvaliacao.Location = New System.Drawing.Point(0, 0)
        Me.lvInstrumentosDeAvaliacao.MultiSelect = False
        Me.lvInstrumentosDeAvaliacao.Name = "lvInstrumentosDeAvaliacao"
        Me.lvInstrumentosDeAvaliacao.ShowItemToolTips = True
        Me.lvInstrumentosDeAvaliacao.Size = New System.Drawing.Size(989, 605)
        Me.lvInstrumentosDeAvaliacao.TabIndex = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Instrumento"
        Me.ColumnHeader1.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Text
        Me.ColumnHeader1.Width = 375
        '
        'btnAdicionar
        '
        Me.btnAdicionar.BackColor = System.Drawing.Color.White
        Me.btnAdicionar.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdicionar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdicionar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnAdicionar.Location = New System.Drawing.Point(114, 0)
        Me.btnAdicionar.Name = "btnAdicionar"
        Me.btnAdicionar.Size = New System.Drawing.Size(23, 23)
        Me.btnAdicionar.TabIndex = 1
        Me.btnAdicionar.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdicionar, "Adicionar instrumento")
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGravar.Location = New System.Drawing.Point(157, 1)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 23)
        Me.btnGravar.TabIndex = 1
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.btnCopiarAnoLetivoAnterior)
        Me.pnlHeader.Controls.Add(Me.rbtSim)
        Me.pnlHeader.Controls.Add(Me.rbtNao)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(5, 5)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(989, 43)
        Me.pnlHeader.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.CustomTemplate = "TemporarioLegendas"
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!)
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(-9, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(460, 18)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "É permitido fazer registos de instrumentos de avaliação de períodos letivos ante" & _
            "riores?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCopiarAnoLetivoAnterior
        '
        Me.btnCopiarAnoLetivoAnterior.CustomStyle = "F"
        Me.btnCopiarAnoLetivoAnterior.CustomTemplate = "BtSoTexto"
        Me.btnCopiarAnoLetivoAnterior.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btnCopiarAnoLetivoAnterior.Location = New System.Drawing.Point(712, 8)
        Me.btnCopiarAnoLetivoAnterior.Name = "btnCopiarAnoLetivoAnterior"
        Me.btnCopiarAnoLetivoAnterior.Size = New System.Drawing.Size(274, 23)
        Me.btnCopiarAnoLetivoAnterior.TabIndex = 8
        Me.btnCopiarAnoLetivoAnterior.Text = "Copiar instrumentos do ano letivo anterior"
        '
        'rbtSim
        '
        Me.rbtSim.CustomTemplate = "TemporarioRadioButtonStyler"
        Me.rbtSim.ForeColor = System.Drawing.Color.Blue
        Me.rbtSim.Location = New System.Drawing.Point(458, 11)
        Me.rbtSim.Name = "rbtSim"
        Me.rbtSim.Size = New System.Drawing.Size(41, 17)
        Me.rbtSim.TabIndex = 6
        Me.rbtSim.Text = "Sim"
        '
        'rbtNao
        '
        Me.rbtNao.CustomTemplate = "TemporarioRadioButtonStyler"
        Me.rbtNao.ForeColor = System.Drawing.Color.Blue
        Me.rbtNao.Location = New System.Drawing.Point(505, 11)
        Me.rbtNao.Name = "rbtNao"
        Me.rbtNao.Size = New System.Drawing.Size(44, 17)
        Me.rbtNao.TabIndex = 6
        Me.rbtNao.Text = "Não"
        '
        'pnlwrap
        '
        Me.pnlwrap.Controls.Add(Me.btnGravar)
        Me.pnlwrap.Controls.Add(Me.btnAdicionar)
        Me.pnlwrap.Controls.Add(Me.lvInstrumentosDeAvaliacao)
        Me.pnlwrap.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.pnlwrap.Location = New System.Drawing.Point(5, 48)
        Me.pnlwrap.Name = "pnlwrap"
        Me.pnlwrap.Size = New System.Drawing.Size(989, 605)
        Me.pnlwrap.TabIndex = 3
        '
        'CriarEditarInstrumntosDeAvaliacao
        '
        Me.Controls.Add(Me.pnlwrap)
        Me.Controls.Add(Me.pnlHeader)
        Me.DockPadding.All = 5
        Me.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.Size = New System.Drawing.Size(999, 658)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlwrap.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvInstrumentosDeAvaliacao As Gizmox.WebGUI.Forms.ListView
    Friend WithEvents ColumnHeader1 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents btnAdicionar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents rbtSim As Gizmox.WebGUI.Forms.RadioButton
    Friend WithEvents rbtNao As Gizmox.WebGUI.Forms.RadioButton
    Friend WithEvents pnlwrap As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents btnCopiarAnoLetivoAnterior As Gizmox.WebGUI.Forms.Button
End Class
