<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dificuldadesPorDisciplina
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
        Me.TableLayoutPanel1 = New Gizmox.WebGUI.Forms.TableLayoutPanel()
        Me.flpDificuldades = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        Me.pnlHeader = New Gizmox.WebGUI.Forms.Panel()
        Me.btRecuperar = New Gizmox.WebGUI.Forms.Button()
        Me.btAdicionar = New Gizmox.WebGUI.Forms.Button()
        Me.lblHeader = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 2.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 2.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.flpDificuldades, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlHeader, 1, 0)
        Me.TableLayoutPanel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 27.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(433, 482)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'flpDificuldades
        '
        Me.flpDificuldades.AutoScroll = True
        Me.flpDificuldades.BackColor = System.Drawing.Color.White
        Me.flpDificuldades.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        Me.flpDificuldades.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.flpDificuldades.FlowDirection = Gizmox.WebGUI.Forms.FlowDirection.RightToLeft
        Me.flpDificuldades.Location = New System.Drawing.Point(5, 30)
        Me.flpDificuldades.Name = "flpDificuldades"
        Me.flpDificuldades.Size = New System.Drawing.Size(423, 429)
        Me.flpDificuldades.TabIndex = 0
        Me.flpDificuldades.WrapContents = False
        '
        'pnlHeader
        '
        Me.pnlHeader.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        Me.pnlHeader.Controls.Add(Me.btRecuperar)
        Me.pnlHeader.Controls.Add(Me.btAdicionar)
        Me.pnlHeader.Controls.Add(Me.lblHeader)
        Me.pnlHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(5, 3)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(423, 21)
        Me.pnlHeader.TabIndex = 0
        '
        'btRecuperar
        '
        Me.btRecuperar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.btRecuperar.BackColor = System.Drawing.Color.White
        Me.btRecuperar.CustomTemplate = "BtLetraR"
        Me.btRecuperar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRecuperar.ForeColor = System.Drawing.Color.Blue
        Me.btRecuperar.Location = New System.Drawing.Point(375, 2)
        Me.btRecuperar.Name = "btRecuperar"
        Me.btRecuperar.Size = New System.Drawing.Size(23, 25)
        Me.btRecuperar.TabIndex = 2
        Me.btRecuperar.Text = "R"
        Me.ToolTip1.SetToolTip(Me.btRecuperar, "Recuperar dificuldade do ano letivo anterior")
        '
        'btAdicionar
        '
        Me.btAdicionar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right
        Me.btAdicionar.BackColor = System.Drawing.Color.White
        Me.btAdicionar.CustomTemplate = "BtAdicionar_Style"
        Me.btAdicionar.Enabled = False
        Me.btAdicionar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAdicionar.ForeColor = System.Drawing.Color.Blue
        Me.btAdicionar.Location = New System.Drawing.Point(402, 2)
        Me.btAdicionar.Name = "btAdicionar"
        Me.btAdicionar.Size = New System.Drawing.Size(23, 25)
        Me.btAdicionar.TabIndex = 2
        Me.btAdicionar.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btAdicionar, "Nova Categoria")
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Empty
        Me.lblHeader.CustomTemplate = "TemporarioDGHeader"
        Me.lblHeader.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.lblHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.ForeColor = System.Drawing.Color.Empty
        Me.lblHeader.Location = New System.Drawing.Point(0, 0)
        Me.lblHeader.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 2, 0)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(423, 21)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Categorias e Dificuldades"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dificuldadesPorDisciplina
        '
        Me.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Size = New System.Drawing.Size(433, 482)
        Me.pnlHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel1 As Gizmox.WebGUI.Forms.TableLayoutPanel
    Private WithEvents flpDificuldades As Gizmox.WebGUI.Forms.FlowLayoutPanel
    Private WithEvents pnlHeader As Gizmox.WebGUI.Forms.Panel
    Private WithEvents btAdicionar As Gizmox.WebGUI.Forms.Button
    Private WithEvents lblHeader As Gizmox.WebGUI.Forms.Label
    Private WithEvents btRecuperar As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
