<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JImportarPlanificacao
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

    Private Sub InitializeComponent()
        Me.lblFicheiroExcel = New Gizmox.WebGUI.Forms.Label()
        Me.lblFicheiroCSV = New Gizmox.WebGUI.Forms.Label()
        Me.txtFicheiro = New Gizmox.WebGUI.Forms.TextBox()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.txtCSV = New Gizmox.WebGUI.Forms.TextBox()
        Me.lbTexto = New Gizmox.WebGUI.Forms.Label()
        Me.OpenFileDialogXLS = New Gizmox.WebGUI.Forms.OpenFileDialog()
        Me.OpenFileDialogCSV = New Gizmox.WebGUI.Forms.OpenFileDialog()
        Me.btImportar = New Gizmox.WebGUI.Forms.Button()
        Me.SuspendLayout()
        '
        'lblFicheiroExcel
        '
        Me.lblFicheiroExcel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblFicheiroExcel.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblFicheiroExcel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFicheiroExcel.Location = New System.Drawing.Point(20, 219)
        Me.lblFicheiroExcel.Name = "lblFicheiroExcel"
        Me.lblFicheiroExcel.Size = New System.Drawing.Size(81, 23)
        Me.lblFicheiroExcel.TabIndex = 0
        Me.lblFicheiroExcel.Text = "Ficheiro Excel"
        Me.lblFicheiroExcel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblFicheiroCSV
        '
        Me.lblFicheiroCSV.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblFicheiroCSV.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblFicheiroCSV.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFicheiroCSV.Location = New System.Drawing.Point(20, 249)
        Me.lblFicheiroCSV.Name = "lblFicheiroCSV"
        Me.lblFicheiroCSV.Size = New System.Drawing.Size(81, 23)
        Me.lblFicheiroCSV.TabIndex = 0
        Me.lblFicheiroCSV.Text = "Ficheiro CSV"
        Me.lblFicheiroCSV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFicheiro
        '
        Me.txtFicheiro.AllowDrag = False
        Me.txtFicheiro.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtFicheiro.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtFicheiro.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.txtFicheiro.ForeColor = System.Drawing.Color.DimGray
        Me.txtFicheiro.Location = New System.Drawing.Point(106, 220)
        Me.txtFicheiro.Name = "txtFicheiro"
        Me.txtFicheiro.ReadOnly = True
        Me.txtFicheiro.Size = New System.Drawing.Size(364, 20)
        Me.txtFicheiro.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtFicheiro, "Clique para procurar o Ficheiro")
        '
        'txtCSV
        '
        Me.txtCSV.AllowDrag = False
        Me.txtCSV.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.txtCSV.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtCSV.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.txtCSV.ForeColor = System.Drawing.Color.DimGray
        Me.txtCSV.Location = New System.Drawing.Point(106, 250)
        Me.txtCSV.Name = "txtCSV"
        Me.txtCSV.ReadOnly = True
        Me.txtCSV.Size = New System.Drawing.Size(364, 20)
        Me.txtCSV.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCSV, "Clique para procurar o Ficheiro")
        '
        'lbTexto
        '
        Me.lbTexto.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lbTexto.CustomTemplate = "TemporarioLegendasLeft"
        Me.lbTexto.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTexto.Location = New System.Drawing.Point(20, 20)
        Me.lbTexto.Name = "lbTexto"
        Me.lbTexto.Size = New System.Drawing.Size(450, 180)
        Me.lbTexto.TabIndex = 0
        Me.lbTexto.Text = "Nome Completo"
        '
        'btImportar
        '
        Me.btImportar.CustomStyle = "F"
        Me.btImportar.CustomTemplate = "BtSoTexto"
        Me.btImportar.FlatStyle = Gizmox.WebGUI.Forms.FlatStyle.Flat
        Me.btImportar.Location = New System.Drawing.Point(390, 290)
        Me.btImportar.Name = "btImportar"
        Me.btImportar.Size = New System.Drawing.Size(80, 20)
        Me.btImportar.TabIndex = 2
        Me.btImportar.Text = "Importar"
        '
        'JImportarPlanificacao
        '
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.btImportar)
        Me.Controls.Add(Me.txtCSV)
        Me.Controls.Add(Me.lblFicheiroCSV)
        Me.Controls.Add(Me.lbTexto)
        Me.Controls.Add(Me.lblFicheiroExcel)
        Me.Controls.Add(Me.txtFicheiro)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(500, 330)
        Me.StartPosition = Gizmox.WebGUI.Forms.FormStartPosition.CenterScreen
        Me.Text = "Importar planificação de conteúdos"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents txtFicheiro As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents lbTexto As Gizmox.WebGUI.Forms.Label
    Private WithEvents OpenFileDialogXLS As Gizmox.WebGUI.Forms.OpenFileDialog
    Private WithEvents txtCSV As Gizmox.WebGUI.Forms.TextBox
    Private WithEvents OpenFileDialogCSV As Gizmox.WebGUI.Forms.OpenFileDialog
    Private WithEvents lblFicheiroExcel As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblFicheiroCSV As Gizmox.WebGUI.Forms.Label
    Private WithEvents btImportar As Gizmox.WebGUI.Forms.Button
End Class
