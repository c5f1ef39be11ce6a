<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JNiveisDesempenho
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Web Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Web Form Designer
    'It can be modified using the Web Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btCriar = New Gizmox.WebGUI.Forms.Button()
        Me.btSave = New Gizmox.WebGUI.Forms.Button()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNiveis = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtReferencia = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.ckbPositivo = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtApagar = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btCriar
        '
        Me.btCriar.CustomTemplate = "btSoTexto"
        Me.btCriar.Location = New System.Drawing.Point(9, 9)
        Me.btCriar.Name = "btCriar"
        Me.btCriar.Size = New System.Drawing.Size(90, 23)
        Me.btCriar.TabIndex = 0
        Me.btCriar.Text = "Criar nível"
        '
        'btSave
        '
        Me.btSave.CustomTemplate = "btSoTexto"
        Me.btSave.Location = New System.Drawing.Point(599, 9)
        Me.btSave.Name = "btSave"
        Me.btSave.Size = New System.Drawing.Size(90, 23)
        Me.btSave.TabIndex = 0
        Me.btSave.Text = "Guardar"
        '
        'DG
        '
        Me.DG.AllowDrag = False
        Me.DG.AllowDragTargetsPropagation = False
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AllowUserToResizeColumns = False
        Me.DG.AllowUserToResizeRows = False
        Me.DG.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNiveis, Me.dgtReferencia, Me.ckbPositivo, Me.dgtApagar})
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        Me.DG.Location = New System.Drawing.Point(9, 41)
        Me.DG.Name = "DG"
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.Size = New System.Drawing.Size(680, 191)
        Me.DG.TabIndex = 1
        '
        'dgtNiveis
        '
        Me.dgtNiveis.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtNiveis.HeaderText = "Nível de desempenho"
        Me.dgtNiveis.Name = "dgtNiveis"
        '
        'dgtReferencia
        '
        Me.dgtReferencia.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtReferencia.HeaderText = "Valores de referência"
        Me.dgtReferencia.Name = "dgtReferencia"
        Me.dgtReferencia.ReadOnly = True
        '
        'ckbPositivo
        '
        Me.ckbPositivo.HeaderText = "Positivo"
        Me.ckbPositivo.Name = "ckbPositivo"
        Me.ckbPositivo.Width = 50
        '
        'dgtApagar
        '
        Me.dgtApagar.HeaderText = " "
        Me.dgtApagar.Name = "dgtApagar"
        Me.dgtApagar.Width = 20
        '
        'JNiveisDesempenho
        '
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.btSave)
        Me.Controls.Add(Me.btCriar)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedDialog
        Me.Size = New System.Drawing.Size(698, 241)
        Me.Text = "Níveis de desempenho"
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btCriar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btSave As Gizmox.WebGUI.Forms.Button
    Friend WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtNiveis As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtReferencia As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ckbPositivo As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtApagar As Gizmox.WebGUI.Forms.DataGridViewImageColumn
End Class
