<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JCopiarAlineas
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button
        Me.cmbAnoLectivo = New Gizmox.WebGUI.Forms.ComboBox
        Me.cmbNivelEnsino = New Gizmox.WebGUI.Forms.ComboBox
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Dim Label3 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(44, 61)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(59, 23)
        Label1.TabIndex = 1
        Label1.Text = "Ano letivo"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Label2.CustomTemplate = "TemporarioLegendas"
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(19, 93)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(84, 23)
        Label2.TabIndex = 2
        Label2.Text = "Nível de ensino"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.CustomTemplate = "LegendasCorPreto"
        Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(16, 9)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(411, 39)
        Label3.TabIndex = 5
        Label3.Text = "Selecione o ano letivo e nível de ensino das alíneas que pretende copiar para est" & _
            "e ano letivo e nível de ensino do curso selecionado"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType(Gizmox.WebGUI.Forms.AnchorStyles.Right, Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(403, 125)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(26, 25)
        Me.btnSave.TabIndex = 0
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Guardar")
        '
        'cmbAnoLectivo
        '
        Me.cmbAnoLectivo.BackColor = System.Drawing.Color.White
        Me.cmbAnoLectivo.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbAnoLectivo.CustomTemplate = "TemporarioComboBox"
        Me.cmbAnoLectivo.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbAnoLectivo.ForeColor = System.Drawing.Color.DimGray
        Me.cmbAnoLectivo.FormattingEnabled = True
        Me.cmbAnoLectivo.Location = New System.Drawing.Point(107, 63)
        Me.cmbAnoLectivo.Name = "cmbAnoLectivo"
        Me.cmbAnoLectivo.Size = New System.Drawing.Size(137, 21)
        Me.cmbAnoLectivo.TabIndex = 3
        '
        'cmbNivelEnsino
        '
        Me.cmbNivelEnsino.BackColor = System.Drawing.Color.White
        Me.cmbNivelEnsino.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbNivelEnsino.CustomTemplate = "TemporarioComboBox"
        Me.cmbNivelEnsino.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbNivelEnsino.ForeColor = System.Drawing.Color.DimGray
        Me.cmbNivelEnsino.FormattingEnabled = True
        Me.cmbNivelEnsino.Location = New System.Drawing.Point(107, 95)
        Me.cmbNivelEnsino.Name = "cmbNivelEnsino"
        Me.cmbNivelEnsino.Size = New System.Drawing.Size(313, 21)
        Me.cmbNivelEnsino.TabIndex = 4
        '
        'JCopiarAlineas
        '
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.cmbNivelEnsino)
        Me.Controls.Add(Me.cmbAnoLectivo)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label1)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.Sizable
        Me.Size = New System.Drawing.Size(442, 159)
        Me.Text = "COPIAR ALÍNEAS"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents cmbAnoLectivo As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbNivelEnsino As Gizmox.WebGUI.Forms.ComboBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
