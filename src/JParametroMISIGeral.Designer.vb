<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JParametroMISIGeral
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
        Me.lblNomeCurriculo = New Gizmox.WebGUI.Forms.Label
        Me.txtParametro = New Gizmox.WebGUI.Forms.TextBox
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.SuspendLayout()
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType(0, Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(329, 45)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(25, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'lblNomeCurriculo
        '
        Me.lblNomeCurriculo.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblNomeCurriculo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeCurriculo.ForeColor = System.Drawing.Color.Blue
        Me.lblNomeCurriculo.Location = New System.Drawing.Point(9, 9)
        Me.lblNomeCurriculo.Name = "lblNomeCurriculo"
        Me.lblNomeCurriculo.Size = New System.Drawing.Size(82, 23)
        Me.lblNomeCurriculo.TabIndex = 0
        Me.lblNomeCurriculo.Text = "Parâmetro"
        Me.lblNomeCurriculo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtParametro
        '
        Me.txtParametro.AllowDrag = False
        Me.txtParametro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtParametro.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.txtParametro.Location = New System.Drawing.Point(94, 12)
        Me.txtParametro.MaxLength = 128
        Me.txtParametro.Name = "txtParametro"
        Me.txtParametro.Size = New System.Drawing.Size(260, 20)
        Me.txtParametro.TabIndex = 2
        '
        'JParametroMISIGeral
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.txtParametro)
        Me.Controls.Add(Me.lblNomeCurriculo)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(367, 79)
        Me.Text = "CURSO"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtParametro As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents lblNomeCurriculo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
