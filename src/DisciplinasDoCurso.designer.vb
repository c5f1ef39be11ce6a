<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisciplinasDoCurso
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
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
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.dgtEmpty = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.btCopiarParametros = New Gizmox.WebGUI.Forms.Button()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgtEmpty
        '
        Me.dgtEmpty.HeaderText = " "
        Me.dgtEmpty.Name = "dgtEmpty"
        Me.dgtEmpty.ReadOnly = True
        Me.dgtEmpty.Width = 20
        '
        'dgtDisciplina
        '
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgtDisciplina.HeaderText = "Parâmetro de"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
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
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplina, Me.dgtEmpty})
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        Me.DG.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DG.Location = New System.Drawing.Point(0, 0)
        Me.DG.Name = "DG"
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.Size = New System.Drawing.Size(254, 201)
        Me.DG.TabIndex = 0
        Me.DG.UseInternalPaging = False
        '
        'btCopiarParametros
        '
        Me.btCopiarParametros.BackColor = System.Drawing.Color.White
        Me.btCopiarParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btCopiarParametros.ForeColor = System.Drawing.Color.Blue
        Me.btCopiarParametros.Location = New System.Drawing.Point(116, 88)
        Me.btCopiarParametros.Name = "btCopiarParametros"
        Me.btCopiarParametros.Size = New System.Drawing.Size(23, 25)
        Me.btCopiarParametros.TabIndex = 3
        Me.btCopiarParametros.Text = "P"
        '
        'DisciplinasDoCurso
        '
        Me.Controls.Add(Me.DG)
        Me.Size = New System.Drawing.Size(254, 201)
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtEmpty As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents btCopiarParametros As Gizmox.WebGUI.Forms.Button
End Class
