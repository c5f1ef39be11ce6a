Imports System.ComponentModel
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEditarPlanificacaoConteudo
    Inherits FormBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Dim components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.nudNumOrdem = New Gizmox.WebGUI.Forms.NumericUpDown()
        Me.nudTotalSumarios = New Gizmox.WebGUI.Forms.NumericUpDown()
        Me.cmbConteudo = New Gizmox.WebGUI.Forms.ComboBox()
        Me.txtSubConteudo = New Gizmox.WebGUI.Forms.TextBox()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Dim lblNumOrdem As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lblConteudo As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lblSubConteudo As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lblTotalSumarios As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim lblAviso As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        CType(Me.nudNumOrdem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalSumarios, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblNumOrdem
        '
        lblNumOrdem.AutoSize = True
        lblNumOrdem.CustomTemplate = "TemporarioLegendas"
        lblNumOrdem.Location = New System.Drawing.Point(68, 70)
        lblNumOrdem.Name = "lblNumOrdem"
        lblNumOrdem.Size = New System.Drawing.Size(38, 13)
        lblNumOrdem.TabIndex = 0
        lblNumOrdem.Text = "Número de ordem"
        '
        'lblConteudo
        '
        lblConteudo.AutoSize = True
        lblConteudo.CustomTemplate = "TemporarioLegendas"
        lblConteudo.Location = New System.Drawing.Point(40, 99)
        lblConteudo.Name = "lblConteudo"
        lblConteudo.Size = New System.Drawing.Size(38, 13)
        lblConteudo.TabIndex = 1
        lblConteudo.Text = "Conteúdo programático"
        '
        'lblSubConteudo
        '
        lblSubConteudo.AutoSize = True
        lblSubConteudo.CustomTemplate = "TemporarioLegendas"
        lblSubConteudo.Location = New System.Drawing.Point(20, 127)
        lblSubConteudo.Name = "lblSubConteudo"
        lblSubConteudo.Size = New System.Drawing.Size(38, 13)
        lblSubConteudo.TabIndex = 2
        lblSubConteudo.Text = "Sub-conteúdo programático"
        '
        'lblTotalSumarios
        '
        lblTotalSumarios.AutoSize = True
        lblTotalSumarios.CustomTemplate = "TemporarioLegendas"
        lblTotalSumarios.Location = New System.Drawing.Point(29, 155)
        lblTotalSumarios.Name = "lblTotalSumarios"
        lblTotalSumarios.Size = New System.Drawing.Size(38, 13)
        lblTotalSumarios.TabIndex = 3
        lblTotalSumarios.Text = "Tempos letivos (sumários)"
        '
        'nudNumOrdem
        '
        Me.nudNumOrdem.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.nudNumOrdem.CurrentValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNumOrdem.CurrentValueChanged = False
        Me.nudNumOrdem.Location = New System.Drawing.Point(176, 66)
        Me.nudNumOrdem.Name = "nudNumOrdem"
        Me.nudNumOrdem.Size = New System.Drawing.Size(76, 20)
        Me.nudNumOrdem.TabIndex = 0
        Me.nudNumOrdem.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Left
        Me.nudNumOrdem.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudTotalSumarios
        '
        Me.nudTotalSumarios.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.nudTotalSumarios.CurrentValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTotalSumarios.CurrentValueChanged = False
        Me.nudTotalSumarios.Location = New System.Drawing.Point(176, 151)
        Me.nudTotalSumarios.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudTotalSumarios.Name = "nudTotalSumarios"
        Me.nudTotalSumarios.Size = New System.Drawing.Size(76, 20)
        Me.nudTotalSumarios.TabIndex = 3
        Me.nudTotalSumarios.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Left
        Me.nudTotalSumarios.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmbConteudo
        '
        Me.cmbConteudo.AllowDrag = False
        Me.cmbConteudo.AutoCompleteMode = Gizmox.WebGUI.Forms.AutoCompleteMode.Suggest
        Me.cmbConteudo.AutoCompleteSource = Gizmox.WebGUI.Forms.AutoCompleteSource.ListItems
        Me.cmbConteudo.CustomTemplate = "TemporarioComboBox"
        Me.cmbConteudo.Location = New System.Drawing.Point(176, 95)
        Me.cmbConteudo.Name = "cmbConteudo"
        Me.cmbConteudo.Size = New System.Drawing.Size(368, 20)
        Me.cmbConteudo.TabIndex = 1
        '
        'txtSubConteudo
        '
        Me.txtSubConteudo.AllowDrag = False
        Me.txtSubConteudo.Location = New System.Drawing.Point(176, 123)
        Me.txtSubConteudo.Name = "cmbSubConteudo"
        Me.txtSubConteudo.Size = New System.Drawing.Size(368, 20)
        Me.txtSubConteudo.TabIndex = 2
        '
        'btnGravar
        '
        Me.btnGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnGravar.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnGravar.Location = New System.Drawing.Point(472, 150)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(72, 29)
        Me.btnGravar.TabIndex = 4
        Me.btnGravar.Text = "G"
        '
        'lblAviso
        '
        lblAviso.CustomTemplate = "TemporarioLegendasLeft"
        lblAviso.Location = New System.Drawing.Point(20, 9)
        lblAviso.Name = "lblAviso"
        lblAviso.Size = New System.Drawing.Size(524, 30)
        lblAviso.TabIndex = 5
        lblAviso.Text = "Aquando da edição do texto de um conteúdo ou sub-conteúdo, deve fazer-se um cliq" & _
    "ue fora do campo editado, antes de gravar essa alteração."
        '
        'JEditarPlanificacaoConteudo
        '
        Me.Controls.Add(lblAviso)
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.txtSubConteudo)
        Me.Controls.Add(Me.cmbConteudo)
        Me.Controls.Add(Me.nudTotalSumarios)
        Me.Controls.Add(Me.nudNumOrdem)
        Me.Controls.Add(lblTotalSumarios)
        Me.Controls.Add(lblSubConteudo)
        Me.Controls.Add(lblConteudo)
        Me.Controls.Add(lblNumOrdem)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.Sizable
        Me.Size = New System.Drawing.Size(567, 188)
        Me.Text = "Editar planificação de conteúdos"
        CType(Me.nudNumOrdem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalSumarios, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents nudNumOrdem As NumericUpDown
    Private WithEvents nudTotalSumarios As NumericUpDown

    Private WithEvents cmbConteudo As ComboBox
    Private WithEvents txtSubConteudo As TextBox
    Private WithEvents btnGravar As Button
End Class
