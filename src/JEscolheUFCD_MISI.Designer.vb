<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JEscolheUFCD_MISI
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
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.txtPesquisa = New Gizmox.WebGUI.Forms.TextBox()
        Me.btnPesquisa = New Gizmox.WebGUI.Forms.Button()
        Me.btnConfirmar = New Gizmox.WebGUI.Forms.Button()
        Me.lblInfo = New Gizmox.WebGUI.Forms.Label()
        Me.lbxResult = New Gizmox.WebGUI.Forms.ListBox()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.CustomTemplate = "TemporarioLegendas"
        Me.Label1.Location = New System.Drawing.Point(13, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Pesquisar por código: "
        '
        'txtPesquisa
        '
        Me.txtPesquisa.AllowDrag = False
        Me.txtPesquisa.Location = New System.Drawing.Point(126, 18)
        Me.txtPesquisa.Name = "txtPesquisa"
        Me.txtPesquisa.Size = New System.Drawing.Size(113, 20)
        Me.txtPesquisa.TabIndex = 1
        '
        'btnPesquisa
        '
        Me.btnPesquisa.CustomTemplate = "BtPesquisar"
        Me.btnPesquisa.Location = New System.Drawing.Point(242, 16)
        Me.btnPesquisa.Name = "btnPesquisa"
        Me.btnPesquisa.Size = New System.Drawing.Size(35, 23)
        Me.btnPesquisa.TabIndex = 6
        Me.btnPesquisa.Text = "P"
        '
        'btnConfirmar
        '
        Me.btnConfirmar.CustomTemplate = "BtSoTexto"
        Me.btnConfirmar.Location = New System.Drawing.Point(298, 169)
        Me.btnConfirmar.Name = "btnConfirmar"
        Me.btnConfirmar.Size = New System.Drawing.Size(115, 23)
        Me.btnConfirmar.TabIndex = 7
        Me.btnConfirmar.Text = "Confirmar"
        '
        'lblInfo
        '
        Me.lblInfo.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.lblInfo.Location = New System.Drawing.Point(9, 75)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(410, 60)
        Me.lblInfo.TabIndex = 8
        Me.lblInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbxResult
        '
        Me.lbxResult.CustomTemplate = "TemporarioListBox"
        Me.lbxResult.Location = New System.Drawing.Point(16, 57)
        Me.lbxResult.Name = "lbxResult"
        Me.lbxResult.Size = New System.Drawing.Size(397, 95)
        Me.lbxResult.TabIndex = 9
        '
        'JEscolheUFCD_MISI
        '
        Me.Controls.Add(Me.lbxResult)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.btnConfirmar)
        Me.Controls.Add(Me.btnPesquisa)
        Me.Controls.Add(Me.txtPesquisa)
        Me.Controls.Add(Me.Label1)
        Me.CustomTemplate = "PopUpMove"
        Me.Size = New System.Drawing.Size(428, 200)
        Me.Text = "SELECIONAR UFCD"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtPesquisa As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents btnPesquisa As Gizmox.WebGUI.Forms.Button
    Friend WithEvents btnConfirmar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblInfo As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lbxResult As Gizmox.WebGUI.Forms.ListBox
End Class
