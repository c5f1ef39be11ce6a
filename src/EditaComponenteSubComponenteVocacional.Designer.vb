<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditaComponenteSubComponenteVocacional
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
        Me.lblSubComponente = New Gizmox.WebGUI.Forms.Label()
        Me.cmbSubComp = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbComp = New Gizmox.WebGUI.Forms.ComboBox()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendasLeft"
        Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(12, 8)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(98, 23)
        Label1.TabIndex = 0
        Label1.Text = "Componente"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSubComponente
        '
        Me.lblSubComponente.CustomTemplate = "TemporarioLegendasLeft"
        Me.lblSubComponente.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubComponente.ForeColor = System.Drawing.Color.Blue
        Me.lblSubComponente.Location = New System.Drawing.Point(12, 35)
        Me.lblSubComponente.Name = "lblSubComponente"
        Me.lblSubComponente.Size = New System.Drawing.Size(98, 23)
        Me.lblSubComponente.TabIndex = 1
        Me.lblSubComponente.Text = "Sub-Componente"
        Me.lblSubComponente.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbSubComp
        '
        Me.cmbSubComp.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.cmbSubComp.CustomTemplate = "TemporarioComboBox"
        Me.cmbSubComp.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbSubComp.Location = New System.Drawing.Point(110, 37)
        Me.cmbSubComp.Name = "cmbSubComp"
        Me.cmbSubComp.Size = New System.Drawing.Size(322, 21)
        Me.cmbSubComp.TabIndex = 3
        '
        'cmbComp
        '
        Me.cmbComp.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.cmbComp.CustomTemplate = "TemporarioComboBox"
        Me.cmbComp.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbComp.Location = New System.Drawing.Point(110, 10)
        Me.cmbComp.Name = "cmbComp"
        Me.cmbComp.Size = New System.Drawing.Size(322, 21)
        Me.cmbComp.TabIndex = 2
        Me.cmbComp.Tag = "-2"
        '
        'EditaComponenteSubComponenteVocacional
        '
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Empty)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.lblSubComponente)
        Me.Controls.Add(Me.cmbComp)
        Me.Controls.Add(Me.cmbSubComp)
        Me.Size = New System.Drawing.Size(444, 72)
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents cmbSubComp As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbComp As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents lblSubComponente As Gizmox.WebGUI.Forms.Label

End Class
