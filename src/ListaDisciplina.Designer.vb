<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ListaDisciplina
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl1 overrides dispose to clean up the component list.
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
        Me.lblNomeDisciplina = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btEditar = New Gizmox.WebGUI.Forms.Button()
        Me.SuspendLayout()
        '
        'lblNomeDisciplina
        '
        Me.lblNomeDisciplina.BackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.lblNomeDisciplina.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.lblNomeDisciplina.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.lblNomeDisciplina.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeDisciplina.ForeColor = System.Drawing.Color.White
        Me.lblNomeDisciplina.Location = New System.Drawing.Point(0, 0)
        Me.lblNomeDisciplina.Margin = New Gizmox.WebGUI.Forms.Padding(2, 0, 0, 0)
        Me.lblNomeDisciplina.Name = "lblNomeDisciplina"
        Me.lblNomeDisciplina.Size = New System.Drawing.Size(349, 26)
        Me.lblNomeDisciplina.TabIndex = 0
        Me.lblNomeDisciplina.Text = "Disciplina"
        Me.lblNomeDisciplina.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btEditar
        '
        Me.btEditar.CustomTemplate = "EditOnGrid"
        Me.btEditar.Location = New System.Drawing.Point(323, 1)
        Me.btEditar.Name = "btEditar"
        Me.btEditar.Size = New System.Drawing.Size(25, 25)
        Me.btEditar.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.btEditar, "Configurar cargas horárias dos módulos")
        '
        'ListaDisciplina
        '
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Silver)
        Me.Controls.Add(Me.btEditar)
        Me.Controls.Add(Me.lblNomeDisciplina)
        Me.Size = New System.Drawing.Size(349, 30)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblNomeDisciplina As Gizmox.WebGUI.Forms.Label
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents btEditar As Gizmox.WebGUI.Forms.Button
End Class
