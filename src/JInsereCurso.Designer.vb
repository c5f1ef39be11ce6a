<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereCurso
    Inherits InovarMais.Core.Web.FormBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Editável usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btnSave = New Gizmox.WebGUI.Forms.Button()
        Me.cmbNivelEnsino = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lblNivelEnsino = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.pnlContainer = New Gizmox.WebGUI.Forms.Panel()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnSave.BackColor = System.Drawing.Color.White
        Me.btnSave.CustomTemplate = "BtGravar_Style"
        Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSave.ForeColor = System.Drawing.Color.Blue
        Me.btnSave.Location = New System.Drawing.Point(505, 249)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(26, 25)
        Me.btnSave.TabIndex = 4
        Me.btnSave.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnSave, "Guardar")
        '
        'cmbNivelEnsino
        '
        Me.cmbNivelEnsino.BackColor = System.Drawing.Color.White
        Me.cmbNivelEnsino.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.cmbNivelEnsino.CustomTemplate = "TemporarioComboBox"
        Me.cmbNivelEnsino.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbNivelEnsino.ForeColor = System.Drawing.Color.DimGray
        Me.cmbNivelEnsino.Location = New System.Drawing.Point(117, 13)
        Me.cmbNivelEnsino.MaxDropDownItems = 20
        Me.cmbNivelEnsino.Name = "cmbNivelEnsino"
        Me.cmbNivelEnsino.Size = New System.Drawing.Size(414, 21)
        Me.cmbNivelEnsino.TabIndex = 1
        '
        'lblNivelEnsino
        '
        Me.lblNivelEnsino.CustomTemplate = "TemporarioLegendas"
        Me.lblNivelEnsino.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNivelEnsino.ForeColor = System.Drawing.Color.Blue
        Me.lblNivelEnsino.Location = New System.Drawing.Point(13, 13)
        Me.lblNivelEnsino.Name = "lblNivelEnsino"
        Me.lblNivelEnsino.Size = New System.Drawing.Size(101, 23)
        Me.lblNivelEnsino.TabIndex = 0
        Me.lblNivelEnsino.Text = "Nível Ensino"
        Me.lblNivelEnsino.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlContainer
        '
        Me.pnlContainer.Location = New System.Drawing.Point(13, 42)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(518, 200)
        Me.pnlContainer.TabIndex = 5
        '
        'JInsereCurso
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.pnlContainer)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.cmbNivelEnsino)
        Me.Controls.Add(Me.lblNivelEnsino)
        Me.CustomStyle = "CURSO"
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(550, 280)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
    Private WithEvents cmbNivelEnsino As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lblNivelEnsino As Gizmox.WebGUI.Forms.Label
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents pnlContainer As Gizmox.WebGUI.Forms.Panel
End Class
