<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereDisciplinas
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
        Dim Panel2 As Gizmox.WebGUI.Forms.Panel
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button
        Me.lblCategoria = New Gizmox.WebGUI.Forms.Label
        Me.lblSubCategoria = New Gizmox.WebGUI.Forms.Label
        Me.btnRemoveDisciplina = New Gizmox.WebGUI.Forms.Button
        Me.btnAddDisciplina = New Gizmox.WebGUI.Forms.Button
        Me.lstDisciplinas = New Gizmox.WebGUI.Forms.CheckedListBox
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.pnlCategoria = New Gizmox.WebGUI.Forms.Panel
        Me.cmbSubCategoria = New Gizmox.WebGUI.Forms.ComboBox
        Me.cmbCategoria = New Gizmox.WebGUI.Forms.ComboBox
        Me.txtProcurar = New Gizmox.WebGUI.Forms.TextBox
        Me.Label1 = New Gizmox.WebGUI.Forms.Label
        Panel2 = New Gizmox.WebGUI.Forms.Panel
        Panel2.SuspendLayout()
        Me.pnlCategoria.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Panel2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.SystemColors.Control)
        Panel2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Double
        Panel2.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(2)
        Panel2.Controls.Add(Me.BtGravar)
        Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Panel2.Location = New System.Drawing.Point(0, 337)
        Panel2.Name = "Panel2"
        Panel2.Size = New System.Drawing.Size(456, 34)
        Panel2.TabIndex = 0
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(423, 0)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'lblCategoria
        '
        Me.lblCategoria.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblCategoria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoria.ForeColor = System.Drawing.Color.Blue
        Me.lblCategoria.Location = New System.Drawing.Point(3, 1)
        Me.lblCategoria.Name = "lblCategoria"
        Me.lblCategoria.Size = New System.Drawing.Size(81, 23)
        Me.lblCategoria.TabIndex = 0
        Me.lblCategoria.Text = "{0}"
        Me.lblCategoria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubCategoria
        '
        Me.lblSubCategoria.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblSubCategoria.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubCategoria.ForeColor = System.Drawing.Color.Blue
        Me.lblSubCategoria.Location = New System.Drawing.Point(3, 28)
        Me.lblSubCategoria.Name = "lblSubCategoria"
        Me.lblSubCategoria.Size = New System.Drawing.Size(81, 23)
        Me.lblSubCategoria.TabIndex = 1
        Me.lblSubCategoria.Text = "Sub-Categoria"
        Me.lblSubCategoria.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnRemoveDisciplina
        '
        Me.btnRemoveDisciplina.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnRemoveDisciplina.BackColor = System.Drawing.Color.White
        Me.btnRemoveDisciplina.CustomTemplate = "BtApagar_Style"
        Me.btnRemoveDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemoveDisciplina.ForeColor = System.Drawing.Color.Blue
        Me.btnRemoveDisciplina.Location = New System.Drawing.Point(423, 5)
        Me.btnRemoveDisciplina.Name = "btnRemoveDisciplina"
        Me.btnRemoveDisciplina.Size = New System.Drawing.Size(23, 25)
        Me.btnRemoveDisciplina.TabIndex = 3
        Me.btnRemoveDisciplina.Text = "X"
        Me.ToolTip1.SetToolTip(Me.btnRemoveDisciplina, "Remover Disciplina")
        '
        'btnAddDisciplina
        '
        Me.btnAddDisciplina.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnAddDisciplina.BackColor = System.Drawing.Color.White
        Me.btnAddDisciplina.CustomTemplate = "BtAdicionar_Style"
        Me.btnAddDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddDisciplina.ForeColor = System.Drawing.Color.Blue
        Me.btnAddDisciplina.Location = New System.Drawing.Point(396, 5)
        Me.btnAddDisciplina.Name = "btnAddDisciplina"
        Me.btnAddDisciplina.Size = New System.Drawing.Size(23, 25)
        Me.btnAddDisciplina.TabIndex = 2
        Me.btnAddDisciplina.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAddDisciplina, "Adicionar Disciplina")
        '
        'lstDisciplinas
        '
        Me.lstDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.lstDisciplinas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lstDisciplinas.CheckOnClick = True
        Me.lstDisciplinas.CustomTemplate = "TemporarioListBox"
        Me.lstDisciplinas.ForeColor = System.Drawing.Color.DimGray
        Me.lstDisciplinas.Location = New System.Drawing.Point(9, 37)
        Me.lstDisciplinas.Name = "lstDisciplinas"
        Me.lstDisciplinas.SelectionMode = Gizmox.WebGUI.Forms.SelectionMode.MultiExtended
        Me.lstDisciplinas.Size = New System.Drawing.Size(437, 228)
        Me.lstDisciplinas.TabIndex = 1
        '
        'pnlCategoria
        '
        Me.pnlCategoria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Double
        Me.pnlCategoria.Controls.Add(Me.cmbSubCategoria)
        Me.pnlCategoria.Controls.Add(Me.cmbCategoria)
        Me.pnlCategoria.Controls.Add(Me.lblSubCategoria)
        Me.pnlCategoria.Controls.Add(Me.lblCategoria)
        Me.pnlCategoria.Location = New System.Drawing.Point(9, 274)
        Me.pnlCategoria.Name = "pnlCategoria"
        Me.pnlCategoria.Size = New System.Drawing.Size(437, 60)
        Me.pnlCategoria.TabIndex = 4
        Me.pnlCategoria.Visible = False
        '
        'cmbSubCategoria
        '
        Me.cmbSubCategoria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.cmbSubCategoria.CustomTemplate = "TemporarioComboBox"
        Me.cmbSubCategoria.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubCategoria.Location = New System.Drawing.Point(90, 30)
        Me.cmbSubCategoria.Name = "cmbSubCategoria"
        Me.cmbSubCategoria.Size = New System.Drawing.Size(344, 21)
        Me.cmbSubCategoria.TabIndex = 3
        '
        'cmbCategoria
        '
        Me.cmbCategoria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.cmbCategoria.CustomTemplate = "TemporarioComboBox"
        Me.cmbCategoria.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoria.Location = New System.Drawing.Point(90, 3)
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Size = New System.Drawing.Size(344, 21)
        Me.cmbCategoria.TabIndex = 2
        Me.cmbCategoria.Tag = "-2"
        '
        'txtProcurar
        '
        Me.txtProcurar.AllowDrag = False
        Me.txtProcurar.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtProcurar.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtProcurar.ForeColor = System.Drawing.Color.DimGray
        Me.txtProcurar.Location = New System.Drawing.Point(68, 7)
        Me.txtProcurar.Margin = New Gizmox.WebGUI.Forms.Padding(0)
        Me.txtProcurar.Name = "txtProcurar"
        Me.txtProcurar.Size = New System.Drawing.Size(288, 21)
        Me.txtProcurar.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.CustomTemplate = "TemporarioLegendasLeft"
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(11, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 23)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Pesquisa"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'JInsereDisciplinas
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtProcurar)
        Me.Controls.Add(Me.pnlCategoria)
        Me.Controls.Add(Me.btnRemoveDisciplina)
        Me.Controls.Add(Me.btnAddDisciplina)
        Me.Controls.Add(Me.lstDisciplinas)
        Me.Controls.Add(Panel2)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(456, 371)
        Me.Text = "INSERIR DISCIPLINAS"
        Panel2.ResumeLayout(False)
        Me.pnlCategoria.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents lstDisciplinas As Gizmox.WebGUI.Forms.CheckedListBox
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnAddDisciplina As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnRemoveDisciplina As Gizmox.WebGUI.Forms.Button
    Private WithEvents pnlCategoria As Gizmox.WebGUI.Forms.Panel
    Private WithEvents cmbSubCategoria As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbCategoria As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lblCategoria As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblSubCategoria As Gizmox.WebGUI.Forms.Label
    Private WithEvents txtProcurar As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents Label1 As Gizmox.WebGUI.Forms.Label
End Class
