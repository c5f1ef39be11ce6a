<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JCopiarParaPro
    Inherits InovarMais.Core.Web.FormBase


    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ColumnHeader1 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.lvAnosDisciplinas = New Gizmox.WebGUI.Forms.ListView()
        Me.cbxSelectAll = New Gizmox.WebGUI.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravarGrandeInativo"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(573, 238)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(86, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Image = Nothing
        Me.ColumnHeader1.Text = " "
        Me.ColumnHeader1.Width = 600
        '
        'lvAnosDisciplinas
        '
        Me.lvAnosDisciplinas.AutoGenerateColumns = True
        Me.lvAnosDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.lvAnosDisciplinas.CheckBoxes = True
        Me.lvAnosDisciplinas.Columns.AddRange(New Gizmox.WebGUI.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lvAnosDisciplinas.CustomTemplate = "NoStyler"
        Me.lvAnosDisciplinas.DataMember = Nothing
        Me.lvAnosDisciplinas.GridLines = True
        Me.lvAnosDisciplinas.HeaderStyle = Gizmox.WebGUI.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvAnosDisciplinas.ItemsPerPage = 20
        Me.lvAnosDisciplinas.Location = New System.Drawing.Point(9, 21)
        Me.lvAnosDisciplinas.Name = "lvAnosDisciplinas"
        Me.lvAnosDisciplinas.ShowItemToolTips = False
        Me.lvAnosDisciplinas.Size = New System.Drawing.Size(650, 202)
        Me.lvAnosDisciplinas.TabIndex = 1
        '
        'cbxSelectAll
        '
        Me.cbxSelectAll.AutoSize = True
        Me.cbxSelectAll.Location = New System.Drawing.Point(15, 21)
        Me.cbxSelectAll.Name = "cbxSelectAll"
        Me.cbxSelectAll.Size = New System.Drawing.Size(15, 14)
        Me.cbxSelectAll.TabIndex = 2
        '
        'JCopiarParaPro
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.cbxSelectAll)
        Me.Controls.Add(Me.lvAnosDisciplinas)
        Me.Controls.Add(Me.btnGravar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(670, 272)
        Me.Text = "COPIAR CONFIGURAÇÃO PARA:"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ColumnHeader1 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents lvAnosDisciplinas As Gizmox.WebGUI.Forms.ListView
    Friend WithEvents cbxSelectAll As Gizmox.WebGUI.Forms.CheckBox
End Class
