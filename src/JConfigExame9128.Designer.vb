<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigExame9128
      Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Gizmox Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Gizmox Designer
    'It can be modified using the Gizmox Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btnOK = New Gizmox.WebGUI.Forms.Button()
        Me.DGExames = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTemExame = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.ckbIgnorarExames = New Gizmox.WebGUI.Forms.CheckBox()
        CType(Me.DGExames, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btnOK.BackColor = System.Drawing.Color.White
        Me.btnOK.CustomTemplate = "BtGravar_style"
        Me.btnOK.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Blue
        Me.btnOK.Location = New System.Drawing.Point(311, 180)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(26, 25)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btnOK, "Guardar")
        '
        'DGExames
        '
        Me.DGExames.AllowDrag = False
        Me.DGExames.AllowUserToAddRows = False
        Me.DGExames.AllowUserToDeleteRows = False
        Me.DGExames.AllowUserToResizeColumns = False
        Me.DGExames.AllowUserToResizeRows = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGExames.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGExames.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.DGExames.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.DGExames.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGExames.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGExames.ColumnHeadersHeight = 26
        Me.DGExames.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplina, Me.dgtTemExame})
        Me.DGExames.CustomTemplate = "TemporarioNovoStyle"
        Me.DGExames.Location = New System.Drawing.Point(9, 9)
        Me.DGExames.Name = "DGExames"
        Me.DGExames.RowHeadersVisible = False
        Me.DGExames.RowHeadersWidth = 50
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGExames.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGExames.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGExames.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGExames.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGExames.Size = New System.Drawing.Size(328, 166)
        Me.DGExames.TabIndex = 3
        Me.DGExames.UseInternalPaging = False
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtDisciplina.HeaderText = "Disciplina"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        '
        'dgtTemExame
        '
        Me.dgtTemExame.HeaderText = "Ex."
        Me.dgtTemExame.Name = "dgtTemExame"
        Me.dgtTemExame.Width = 44
        '
        'ckbIgnorarExames
        '
        Me.ckbIgnorarExames.CustomTemplate = "TemporarioCheckBox"
        Me.ckbIgnorarExames.Location = New System.Drawing.Point(9, 182)
        Me.ckbIgnorarExames.Name = "ckbIgnorarExames"
        Me.ckbIgnorarExames.Size = New System.Drawing.Size(296, 23)
        Me.ckbIgnorarExames.TabIndex = 4
        Me.ckbIgnorarExames.Text = "Suprimir validação de exames"
        '
        'JConfigExame9128
        '
        Me.BackColor = System.Drawing.Color.White
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.ckbIgnorarExames)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.DGExames)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(347, 215)
        Me.Text = "EXAMES"
        CType(Me.DGExames, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnOK As Gizmox.WebGUI.Forms.Button
    Private WithEvents DGExames As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTemExame As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents ckbIgnorarExames As Gizmox.WebGUI.Forms.CheckBox
End Class
