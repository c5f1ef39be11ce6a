<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JAlteraTotalHoras
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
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
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.lbldiscp = New Gizmox.WebGUI.Forms.Label()
        Me.txtcarga = New Gizmox.WebGUI.Forms.TextBox()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.SuspendLayout()
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(329, 90)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 4
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'lbldiscp
        '
        Me.lbldiscp.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lbldiscp.CustomTemplate = "TemporarioLegendas LegendasBold8 AlinhaTextoCentro"
        Me.lbldiscp.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldiscp.ForeColor = System.Drawing.Color.Blue
        Me.lbldiscp.Location = New System.Drawing.Point(9, 9)
        Me.lbldiscp.Name = "lbldiscp"
        Me.lbldiscp.Size = New System.Drawing.Size(338, 37)
        Me.lbldiscp.TabIndex = 1
        Me.lbldiscp.Text = "..."
        Me.lbldiscp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtcarga
        '
        Me.txtcarga.AllowDrag = False
        Me.txtcarga.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtcarga.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtcarga.ForeColor = System.Drawing.Color.DimGray
        Me.txtcarga.Location = New System.Drawing.Point(130, 64)
        Me.txtcarga.Name = "txtcarga"
        Me.txtcarga.Size = New System.Drawing.Size(100, 20)
        Me.txtcarga.TabIndex = 2
        '
        'JAlteraTotalHoras
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.txtcarga)
        Me.Controls.Add(Me.lbldiscp)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(362, 125)
        Me.StartPosition = Gizmox.WebGUI.Forms.FormStartPosition.CenterScreen
        Me.Text = "TOTAL HORAS"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents lbldiscp As Gizmox.WebGUI.Forms.Label
    Private WithEvents txtcarga As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
