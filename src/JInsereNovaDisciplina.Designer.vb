<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JInsereNovaDisciplina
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
        Me.txtSigla = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtNomeReduzido = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtNomeExtenso = New Gizmox.WebGUI.Forms.TextBox()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Dim FlowLayoutPanel1 As Gizmox.WebGUI.Forms.FlowLayoutPanel
        Dim lblSigla As Gizmox.WebGUI.Forms.Label
        Dim FlowLayoutPanel2 As Gizmox.WebGUI.Forms.FlowLayoutPanel
        Dim lblNomeReduzido As Gizmox.WebGUI.Forms.Label
        Dim FlowLayoutPanel3 As Gizmox.WebGUI.Forms.FlowLayoutPanel
        Dim lblNomeExtenso As Gizmox.WebGUI.Forms.Label
        FlowLayoutPanel1 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        lblSigla = New Gizmox.WebGUI.Forms.Label()
        FlowLayoutPanel2 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        lblNomeReduzido = New Gizmox.WebGUI.Forms.Label()
        FlowLayoutPanel3 = New Gizmox.WebGUI.Forms.FlowLayoutPanel()
        lblNomeExtenso = New Gizmox.WebGUI.Forms.Label()
        FlowLayoutPanel1.SuspendLayout()
        FlowLayoutPanel2.SuspendLayout()
        FlowLayoutPanel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'FlowLayoutPanel1
        '
        FlowLayoutPanel1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        FlowLayoutPanel1.Controls.Add(lblSigla)
        FlowLayoutPanel1.Controls.Add(Me.txtSigla)
        FlowLayoutPanel1.Location = New System.Drawing.Point(9, 86)
        FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        FlowLayoutPanel1.Size = New System.Drawing.Size(353, 30)
        FlowLayoutPanel1.TabIndex = 2
        FlowLayoutPanel1.WrapContents = False
        '
        'lblSigla
        '
        lblSigla.CustomTemplate = "TemporarioLegendas"
        lblSigla.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblSigla.ForeColor = System.Drawing.Color.Blue
        lblSigla.Location = New System.Drawing.Point(3, 0)
        lblSigla.Name = "lblSigla"
        lblSigla.Size = New System.Drawing.Size(94, 20)
        lblSigla.TabIndex = 0
        lblSigla.Text = "Sigla"
        lblSigla.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSigla
        '
        Me.txtSigla.AllowDrag = False
        Me.txtSigla.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtSigla.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtSigla.ForeColor = System.Drawing.Color.DimGray
        Me.txtSigla.Location = New System.Drawing.Point(101, 0)
        Me.txtSigla.Margin = New Gizmox.WebGUI.Forms.Padding(7, 0, 0, 0)
        Me.txtSigla.MaxLength = 7
        Me.txtSigla.Name = "txtSigla"
        Me.txtSigla.Size = New System.Drawing.Size(68, 20)
        Me.txtSigla.TabIndex = 0
        '
        'FlowLayoutPanel2
        '
        FlowLayoutPanel2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        FlowLayoutPanel2.Controls.Add(lblNomeReduzido)
        FlowLayoutPanel2.Controls.Add(Me.txtNomeReduzido)
        FlowLayoutPanel2.Location = New System.Drawing.Point(9, 50)
        FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        FlowLayoutPanel2.Size = New System.Drawing.Size(353, 30)
        FlowLayoutPanel2.TabIndex = 1
        FlowLayoutPanel2.WrapContents = False
        '
        'lblNomeReduzido
        '
        lblNomeReduzido.CustomTemplate = "TemporarioLegendas"
        lblNomeReduzido.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNomeReduzido.ForeColor = System.Drawing.Color.Blue
        lblNomeReduzido.Location = New System.Drawing.Point(3, 0)
        lblNomeReduzido.Name = "lblNomeReduzido"
        lblNomeReduzido.Size = New System.Drawing.Size(94, 20)
        lblNomeReduzido.TabIndex = 0
        lblNomeReduzido.Text = "Nome reduzido"
        lblNomeReduzido.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNomeReduzido
        '
        Me.txtNomeReduzido.AllowDrag = False
        Me.txtNomeReduzido.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtNomeReduzido.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtNomeReduzido.ForeColor = System.Drawing.Color.DimGray
        Me.txtNomeReduzido.Location = New System.Drawing.Point(101, 0)
        Me.txtNomeReduzido.Margin = New Gizmox.WebGUI.Forms.Padding(7, 0, 0, 0)
        Me.txtNomeReduzido.MaxLength = 7
        Me.txtNomeReduzido.Name = "txtNomeReduzido"
        Me.txtNomeReduzido.Size = New System.Drawing.Size(146, 20)
        Me.txtNomeReduzido.TabIndex = 0
        '
        'FlowLayoutPanel3
        '
        FlowLayoutPanel3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Clear
        FlowLayoutPanel3.Controls.Add(lblNomeExtenso)
        FlowLayoutPanel3.Controls.Add(Me.txtNomeExtenso)
        FlowLayoutPanel3.Location = New System.Drawing.Point(9, 14)
        FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        FlowLayoutPanel3.Size = New System.Drawing.Size(353, 30)
        FlowLayoutPanel3.TabIndex = 0
        FlowLayoutPanel3.WrapContents = False
        '
        'lblNomeExtenso
        '
        lblNomeExtenso.CustomTemplate = "TemporarioLegendas"
        lblNomeExtenso.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblNomeExtenso.ForeColor = System.Drawing.Color.Blue
        lblNomeExtenso.Location = New System.Drawing.Point(3, 0)
        lblNomeExtenso.Name = "lblNomeExtenso"
        lblNomeExtenso.Size = New System.Drawing.Size(94, 20)
        lblNomeExtenso.TabIndex = 0
        lblNomeExtenso.Text = "Nome extenso"
        lblNomeExtenso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNomeExtenso
        '
        Me.txtNomeExtenso.AllowDrag = False
        Me.txtNomeExtenso.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.LightSteelBlue)
        Me.txtNomeExtenso.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtNomeExtenso.ForeColor = System.Drawing.Color.DimGray
        Me.txtNomeExtenso.Location = New System.Drawing.Point(101, 0)
        Me.txtNomeExtenso.Margin = New Gizmox.WebGUI.Forms.Padding(7, 0, 0, 0)
        Me.txtNomeExtenso.MaxLength = 255
        Me.txtNomeExtenso.Name = "txtNomeExtenso"
        Me.txtNomeExtenso.Size = New System.Drawing.Size(240, 20)
        Me.txtNomeExtenso.TabIndex = 0
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = Gizmox.WebGUI.Forms.AnchorStyles.None
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(327, 119)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(26, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Guardar")
        '
        'JInsereNovaDisciplina
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(FlowLayoutPanel2)
        Me.Controls.Add(FlowLayoutPanel3)
        Me.Controls.Add(FlowLayoutPanel1)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Size = New System.Drawing.Size(366, 153)
        Me.Text = "INSERIR DISCIPLINA"
        FlowLayoutPanel1.ResumeLayout(False)
        FlowLayoutPanel2.ResumeLayout(False)
        FlowLayoutPanel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents txtSigla As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtNomeReduzido As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents txtNomeExtenso As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
