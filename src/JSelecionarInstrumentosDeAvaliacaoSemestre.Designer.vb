<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JSelecionarInstrumentosDeAvaliacaoSemestre
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ColumnHeader1 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.lvpesos = New Gizmox.WebGUI.Forms.ListView()
        Me.cbxSelectAll = New Gizmox.WebGUI.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(316, 231)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Image = Nothing
        Me.ColumnHeader1.Text = " "
        Me.ColumnHeader1.Width = 300
        '
        'lvpesos
        '
        Me.lvpesos.AutoGenerateColumns = True
        Me.lvpesos.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.lvpesos.CheckBoxes = True
        Me.lvpesos.Columns.AddRange(New Gizmox.WebGUI.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvpesos.CustomTemplate = "NoStyler"
        Me.lvpesos.DataMember = Nothing
        Me.lvpesos.GridLines = True
        Me.lvpesos.HeaderStyle = Gizmox.WebGUI.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvpesos.ItemsPerPage = 20
        Me.lvpesos.Location = New System.Drawing.Point(9, 19)
        Me.lvpesos.Name = "lvpesos"
        Me.lvpesos.ShowItemToolTips = False
        Me.lvpesos.Size = New System.Drawing.Size(333, 202)
        Me.lvpesos.TabIndex = 1
        '
        'cbxSelectAll
        '
        Me.cbxSelectAll.AutoSize = True
        Me.cbxSelectAll.Location = New System.Drawing.Point(15, 21)
        Me.cbxSelectAll.Name = "cbxSelectAll"
        Me.cbxSelectAll.Size = New System.Drawing.Size(15, 14)
        Me.cbxSelectAll.TabIndex = 2
        '
        'JSelecionarInstrumentosDeAvaliacaoSemestre
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cbxSelectAll)
        Me.Controls.Add(Me.lvpesos)
        Me.Controls.Add(Me.btnGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(351, 265)
        Me.Text = "SELECIONAR INSTRUMENTOS"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ColumnHeader1 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents lvpesos As Gizmox.WebGUI.Forms.ListView
    Friend WithEvents cbxSelectAll As Gizmox.WebGUI.Forms.CheckBox
End Class
