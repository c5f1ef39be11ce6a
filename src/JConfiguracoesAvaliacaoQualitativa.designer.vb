<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfiguracoesAvaliacaoQualitativa
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Form Designer
    'It can be modified using the Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.btnGravar = New Gizmox.WebGUI.Forms.Button()
        Me.LVNotas = New Gizmox.WebGUI.Forms.ListView()
        Me.ColumnHeader1 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colValor = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colDescricao = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.ColumnHeader2 = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colPositiva = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colInicio = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.colFim = New Gizmox.WebGUI.Forms.ColumnHeader()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(19, 10)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 0
        Me.btnAdd.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Nova menção")
        '
        'btnGravar
        '
        Me.btnGravar.BackColor = System.Drawing.Color.White
        Me.btnGravar.CustomTemplate = "BtGravar_Style"
        Me.btnGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGravar.ForeColor = System.Drawing.Color.Blue
        Me.btnGravar.Location = New System.Drawing.Point(537, 276)
        Me.btnGravar.Name = "btnGravar"
        Me.btnGravar.Size = New System.Drawing.Size(23, 25)
        Me.btnGravar.TabIndex = 0
        Me.btnGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnGravar, "Gravar")
        '
        'LVNotas
        '
        Me.LVNotas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gray)
        Me.LVNotas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.LVNotas.Columns.AddRange(New Gizmox.WebGUI.Forms.ColumnHeader() {Me.ColumnHeader1, Me.colValor, Me.colDescricao, Me.ColumnHeader2, Me.colPositiva, Me.colInicio, Me.colFim})
        Me.LVNotas.CustomTemplate = "NoStyler"
        Me.LVNotas.DataMember = Nothing
        Me.LVNotas.Location = New System.Drawing.Point(14, 43)
        Me.LVNotas.Name = "LVNotas"
        Me.LVNotas.Size = New System.Drawing.Size(545, 215)
        Me.LVNotas.TabIndex = 3
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = ""
        Me.ColumnHeader1.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.ColumnHeader1.Width = 20
        '
        'colValor
        '
        Me.colValor.Text = "Menção"
        Me.colValor.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.colValor.Width = 100
        '
        'colDescricao
        '
        Me.colDescricao.Text = "Descrição"
        Me.colDescricao.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.colDescricao.Width = 180
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Ordem"
        Me.ColumnHeader2.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.ColumnHeader2.Width = 45
        '
        'colPositiva
        '
        Me.colPositiva.Text = "Positiva"
        Me.colPositiva.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.colPositiva.Width = 50
        '
        'colInicio
        '
        Me.colInicio.Text = "Início"
        Me.colInicio.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.colInicio.Width = 50
        '
        'colFim
        '
        Me.colFim.Text = "Fim"
        Me.colFim.Type = Gizmox.WebGUI.Forms.ListViewColumnType.Control
        Me.colFim.Width = 50
        '
        'Label1
        '
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(415, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 22)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Intervalo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'JConfiguracoesAvaliacaoQualitativa
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnGravar)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.LVNotas)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(574, 317)
        Me.Text = "CONFIGURAR MENÇÕES"
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents LVNotas As Gizmox.WebGUI.Forms.ListView
    Friend WithEvents colValor As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colDescricao As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colPositiva As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colInicio As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents colFim As Gizmox.WebGUI.Forms.ColumnHeader
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ColumnHeader1 As Gizmox.WebGUI.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As Gizmox.WebGUI.Forms.ColumnHeader
    Private WithEvents btnGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
End Class
