<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JCriarUFCDProfissional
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
        Me.lblCodigo = New Gizmox.WebGUI.Forms.Label()
        Me.lblDescricao = New Gizmox.WebGUI.Forms.Label()
        Me.txtCodigoUFCD = New Gizmox.WebGUI.Forms.TextBox()
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.txtDescricaoUFCD = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtCargaHoraria = New Gizmox.WebGUI.Forms.TextBox()
        Me.lblPontosCredito = New Gizmox.WebGUI.Forms.Label()
        Me.txtPontosCredito = New Gizmox.WebGUI.Forms.TextBox()
        Me.lblAlerta = New Gizmox.WebGUI.Forms.Label()
        Dim Label3 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label4 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'lblCodigo
        '
        Me.lblCodigo.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblCodigo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCodigo.ForeColor = System.Drawing.Color.Blue
        Me.lblCodigo.Location = New System.Drawing.Point(12, 86)
        Me.lblCodigo.Name = "lblCodigo"
        Me.lblCodigo.Size = New System.Drawing.Size(85, 23)
        Me.lblCodigo.TabIndex = 0
        Me.lblCodigo.Text = "Código UFCD"
        Me.lblCodigo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDescricao
        '
        Me.lblDescricao.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblDescricao.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescricao.ForeColor = System.Drawing.Color.Blue
        Me.lblDescricao.Location = New System.Drawing.Point(12, 122)
        Me.lblDescricao.Name = "lblDescricao"
        Me.lblDescricao.Size = New System.Drawing.Size(99, 23)
        Me.lblDescricao.TabIndex = 0
        Me.lblDescricao.Text = "Descrição UFCD"
        Me.lblDescricao.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Label3.CustomTemplate = "TemporarioLegendasLeft"
        Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(12, 158)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(85, 23)
        Label3.TabIndex = 0
        Label3.Text = "Carga Horária"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Label4.CustomTemplate = "TemporarioLegendasLeft"
        Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.ForeColor = System.Drawing.Color.Blue
        Label4.Location = New System.Drawing.Point(218, 88)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(205, 23)
        Label4.TabIndex = 0
        Label4.Text = "(faça ""enter"" depois de inserir o código)"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCodigoUFCD
        '
        Me.txtCodigoUFCD.AllowDrag = False
        Me.txtCodigoUFCD.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtCodigoUFCD.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtCodigoUFCD.ForeColor = System.Drawing.Color.DimGray
        Me.txtCodigoUFCD.Location = New System.Drawing.Point(117, 89)
        Me.txtCodigoUFCD.MaxLength = 50
        Me.txtCodigoUFCD.Name = "txtCodigoUFCD"
        Me.txtCodigoUFCD.Size = New System.Drawing.Size(98, 20)
        Me.txtCodigoUFCD.TabIndex = 1
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(517, 201)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'txtDescricaoUFCD
        '
        Me.txtDescricaoUFCD.AllowDrag = False
        Me.txtDescricaoUFCD.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtDescricaoUFCD.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtDescricaoUFCD.ForeColor = System.Drawing.Color.DimGray
        Me.txtDescricaoUFCD.Location = New System.Drawing.Point(117, 125)
        Me.txtDescricaoUFCD.MaxLength = 250
        Me.txtDescricaoUFCD.Name = "txtDescricaoUFCD"
        Me.txtDescricaoUFCD.Size = New System.Drawing.Size(404, 20)
        Me.txtDescricaoUFCD.TabIndex = 2
        '
        'txtCargaHoraria
        '
        Me.txtCargaHoraria.AllowDrag = False
        Me.txtCargaHoraria.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtCargaHoraria.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtCargaHoraria.ForeColor = System.Drawing.Color.DimGray
        Me.txtCargaHoraria.Location = New System.Drawing.Point(117, 161)
        Me.txtCargaHoraria.MaxLength = 10
        Me.txtCargaHoraria.Name = "txtCargaHoraria"
        Me.txtCargaHoraria.Size = New System.Drawing.Size(45, 20)
        Me.txtCargaHoraria.TabIndex = 3
        '
        'lblPontosCredito
        '
        Me.lblPontosCredito.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblPontosCredito.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPontosCredito.ForeColor = System.Drawing.Color.Blue
        Me.lblPontosCredito.Location = New System.Drawing.Point(363, 158)
        Me.lblPontosCredito.Name = "lblPontosCredito"
        Me.lblPontosCredito.Size = New System.Drawing.Size(108, 23)
        Me.lblPontosCredito.TabIndex = 0
        Me.lblPontosCredito.Text = "Pontos de crédito"
        Me.lblPontosCredito.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblPontosCredito.Visible = False
        '
        'txtPontosCredito
        '
        Me.txtPontosCredito.AllowDrag = False
        Me.txtPontosCredito.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtPontosCredito.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtPontosCredito.ForeColor = System.Drawing.Color.DimGray
        Me.txtPontosCredito.Location = New System.Drawing.Point(476, 161)
        Me.txtPontosCredito.MaxLength = 10
        Me.txtPontosCredito.Name = "txtPontosCredito"
        Me.txtPontosCredito.Size = New System.Drawing.Size(45, 20)
        Me.txtPontosCredito.TabIndex = 3
        Me.txtPontosCredito.Visible = False
        '
        'lblAlerta
        '
        Me.lblAlerta.CustomTemplate = "LblAvisoDarkRed"
        Me.lblAlerta.Location = New System.Drawing.Point(12, 6)
        Me.lblAlerta.Name = "lblAlerta"
        Me.lblAlerta.Size = New System.Drawing.Size(520, 42)
        Me.lblAlerta.TabIndex = 4
        Me.lblAlerta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAlerta.Visible = False
        '
        'JCriarUFCDProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.txtPontosCredito)
        Me.Controls.Add(Me.lblPontosCredito)
        Me.Controls.Add(Me.lblAlerta)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Me.txtCargaHoraria)
        Me.Controls.Add(Me.txtDescricaoUFCD)
        Me.Controls.Add(Me.lblDescricao)
        Me.Controls.Add(Me.txtCodigoUFCD)
        Me.Controls.Add(Me.lblCodigo)
        Me.CustomTemplate = "PopUpMove"
        Me.ForeColor = System.Drawing.Color.Gray
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Size = New System.Drawing.Size(545, 229)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents txtCodigoUFCD As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents txtDescricaoUFCD As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtCargaHoraria As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents lblPontosCredito As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtPontosCredito As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents lblCodigo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblDescricao As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblAlerta As Gizmox.WebGUI.Forms.Label
End Class
