<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditaCategoriaSubCategoria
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
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.lblDisciplina = New Gizmox.WebGUI.Forms.Label()
        Me.cmbSubCategoria = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbCategoria = New Gizmox.WebGUI.Forms.ComboBox()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label2
        '
        Label2.CustomTemplate = "TemporarioLegendasLeft"
        Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(8, 69)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(81, 23)
        Label2.TabIndex = 1
        Label2.Text = "Sub-Categoria"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendasLeft"
        Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(8, 42)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(81, 23)
        Label1.TabIndex = 0
        Label1.Text = "Categoria"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(404, 101)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'lblDisciplina
        '
        Me.lblDisciplina.CustomTemplate = "TemporarioLegendas LegendasBold8 AlinhaTextoCentro"
        Me.lblDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisciplina.ForeColor = System.Drawing.Color.Blue
        Me.lblDisciplina.Location = New System.Drawing.Point(9, 9)
        Me.lblDisciplina.Name = "lblDisciplina"
        Me.lblDisciplina.Size = New System.Drawing.Size(419, 21)
        Me.lblDisciplina.TabIndex = 0
        Me.lblDisciplina.Text = "Discp"
        Me.lblDisciplina.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbSubCategoria
        '
        Me.cmbSubCategoria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbSubCategoria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbSubCategoria.CustomTemplate = "TemporarioComboBox"
        Me.cmbSubCategoria.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubCategoria.Location = New System.Drawing.Point(95, 71)
        Me.cmbSubCategoria.Name = "cmbSubCategoria"
        Me.cmbSubCategoria.Size = New System.Drawing.Size(333, 21)
        Me.cmbSubCategoria.TabIndex = 3
        '
        'cmbCategoria
        '
        Me.cmbCategoria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbCategoria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.cmbCategoria.CustomTemplate = "TemporarioComboBox"
        Me.cmbCategoria.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbCategoria.Location = New System.Drawing.Point(95, 44)
        Me.cmbCategoria.Name = "cmbCategoria"
        Me.cmbCategoria.Size = New System.Drawing.Size(333, 21)
        Me.cmbCategoria.TabIndex = 2
        Me.cmbCategoria.Tag = "-2"
        '
        'JEditaCategoriaSubCategoria
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Me.cmbCategoria)
        Me.Controls.Add(Me.cmbSubCategoria)
        Me.Controls.Add(Me.lblDisciplina)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(436, 131)
        Me.Text = "EDITA CATEGORIA E SUB-CATEGORIA"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents lblDisciplina As Gizmox.WebGUI.Forms.Label
    Private WithEvents cmbSubCategoria As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbCategoria As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
