<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereDisciplinasCursoVocacional
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.cmbSubComp = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbComp = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lstDisciplinas = New Gizmox.WebGUI.Forms.CheckedListBox()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Dim Panel2 As Gizmox.WebGUI.Forms.Panel = New Gizmox.WebGUI.Forms.Panel()
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Panel2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(Global.System.Drawing.SystemColors.Control)
        Panel2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Panel2.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Panel2.Controls.Add(Me.btnSave)
        Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel2.Location = New System.Drawing.Point(0, 302)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(456, 26)
        Panel2.TabIndex = 0
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSave.BackColor = Global.System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Bold, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = Global.System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(426, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Gravar")
        '
        'Label2
        '
        Label2.CustomTemplate = "TemporarioLegendasLeft"
        Label2.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = Global.System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(9, 271)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(90, 23)
        Label2.TabIndex = 1
        Label2.Text = "Sub-Componente"
        Label2.TextAlign = Global.System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendasLeft"
        Label1.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Regular, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = Global.System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(9, 244)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(88, 23)
        Label1.TabIndex = 0
        Label1.Text = "Componente"
        Label1.TextAlign = Global.System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSubComp
        '
        Me.cmbSubComp.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Inset
        Me.cmbSubComp.CustomTemplate = "TemporarioComboBox"
        Me.cmbSubComp.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubComp.Location = New System.Drawing.Point(102, 273)
        Me.cmbSubComp.Name = "cmbSubComp"
        Me.cmbSubComp.Size = New System.Drawing.Size(344, 21)
        Me.cmbSubComp.TabIndex = 3
        '
        'cmbComp
        '
        Me.cmbComp.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Inset
        Me.cmbComp.CustomTemplate = "TemporarioComboBox"
        Me.cmbComp.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbComp.Location = New System.Drawing.Point(102, 246)
        Me.cmbComp.Name = "cmbComp"
        Me.cmbComp.Size = New System.Drawing.Size(344, 21)
        Me.cmbComp.TabIndex = 2
        Me.cmbComp.Tag = "-2"
        '
        'lstDisciplinas
        '
        Me.lstDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(Global.System.Drawing.Color.White)
        Me.lstDisciplinas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.lstDisciplinas.CustomTemplate = "TemporarioListBox"
        Me.lstDisciplinas.ForeColor = Global.System.Drawing.Color.DimGray
        Me.lstDisciplinas.Location = New System.Drawing.Point(9, 38)
        Me.lstDisciplinas.Name = "lstDisciplinas"
        Me.lstDisciplinas.SelectionMode = Gizmox.WebGUI.Forms.SelectionMode.MultiExtended
        Me.lstDisciplinas.Size = New System.Drawing.Size(437, 196)
        Me.lstDisciplinas.TabIndex = 1
        '
        'btnDel
        '
        Me.btnDel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnDel.BackColor = Global.System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Bold, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = Global.System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(425, 6)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(23, 25)
        Me.btnDel.TabIndex = 3
        Me.btnDel.Text = "X"
        '
        'btnAdd
        '
        Me.btnAdd.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAdd.BackColor = Global.System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New Global.System.Drawing.Font("Tahoma", 8.25!, Global.System.Drawing.FontStyle.Bold, Global.System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = Global.System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(398, 6)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "+"
        '
        'JInsereDisciplinasCursoVocacional
        '
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.lstDisciplinas)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.cmbComp)
        Me.Controls.Add(Me.cmbSubComp)
        Me.Controls.Add(Panel2)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedSingle
        Me.Size = New System.Drawing.Size(456, 328)
        Me.Text = "INSERIR DISCIPLINAS"
        Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents cmbSubComp As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbComp As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lstDisciplinas As Gizmox.WebGUI.Forms.CheckedListBox
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
