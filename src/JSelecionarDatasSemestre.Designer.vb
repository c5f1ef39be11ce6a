<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JSelecionarDatasSemestre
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
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.Button1 = New Gizmox.WebGUI.Forms.Button()
        Me.lblDataInicio = New Gizmox.WebGUI.Forms.Label()
        Me.lblDataFim = New Gizmox.WebGUI.Forms.Label()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.cmbMomentos = New Gizmox.WebGUI.Forms.ComboBox()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(215, 77)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'Button1
        '
        Me.Button1.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.CustomTemplate = "BtApagar_Style"
        Me.Button1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.ForeColor = System.Drawing.Color.Blue
        Me.Button1.Location = New System.Drawing.Point(9, 77)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 25)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "A"
        Me.ToolTip1.SetToolTip(Me.Button1, "Repor intervalo")
        '
        'lblDataInicio
        '
        Me.lblDataInicio.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblDataInicio.BackColor = System.Drawing.Color.White
        Me.lblDataInicio.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblDataInicio.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblDataInicio.CustomTemplate = "LabelMaskedDate"
        Me.lblDataInicio.Location = New System.Drawing.Point(40, 43)
        Me.lblDataInicio.Name = "lblDataInicio"
        Me.lblDataInicio.Size = New System.Drawing.Size(75, 23)
        Me.lblDataInicio.TabIndex = 20
        Me.lblDataInicio.Text = "__-__-____"
        Me.lblDataInicio.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataFim
        '
        Me.lblDataFim.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblDataFim.BackColor = System.Drawing.Color.White
        Me.lblDataFim.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.lblDataFim.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblDataFim.CustomTemplate = "LabelMaskedDate"
        Me.lblDataFim.Location = New System.Drawing.Point(160, 43)
        Me.lblDataFim.Name = "lblDataFim"
        Me.lblDataFim.Size = New System.Drawing.Size(75, 23)
        Me.lblDataFim.TabIndex = 20
        Me.lblDataFim.Text = "__-__-____"
        Me.lblDataFim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.CustomTemplate = "LegendasFonteECor"
        Me.Label1.Location = New System.Drawing.Point(5, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Início"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.CustomTemplate = "LegendasFonteECor"
        Me.Label2.Location = New System.Drawing.Point(120, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Termo"
        '
        'cmbMomentos
        '
        Me.cmbMomentos.CustomTemplate = "TemporarioComboBox"
        Me.cmbMomentos.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbMomentos.FormattingEnabled = True
        Me.cmbMomentos.Location = New System.Drawing.Point(9, 9)
        Me.cmbMomentos.Name = "cmbMomentos"
        Me.cmbMomentos.Size = New System.Drawing.Size(229, 21)
        Me.cmbMomentos.TabIndex = 23
        '
        'JSelecionarDatasSemestre
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cmbMomentos)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblDataFim)
        Me.Controls.Add(Me.lblDataInicio)
        Me.Controls.Add(Me.btnGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(247, 110)
        Me.Text = "SELECIONAR INTERVALO DE DATAS"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblDataInicio As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblDataFim As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents Button1 As Gizmox.WebGUI.Forms.Button
    Friend WithEvents cmbMomentos As Gizmox.WebGUI.Forms.ComboBox
End Class
