<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditarPortariaCursoProfissional
    Inherits Gizmox.WebGUI.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the WebGUI Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCurso = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtPortaria = New Gizmox.WebGUI.Forms.TextBox()
        Dim lblCurso As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCurso
        '
        lblCurso.CustomTemplate = "TemporarioLegendas"
        lblCurso.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblCurso.ForeColor = System.Drawing.Color.Blue
        lblCurso.Location = New System.Drawing.Point(0, 0)
        lblCurso.Name = "lblCurriculo"
        lblCurso.Size = New System.Drawing.Size(66, 23)
        lblCurso.TabIndex = 0
        lblCurso.Text = "Curso"
        lblCurso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(0, 30)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(96, 23)
        Label1.TabIndex = 0
        Label1.Text = "Ao abrigo do(a)"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurso
        '
        Me.txtCurso.AllowDrag = False
        Me.txtCurso.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtCurso.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.txtCurso.Enabled = False
        Me.txtCurso.ForeColor = System.Drawing.Color.DimGray
        Me.txtCurso.Location = New System.Drawing.Point(71, 0)
        Me.txtCurso.Name = "txtCurso"
        Me.txtCurso.Size = New System.Drawing.Size(447, 21)
        Me.txtCurso.TabIndex = 0
        Me.txtCurso.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtPortaria
        '
        Me.txtPortaria.AllowDrag = False
        Me.txtPortaria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtPortaria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.txtPortaria.ForeColor = System.Drawing.Color.DimGray
        Me.txtPortaria.Location = New System.Drawing.Point(99, 30)
        Me.txtPortaria.Name = "txtPortaria"
        Me.txtPortaria.Size = New System.Drawing.Size(419, 21)
        Me.txtPortaria.TabIndex = 0
        Me.txtPortaria.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'JEditarPortariaCursoProfissional
        '
        Me.Controls.Add(Me.txtPortaria)
        Me.Controls.Add(Label1)
        Me.Controls.Add(lblCurso)
        Me.Controls.Add(Me.txtCurso)
        Me.Size = New System.Drawing.Size(518, 59)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtCurso As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtPortaria As Gizmox.WebGUI.Forms.TextBox
End Class
