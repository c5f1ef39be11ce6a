<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParametrosDisciplina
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

    'NOTE: The following procedure is required by the WebGUI Form Designer
    'It can be modified using the WebGUI Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
    Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
    Me.DGParametros = New Gizmox.WebGUI.Forms.DataGridView
    Me.dgtParametro = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Me.btnSave = New Gizmox.WebGUI.Forms.Button
    Me.btnDel = New Gizmox.WebGUI.Forms.Button
    Me.btnAdd = New Gizmox.WebGUI.Forms.Button
    Me.Panel1 = New Gizmox.WebGUI.Forms.Panel
    Me.Panel2 = New Gizmox.WebGUI.Forms.Panel
    Me.btCopiarParametros = New Gizmox.WebGUI.Forms.Button
    Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
    CType(Me.DGParametros, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.Panel1.SuspendLayout()
    Me.Panel2.SuspendLayout()
    Me.SuspendLayout()
    '
    'DGParametros
    '
    Me.DGParametros.AllowDrag = False
    Me.DGParametros.AllowDragTargetsPropagation = False
    Me.DGParametros.AllowUserToAddRows = False
    Me.DGParametros.AllowUserToDeleteRows = False
    Me.DGParametros.AllowUserToResizeColumns = False
    Me.DGParametros.AllowUserToResizeRows = False
    DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
    Me.DGParametros.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
    Me.DGParametros.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
    Me.DGParametros.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
    Me.DGParametros.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.None
    DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
    DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
    Me.DGParametros.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
    Me.DGParametros.ColumnHeadersHeight = 26
    Me.DGParametros.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtParametro, Me.dgtOrdem})
    Me.DGParametros.CustomTemplate = "TemporarioNovoStyle"
    Me.DGParametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
    Me.DGParametros.Location = New System.Drawing.Point(0, 25)
    Me.DGParametros.MultiSelect = False
    Me.DGParametros.Name = "DGParametros"
    Me.DGParametros.RowHeadersVisible = False
    Me.DGParametros.RowHeadersWidth = 50
    DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
    Me.DGParametros.RowsDefaultCellStyle = DataGridViewCellStyle3
    Me.DGParametros.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
    Me.DGParametros.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
    Me.DGParametros.Size = New System.Drawing.Size(570, 205)
    Me.DGParametros.TabIndex = 0
    Me.DGParametros.UseInternalPaging = False
    '
    'dgtParametro
    '
    Me.dgtParametro.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
    Me.dgtParametro.DataPropertyName = "Parametro"
    DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
    DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(5, 0, 5, 0)
    Me.dgtParametro.DefaultCellStyle = DataGridViewCellStyle4
    Me.dgtParametro.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
    Me.dgtParametro.HeaderText = "Parâmetro"
    Me.dgtParametro.Name = "dgtParametro"
    Me.dgtParametro.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
    Me.dgtParametro.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
    '
    'dgtOrdem
    '
    DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
    Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle5
    Me.dgtOrdem.HeaderText = "Ordem"
    Me.dgtOrdem.Name = "dgtOrdem"
    Me.dgtOrdem.Width = 50
    '
    'btnSave
    '
    Me.btnSave.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Right
    Me.btnSave.BackColor = System.Drawing.Color.White
    Me.btnSave.CustomTemplate = "BtGravarGrandeInativo"
    Me.btnSave.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnSave.ForeColor = System.Drawing.Color.Blue
    Me.btnSave.Location = New System.Drawing.Point(498, 3)
    Me.btnSave.Name = "btnSave"
    Me.btnSave.Size = New System.Drawing.Size(72, 29)
    Me.btnSave.TabIndex = 3
    Me.btnSave.Text = "G"
    '
    'btnDel
    '
    Me.btnDel.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
    Me.btnDel.BackColor = System.Drawing.Color.White
    Me.btnDel.CustomTemplate = "BtApagar_Style"
    Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnDel.ForeColor = System.Drawing.Color.Blue
    Me.btnDel.Location = New System.Drawing.Point(470, 0)
    Me.btnDel.Name = "btnDel"
    Me.btnDel.Size = New System.Drawing.Size(23, 25)
    Me.btnDel.TabIndex = 3
    Me.btnDel.Text = "X"
    '
    'btnAdd
    '
    Me.btnAdd.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
    Me.btnAdd.BackColor = System.Drawing.Color.White
    Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
    Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btnAdd.ForeColor = System.Drawing.Color.Blue
    Me.btnAdd.Location = New System.Drawing.Point(447, 0)
    Me.btnAdd.Name = "btnAdd"
    Me.btnAdd.Size = New System.Drawing.Size(23, 25)
    Me.btnAdd.TabIndex = 2
    Me.btnAdd.Text = "+"
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.btCopiarParametros)
    Me.Panel1.Controls.Add(Me.btnDel)
    Me.Panel1.Controls.Add(Me.btnAdd)
    Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
    Me.Panel1.Location = New System.Drawing.Point(0, 0)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(570, 25)
    Me.Panel1.TabIndex = 4
    '
    'Panel2
    '
    Me.Panel2.Controls.Add(Me.btnSave)
    Me.Panel2.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom
    Me.Panel2.Location = New System.Drawing.Point(0, 230)
    Me.Panel2.Name = "Panel2"
    Me.Panel2.Size = New System.Drawing.Size(570, 40)
    Me.Panel2.TabIndex = 5
    '
    'btCopiarParametros
    '
    Me.btCopiarParametros.BackColor = System.Drawing.Color.White
    Me.btCopiarParametros.CustomTemplate = "BtSoTexto"
    Me.btCopiarParametros.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
    Me.btCopiarParametros.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.btCopiarParametros.ForeColor = System.Drawing.Color.Blue
    Me.btCopiarParametros.Location = New System.Drawing.Point(0, 0)
    Me.btCopiarParametros.Name = "btCopiarParametros"
    Me.btCopiarParametros.Size = New System.Drawing.Size(153, 25)
    Me.btCopiarParametros.TabIndex = 3
    Me.btCopiarParametros.Text = "Recuperar parâmetros"
    Me.ToolTip1.SetToolTip(Me.btCopiarParametros, "Recuperar parâmetros do ano letivo anterior")
    '
    'ParametrosDisciplina
    '
    Me.Controls.Add(Me.DGParametros)
    Me.Controls.Add(Me.Panel2)
    Me.Controls.Add(Me.Panel1)
    Me.Size = New System.Drawing.Size(570, 270)
    CType(Me.DGParametros, System.ComponentModel.ISupportInitialize).EndInit()
    Me.Panel1.ResumeLayout(False)
    Me.Panel2.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub
  Private WithEvents DGParametros As Gizmox.WebGUI.Forms.DataGridView
  Private WithEvents dgtParametro As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
  Private WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
  Private WithEvents btnSave As Gizmox.WebGUI.Forms.Button
  Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
  Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
  Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
  Friend WithEvents Panel2 As Gizmox.WebGUI.Forms.Panel
  Private WithEvents btCopiarParametros As Gizmox.WebGUI.Forms.Button
  Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
