<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JParametroMISILinguas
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
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button
        Me.cmbParametro = New Gizmox.WebGUI.Forms.ComboBox
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Dim lblNomeCurriculo As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Me.SuspendLayout()
        '
        'lblNomeCurriculo
        '
        lblNomeCurriculo.CustomTemplate = "TemporarioLegendasLeft"
        lblNomeCurriculo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNomeCurriculo.ForeColor = System.Drawing.Color.Blue
        lblNomeCurriculo.Location = New System.Drawing.Point(9, 9)
        lblNomeCurriculo.Name = "lblCurriculo"
        lblNomeCurriculo.Size = New System.Drawing.Size(73, 23)
        lblNomeCurriculo.TabIndex = 0
        lblNomeCurriculo.Text = "Parâmetro"
        lblNomeCurriculo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType(0, Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(322, 43)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'cmbParametro
        '
        Me.cmbParametro.BackColor = System.Drawing.Color.White
        Me.cmbParametro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbParametro.CustomTemplate = "TemporarioComboBox"
        Me.cmbParametro.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbParametro.DropDownWidth = 260
        Me.cmbParametro.ForeColor = System.Drawing.Color.DimGray
        Me.cmbParametro.Location = New System.Drawing.Point(85, 10)
        Me.cmbParametro.Name = "cmbParametro"
        Me.cmbParametro.Size = New System.Drawing.Size(260, 21)
        Me.cmbParametro.TabIndex = 1
        '
        'JParametroMISILinguas
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(lblNomeCurriculo)
        Me.Controls.Add(Me.cmbParametro)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(357, 76)
        Me.Text = "CURSO"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents cmbParametro As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
