<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JCargaCurricularProfissional
    Inherits InovarMais.Core.Web.FormBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.txtCargaHoraria = New Gizmox.WebGUI.Forms.TextBox()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(6, 15)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(90, 20)
        Label1.Text = "Carga horária"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCargaHoraria
        '
        Me.txtCargaHoraria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtCargaHoraria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.txtCargaHoraria.ForeColor = System.Drawing.Color.DimGray
        Me.txtCargaHoraria.Location = New System.Drawing.Point(101, 15)
        Me.txtCargaHoraria.MaxLength = 5
        Me.txtCargaHoraria.Name = "txtCargaHoraria"
        Me.txtCargaHoraria.Size = New System.Drawing.Size(60, 20)
        Me.txtCargaHoraria.TabIndex = 0
        '
        'BtGravar
        '
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(170, 12)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 1
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'JCargaCurricularProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Flat
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.txtCargaHoraria)
        Me.Controls.Add(Label1)
        Me.CustomTemplate = "PopUpMove"
        Me.Size = New System.Drawing.Size(210, 52)
        Me.Text = "CARGA HORÁRIA DA DISCIPLINA"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtCargaHoraria As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
