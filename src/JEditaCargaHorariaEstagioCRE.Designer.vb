<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditaCargaHorariaEstagioCRE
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
        Me.txtHoras1 = New Gizmox.WebGUI.Forms.TextBox
        Me.txtHoras2 = New Gizmox.WebGUI.Forms.TextBox
        Me.txtHoras3 = New Gizmox.WebGUI.Forms.TextBox
        Me.lblTempos1 = New Gizmox.WebGUI.Forms.Label
        Me.lblTempos2 = New Gizmox.WebGUI.Forms.Label
        Me.lblTempos3 = New Gizmox.WebGUI.Forms.Label
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label3 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label7 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label8 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendasLeft"
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(0, 28)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(55, 23)
        Label1.TabIndex = 0
        Label1.Text = "1º ano"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Label2.CustomTemplate = "TemporarioLegendasLeft"
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(0, 56)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(55, 23)
        Label2.TabIndex = 1
        Label2.Text = "2º ano"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.CustomTemplate = "TemporarioLegendasLeft"
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(0, 84)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(55, 23)
        Label3.TabIndex = 2
        Label3.Text = "3º ano"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Label7.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Label7.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.Location = New System.Drawing.Point(57, 0)
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(70, 21)
        Label7.TabIndex = 2
        Label7.Text = "HORAS"
        Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Label8.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Label8.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Label8.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label8.Location = New System.Drawing.Point(127, 0)
        Label8.Name = "Label8"
        Label8.Size = New System.Drawing.Size(70, 21)
        Label8.TabIndex = 3
        Label8.Text = "TEMPOS"
        Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHoras1
        '
        Me.txtHoras1.AllowDrag = False
        Me.txtHoras1.Location = New System.Drawing.Point(58, 30)
        Me.txtHoras1.Name = "txtHoras1"
        Me.txtHoras1.Size = New System.Drawing.Size(69, 20)
        Me.txtHoras1.TabIndex = 3
        '
        'txtHoras2
        '
        Me.txtHoras2.AllowDrag = False
        Me.txtHoras2.Enabled = False
        Me.txtHoras2.Location = New System.Drawing.Point(58, 58)
        Me.txtHoras2.Name = "txtHoras2"
        Me.txtHoras2.Size = New System.Drawing.Size(69, 20)
        Me.txtHoras2.TabIndex = 4
        '
        'txtHoras3
        '
        Me.txtHoras3.AllowDrag = False
        Me.txtHoras3.Enabled = False
        Me.txtHoras3.Location = New System.Drawing.Point(58, 86)
        Me.txtHoras3.Name = "txtHoras3"
        Me.txtHoras3.Size = New System.Drawing.Size(69, 20)
        Me.txtHoras3.TabIndex = 5
        '
        'lblTempos1
        '
        Me.lblTempos1.CustomTemplate = "TemporarioLegendas AlinhaTextoCentro"
        Me.lblTempos1.ForeColor = System.Drawing.Color.Blue
        Me.lblTempos1.Location = New System.Drawing.Point(130, 28)
        Me.lblTempos1.Name = "lblTempos1"
        Me.lblTempos1.Size = New System.Drawing.Size(67, 23)
        Me.lblTempos1.TabIndex = 6
        Me.lblTempos1.Text = "0"
        Me.lblTempos1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTempos2
        '
        Me.lblTempos2.CustomTemplate = "TemporarioLegendas AlinhaTextoCentro"
        Me.lblTempos2.ForeColor = System.Drawing.Color.Blue
        Me.lblTempos2.Location = New System.Drawing.Point(130, 56)
        Me.lblTempos2.Name = "lblTempos2"
        Me.lblTempos2.Size = New System.Drawing.Size(67, 23)
        Me.lblTempos2.TabIndex = 7
        Me.lblTempos2.Text = "0"
        Me.lblTempos2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTempos3
        '
        Me.lblTempos3.CustomTemplate = "TemporarioLegendas AlinhaTextoCentro"
        Me.lblTempos3.ForeColor = System.Drawing.Color.Blue
        Me.lblTempos3.Location = New System.Drawing.Point(130, 84)
        Me.lblTempos3.Name = "lblTempos3"
        Me.lblTempos3.Size = New System.Drawing.Size(67, 23)
        Me.lblTempos3.TabIndex = 8
        Me.lblTempos3.Text = "0"
        Me.lblTempos3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JEditaCargaHorariaEstagioCRE
        '
        Me.Controls.Add(Label8)
        Me.Controls.Add(Label7)
        Me.Controls.Add(Me.lblTempos3)
        Me.Controls.Add(Me.lblTempos2)
        Me.Controls.Add(Me.lblTempos1)
        Me.Controls.Add(Me.txtHoras3)
        Me.Controls.Add(Me.txtHoras2)
        Me.Controls.Add(Me.txtHoras1)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.Size = New System.Drawing.Size(201, 112)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents txtHoras1 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHoras2 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHoras3 As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents lblTempos1 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTempos2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTempos3 As Gizmox.WebGUI.Forms.Label

End Class
