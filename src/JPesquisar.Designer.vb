<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JPesquisar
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
        Me.ctrPesquisa = New EnsinoBasico.ucPesquisa()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctrPesquisa
        '
        Me.ctrPesquisa.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.Inherit
        Me.ctrPesquisa.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.ctrPesquisa.Location = New System.Drawing.Point(0, 0)
        Me.ctrPesquisa.Name = "ctrPesquisa"
        Me.ctrPesquisa.OnSearch = Nothing
        Me.ctrPesquisa.Size = New System.Drawing.Size(401, 24)
        Me.ctrPesquisa.TabIndex = 2
        '
        'DG
        '
        Me.DG.AllowDrag = False
        Me.DG.AllowDragTargetsPropagation = False
        Me.DG.AllowUserToAddRows = False
        Me.DG.AllowUserToDeleteRows = False
        Me.DG.AllowUserToResizeColumns = False
        Me.DG.AllowUserToResizeRows = False
        Me.DG.AutoSizeColumnsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DG.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.None
        Me.DG.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(0)
        Me.DG.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DG.ColumnHeadersVisible = False
        Me.DG.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.DG.EditMode = Gizmox.WebGUI.Forms.DataGridViewEditMode.EditOnEnter
        Me.DG.ItemsPerPage = 100
        Me.DG.Location = New System.Drawing.Point(0, 24)
        Me.DG.MultiSelect = False
        Me.DG.Name = "DG"
        Me.DG.ReadOnly = True
        Me.DG.RowHeadersVisible = False
        Me.DG.RowHeadersWidthSizeMode = Gizmox.WebGUI.Forms.DataGridViewRowHeadersWidthSizeMode.EnableResizing
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DG.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DG.ShowCellErrors = False
        Me.DG.ShowCellToolTips = False
        Me.DG.ShowEditingIcon = False
        Me.DG.ShowRowErrors = False
        Me.DG.Size = New System.Drawing.Size(401, 228)
        Me.DG.TabIndex = 3
        Me.DG.UseInternalPaging = False
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        '
        'JPesquisar
        '
        Me.Controls.Add(Me.DG)
        Me.Controls.Add(Me.ctrPesquisa)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Size = New System.Drawing.Size(401, 252)
        Me.Text = " "
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ctrPesquisa As ucPesquisa
    Friend WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
End Class
