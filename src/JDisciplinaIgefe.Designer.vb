Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JDisciplinaIgefe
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
    'Não o modifique com o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
    Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
    Me.dgtCod = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
    Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
    Me.txtSearch = New Gizmox.WebGUI.Forms.SearchTextBox()
    CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'DG
    '
    Me.DG.AllowUserToAddRows = False
    Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCod, Me.dgtDisciplina})
    Me.DG.CustomTemplate = "TemporarioNovoStyle"
    Me.DG.ItemsPerPage = 50
    Me.DG.Location = New System.Drawing.Point(12, 35)
    Me.DG.Name = "DG"
    Me.DG.ReadOnly = True
    Me.DG.Size = New System.Drawing.Size(463, 244)
    Me.DG.TabIndex = 0
    '
    'dgtCod
    '
    Me.dgtCod.DefaultCellStyle = DataGridViewCellStyle1
    Me.dgtCod.HeaderText = "Código"
    Me.dgtCod.Name = "dgtCod"
    Me.dgtCod.ReadOnly = True
    '
    'dgtDisciplina
    '
    Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyle2
    Me.dgtDisciplina.HeaderText = "Disciplina"
    Me.dgtDisciplina.Name = "dgtDisciplina"
    Me.dgtDisciplina.ReadOnly = True
    '
    'txtSearch
    '
    Me.txtSearch.CustomStyle = "STB"
    Me.txtSearch.Location = New System.Drawing.Point(12, 12)
    Me.txtSearch.Name = "txtSearch"
    Me.txtSearch.Size = New System.Drawing.Size(463, 20)
    Me.txtSearch.TabIndex = 1
    '
    'JDisciplinaIgefe
    '
    Me.Controls.Add(Me.txtSearch)
    Me.Controls.Add(Me.DG)
    Me.CustomTemplate = "PopUpMove"
    Me.Size = New System.Drawing.Size(487, 288)
    Me.Text = "Disciplinas Igefe"
    CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
  Friend WithEvents txtSearch As Gizmox.WebGUI.Forms.SearchTextBox
  Friend WithEvents dgtCod As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
  Friend WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
