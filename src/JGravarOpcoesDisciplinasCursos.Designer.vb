<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JGravarOpcoesDisciplinasCursos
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
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.rbtnOpUm = New Gizmox.WebGUI.Forms.RadioButton()
        Me.rbtnOpDois = New Gizmox.WebGUI.Forms.RadioButton()
        Me.rbtnOpTres = New Gizmox.WebGUI.Forms.RadioButton()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.chkTodas = New Gizmox.WebGUI.Forms.CheckBox()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtTurma = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtchk = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.pnlTurmas = New Gizmox.WebGUI.Forms.Panel()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTurmas.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 18
        '
        'btnSave
        '
        Me.btnSave.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.None
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(312, 360)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Gravar")
        '
        'rbtnOpUm
        '
        Me.rbtnOpUm.Checked = True
        Me.rbtnOpUm.CustomTemplate = "TemporarioRadioButtonStyler"
        Me.rbtnOpUm.ForeColor = System.Drawing.Color.Blue
        Me.rbtnOpUm.Location = New System.Drawing.Point(13, 9)
        Me.rbtnOpUm.Name = "rbtnOpUm"
        Me.rbtnOpUm.Size = New System.Drawing.Size(322, 33)
        Me.rbtnOpUm.TabIndex = 0
        Me.rbtnOpUm.Text = "Gravar apenas as alterações no curso (não altera o currículo das turmas)"
        '
        'rbtnOpDois
        '
        Me.rbtnOpDois.CustomTemplate = "TemporarioRadioButtonStyler"
        Me.rbtnOpDois.ForeColor = System.Drawing.Color.Blue
        Me.rbtnOpDois.Location = New System.Drawing.Point(13, 40)
        Me.rbtnOpDois.Name = "rbtnOpDois"
        Me.rbtnOpDois.Size = New System.Drawing.Size(322, 48)
        Me.rbtnOpDois.TabIndex = 1
        Me.rbtnOpDois.Text = "Gravar disciplinas com carga horária nas turmas (todas as disciplinas ativas no m" &
    "enu cursos passam a constar dos currículos das turmas)"
        '
        'rbtnOpTres
        '
        Me.rbtnOpTres.CustomTemplate = "TemporarioRadioButtonStyler"
        Me.rbtnOpTres.ForeColor = System.Drawing.Color.Blue
        Me.rbtnOpTres.Location = New System.Drawing.Point(13, 88)
        Me.rbtnOpTres.Name = "rbtnOpTres"
        Me.rbtnOpTres.Size = New System.Drawing.Size(322, 45)
        Me.rbtnOpTres.TabIndex = 2
        Me.rbtnOpTres.Text = "Alterar cargas horárias nas disciplinas das turmas (são alteradas as cargas horári" &
    "as apenas das disciplinas já existentes  no currículo das turmas)"
        '
        'chkTodas
        '
        Me.chkTodas.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTodas.Checked = True
        Me.chkTodas.CheckState = Gizmox.WebGUI.Forms.CheckState.Checked
        Me.chkTodas.CustomTemplate = "TemporarioCheckBoxDireita"
        Me.chkTodas.ForeColor = System.Drawing.Color.Blue
        Me.chkTodas.Location = New System.Drawing.Point(248, 1)
        Me.chkTodas.Name = "chkTodas"
        Me.chkTodas.Size = New System.Drawing.Size(57, 24)
        Me.chkTodas.TabIndex = 0
        Me.chkTodas.Text = "Todas"
        Me.ToolTip1.SetToolTip(Me.chkTodas, "Selecionar, ou não, todas as turmas")
        '
        'DG
        '
        Me.DG.AllowDrag = False
        Me.DG.AllowUserToAddRows = False
        Me.DG.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtTurma, Me.dgtchk, DataGridViewTextBoxColumn1})
        Me.DG.CustomTemplate = "BorderPopUp"
        Me.DG.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DG.Location = New System.Drawing.Point(0, 0)
        Me.DG.Name = "DG"
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.Size = New System.Drawing.Size(326, 211)
        Me.DG.TabIndex = 1
        Me.DG.UseInternalPaging = False
        '
        'dgtTurma
        '
        Me.dgtTurma.HeaderText = "Turmas"
        Me.dgtTurma.Name = "dgtTurma"
        Me.dgtTurma.ReadOnly = True
        Me.dgtTurma.Width = 285
        '
        'dgtchk
        '
        Me.dgtchk.HeaderText = " "
        Me.dgtchk.Name = "dgtchk"
        Me.dgtchk.Width = 25
        '
        'pnlTurmas
        '
        Me.pnlTurmas.Controls.Add(Me.chkTodas)
        Me.pnlTurmas.Controls.Add(Me.DG)
        Me.pnlTurmas.Location = New System.Drawing.Point(9, 141)
        Me.pnlTurmas.Name = "pnlTurmas"
        Me.pnlTurmas.Size = New System.Drawing.Size(326, 211)
        Me.pnlTurmas.TabIndex = 5
        Me.pnlTurmas.Visible = False
        '
        'JGravarOpcoesDisciplinasCursos
        '
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.pnlTurmas)
        Me.Controls.Add(Me.rbtnOpTres)
        Me.Controls.Add(Me.rbtnOpDois)
        Me.Controls.Add(Me.rbtnOpUm)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(347, 390)
        Me.Text = "MATRIZ CURRICULAR"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTurmas.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents rbtnOpUm As Gizmox.WebGUI.Forms.RadioButton
    Private WithEvents rbtnOpDois As Gizmox.WebGUI.Forms.RadioButton
    Private WithEvents rbtnOpTres As Gizmox.WebGUI.Forms.RadioButton
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtTurma As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtchk As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Private WithEvents pnlTurmas As Gizmox.WebGUI.Forms.Panel
    Private WithEvents chkTodas As Gizmox.WebGUI.Forms.CheckBox
End Class
