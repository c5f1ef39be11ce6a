<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JImpCriteriosSybenia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JImpCriteriosSybenia))
        Me.btModelo = New Gizmox.WebGUI.Forms.Button()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.txtNumObj = New Gizmox.WebGUI.Forms.TextBox()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.btImp = New Gizmox.WebGUI.Forms.Button()
        Me.OpenFileDialog1 = New Gizmox.WebGUI.Forms.OpenFileDialog()
        Me.SuspendLayout()
        '
        'btModelo
        '
        Me.btModelo.CustomTemplate = "btSoTexto"
        Me.btModelo.Location = New System.Drawing.Point(472, 72)
        Me.btModelo.Name = "btModelo"
        Me.btModelo.Size = New System.Drawing.Size(159, 23)
        Me.btModelo.TabIndex = 0
        Me.btModelo.Text = "Descarregar excel modelo"
        '
        'Label1
        '
        Me.Label1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New Gizmox.WebGUI.Forms.Padding(5)
        Me.Label1.Size = New System.Drawing.Size(453, 352)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'txtNumObj
        '
        Me.txtNumObj.AllowDrag = False
        Me.txtNumObj.Location = New System.Drawing.Point(571, 44)
        Me.txtNumObj.Name = "txtNumObj"
        Me.txtNumObj.Size = New System.Drawing.Size(60, 20)
        Me.txtNumObj.TabIndex = 2
        Me.txtNumObj.Text = "1"
        Me.txtNumObj.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'Label2
        '
        Me.Label2.CustomTemplate = "TemporarioLegendas"
        Me.Label2.Location = New System.Drawing.Point(472, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(162, 32)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "N.º linhas para objetivos de aprendizagem a criar no modelo"
        '
        'btImp
        '
        Me.btImp.CustomTemplate = "btSoTexto"
        Me.btImp.Location = New System.Drawing.Point(472, 108)
        Me.btImp.Name = "btImp"
        Me.btImp.Size = New System.Drawing.Size(159, 23)
        Me.btImp.TabIndex = 0
        Me.btImp.Text = "Importar modelo"
        '
        'JImpCriteriosSybenia
        '
        Me.Controls.Add(Me.btImp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNumObj)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btModelo)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.Sizable
        Me.Size = New System.Drawing.Size(643, 370)
        Me.Text = "Importar critérios de avaliação"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btModelo As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtNumObj As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents btImp As Gizmox.WebGUI.Forms.Button
    Friend WithEvents OpenFileDialog1 As Gizmox.WebGUI.Forms.OpenFileDialog
End Class
