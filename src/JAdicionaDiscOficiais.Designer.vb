<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JAdicionaDiscOficiais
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
        Me.BtGravar = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.chkEMR = New Gizmox.WebGUI.Forms.CheckBox()
        Me.chkCidadania = New Gizmox.WebGUI.Forms.CheckBox()
        Me.chkPLNM = New Gizmox.WebGUI.Forms.CheckBox()
        Me.chkLingaGestual = New Gizmox.WebGUI.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'BtGravar
        '
        Me.BtGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.BtGravar.BackColor = System.Drawing.Color.White
        Me.BtGravar.CustomTemplate = "BtGravar_Style"
        Me.BtGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtGravar.ForeColor = System.Drawing.Color.Blue
        Me.BtGravar.Location = New System.Drawing.Point(201, 148)
        Me.BtGravar.Name = "BtGravar"
        Me.BtGravar.Size = New System.Drawing.Size(23, 25)
        Me.BtGravar.TabIndex = 0
        Me.BtGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.BtGravar, "Gravar")
        '
        'chkEMR
        '
        Me.chkEMR.CustomTemplate = "TemporarioCheckBox"
        Me.chkEMR.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkEMR.ForeColor = System.Drawing.Color.Blue
        Me.chkEMR.Location = New System.Drawing.Point(22, 14)
        Me.chkEMR.Name = "chkEMR"
        Me.chkEMR.Size = New System.Drawing.Size(202, 20)
        Me.chkEMR.TabIndex = 3
        Me.chkEMR.Text = "Educação Moral e Religiosa"
        '
        'chkCidadania
        '
        Me.chkCidadania.CustomTemplate = "TemporarioCheckBox"
        Me.chkCidadania.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCidadania.ForeColor = System.Drawing.Color.Blue
        Me.chkCidadania.Location = New System.Drawing.Point(22, 46)
        Me.chkCidadania.Name = "chkCidadania"
        Me.chkCidadania.Size = New System.Drawing.Size(202, 20)
        Me.chkCidadania.TabIndex = 3
        Me.chkCidadania.Text = "Cidadania e Desenvolvimento"
        '
        'chkPLNM
        '
        Me.chkPLNM.CustomTemplate = "TemporarioCheckBox"
        Me.chkPLNM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPLNM.ForeColor = System.Drawing.Color.Blue
        Me.chkPLNM.Location = New System.Drawing.Point(22, 80)
        Me.chkPLNM.Name = "chkPLNM"
        Me.chkPLNM.Size = New System.Drawing.Size(202, 20)
        Me.chkPLNM.TabIndex = 3
        Me.chkPLNM.Text = "Português Lingua Não Materna"
        '
        'chkLingaGestual
        '
        Me.chkLingaGestual.CustomTemplate = "TemporarioCheckBox"
        Me.chkLingaGestual.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLingaGestual.ForeColor = System.Drawing.Color.Blue
        Me.chkLingaGestual.Location = New System.Drawing.Point(22, 114)
        Me.chkLingaGestual.Name = "chkLingaGestual"
        Me.chkLingaGestual.Size = New System.Drawing.Size(202, 20)
        Me.chkLingaGestual.TabIndex = 3
        Me.chkLingaGestual.Text = "Lingua Gestual Portuguesa"
        '
        'JAdicionaDiscOficiais
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.BtGravar)
        Me.Controls.Add(Me.chkLingaGestual)
        Me.Controls.Add(Me.chkPLNM)
        Me.Controls.Add(Me.chkCidadania)
        Me.Controls.Add(Me.chkEMR)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(247, 190)
        Me.Text = "ADICIONAR DISCIPLINAS OFICIAIS"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtGravar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents chkEMR As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents chkCidadania As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents chkPLNM As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents chkLingaGestual As Gizmox.WebGUI.Forms.CheckBox

End Class
