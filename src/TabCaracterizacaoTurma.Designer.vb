<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TabCaracterizacaoTurma
    Inherits Gizmox.WebGUI.Forms.UserControl

    'Control overrides dispose to clean up the component list.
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
        Me.ListarLinhasConfiguracao1 = New GUICaracterizacao.ListarLinhasConfiguracao()
        Me.BarraImpressoesBasico1 = New BarraImpressoesBasico()
        Me.SuspendLayout()
        '
        'ListarLinhasConfiguracao1
        '
        Me.ListarLinhasConfiguracao1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnableAllowFocusChange
        Me.ListarLinhasConfiguracao1.BackColor = System.Drawing.Color.White
        Me.ListarLinhasConfiguracao1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.ListarLinhasConfiguracao1.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(0)
        Me.ListarLinhasConfiguracao1.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.ListarLinhasConfiguracao1.Location = New System.Drawing.Point(0, 0)
        Me.ListarLinhasConfiguracao1.Name = "ListarLinhasConfiguracao1"
        Me.ListarLinhasConfiguracao1.Size = New System.Drawing.Size(992, 310)
        Me.ListarLinhasConfiguracao1.TabIndex = 0
        Me.ListarLinhasConfiguracao1.Text = "Form1"
        '
        'BarraImpressoesBasico1
        '
        Me.BarraImpressoesBasico1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnableAllowFocusChange
        Me.BarraImpressoesBasico1.CustomTemplate = "BarraImpressao"
        Me.BarraImpressoesBasico1.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
        Me.BarraImpressoesBasico1.Location = New System.Drawing.Point(0, 310)
        Me.BarraImpressoesBasico1.Name = "BarraImpressoesBasico1"
        Me.BarraImpressoesBasico1.Size = New System.Drawing.Size(992, 23)
        Me.BarraImpressoesBasico1.TabIndex = 1
        '
        'TabCaracterizacaoTurma
        '
        Me.Controls.Add(Me.ListarLinhasConfiguracao1)
        Me.Controls.Add(Me.BarraImpressoesBasico1)
        Me.Size = New System.Drawing.Size(992, 400)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents ListarLinhasConfiguracao1 As GUICaracterizacao.ListarLinhasConfiguracao
    Private WithEvents BarraImpressoesBasico1 As BarraImpressoesBasico
End Class
