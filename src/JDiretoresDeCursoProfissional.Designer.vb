<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JDiretoresDeCursoProfissional
    Inherits InovarMais.Core.Web.FormBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Gizmox: Esta declaração é necessária para o Visual Web Designer (Designer disponível apenas no WebGUI Studio).
    Private components As System.ComponentModel.IContainer

    'Nota: o procedimento a seguir é necessário para o Visual Web Designer (Designer disponível apenas no WebGUI Studio).
    'Pode ser modificado usando o Visual Web Designer (Designer disponível apenas no WebGUI Studio). 
    'Não o modifique utilizando o editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.btGravar = New Gizmox.WebGUI.Forms.Button()
        Me.TableLayoutPanel1 = New Gizmox.WebGUI.Forms.TableLayoutPanel()
        Me.cmbDirectorCurso1Ano = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbDirectorCurso2Ano = New Gizmox.WebGUI.Forms.ComboBox()
        Me.cmbDirectorCurso3Ano = New Gizmox.WebGUI.Forms.ComboBox()
        Me.lblNomeCurso = New Gizmox.WebGUI.Forms.Label()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Dim Label1 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label3 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Label1.CustomTemplate = "TemporarioLegendas"
        Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(0, 1)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(43, 21)
        Label1.TabIndex = 0
        Label1.Text = "1º Ano"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Label2.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Label2.CustomTemplate = "TemporarioLegendas"
        Label2.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.ForeColor = System.Drawing.Color.Blue
        Label2.Location = New System.Drawing.Point(0, 31)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(43, 21)
        Label2.TabIndex = 0
        Label2.Text = "2º Ano"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Label3.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Label3.CustomTemplate = "TemporarioLegendas"
        Label3.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.ForeColor = System.Drawing.Color.Blue
        Label3.Location = New System.Drawing.Point(0, 61)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(43, 21)
        Label3.TabIndex = 0
        Label3.Text = "3º Ano"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btGravar
        '
        Me.btGravar.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomTemplate = "BtGravar_Style"
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(322, 164)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(26, 25)
        Me.btGravar.TabIndex = 0
        Me.btGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btGravar, "Gravar")
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 43.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 295.0!))
        Me.TableLayoutPanel1.Controls.Add(Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDirectorCurso1Ano, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDirectorCurso2Ano, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDirectorCurso3Ano, 1, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(7, 61)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(338, 91)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'cmbDirectorCurso1Ano
        '
        Me.cmbDirectorCurso1Ano.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.cmbDirectorCurso1Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbDirectorCurso1Ano.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.cmbDirectorCurso1Ano.CustomTemplate = "TemporarioComboBox"
        Me.cmbDirectorCurso1Ano.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectorCurso1Ano.ForeColor = System.Drawing.Color.DimGray
        Me.cmbDirectorCurso1Ano.Location = New System.Drawing.Point(46, 0)
        Me.cmbDirectorCurso1Ano.Margin = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.cmbDirectorCurso1Ano.Name = "cmbDirectorCurso1Ano"
        Me.cmbDirectorCurso1Ano.Size = New System.Drawing.Size(292, 21)
        Me.cmbDirectorCurso1Ano.TabIndex = 0
        '
        'cmbDirectorCurso2Ano
        '
        Me.cmbDirectorCurso2Ano.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.cmbDirectorCurso2Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbDirectorCurso2Ano.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.cmbDirectorCurso2Ano.CustomTemplate = "TemporarioComboBox"
        Me.cmbDirectorCurso2Ano.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectorCurso2Ano.ForeColor = System.Drawing.Color.DimGray
        Me.cmbDirectorCurso2Ano.Location = New System.Drawing.Point(46, 30)
        Me.cmbDirectorCurso2Ano.Margin = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.cmbDirectorCurso2Ano.Name = "cmbDirectorCurso2Ano"
        Me.cmbDirectorCurso2Ano.Size = New System.Drawing.Size(292, 21)
        Me.cmbDirectorCurso2Ano.TabIndex = 0
        '
        'cmbDirectorCurso3Ano
        '
        Me.cmbDirectorCurso3Ano.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.cmbDirectorCurso3Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.White)
        Me.cmbDirectorCurso3Ano.Cursor = Gizmox.WebGUI.Forms.Cursors.Hand
        Me.cmbDirectorCurso3Ano.CustomTemplate = "TemporarioComboBox"
        Me.cmbDirectorCurso3Ano.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbDirectorCurso3Ano.ForeColor = System.Drawing.Color.DimGray
        Me.cmbDirectorCurso3Ano.Location = New System.Drawing.Point(46, 60)
        Me.cmbDirectorCurso3Ano.Margin = New Gizmox.WebGUI.Forms.Padding(3, 0, 0, 0)
        Me.cmbDirectorCurso3Ano.Name = "cmbDirectorCurso3Ano"
        Me.cmbDirectorCurso3Ano.Size = New System.Drawing.Size(292, 21)
        Me.cmbDirectorCurso3Ano.TabIndex = 0
        '
        'lblNomeCurso
        '
        Me.lblNomeCurso.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
                    Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblNomeCurso.CustomTemplate = "LegendasFonteECor LegendasCorPreto LegendasBold9"
        Me.lblNomeCurso.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeCurso.ForeColor = System.Drawing.Color.Blue
        Me.lblNomeCurso.Location = New System.Drawing.Point(13, 5)
        Me.lblNomeCurso.Name = "lblNomeCurso"
        Me.lblNomeCurso.Size = New System.Drawing.Size(335, 36)
        Me.lblNomeCurso.TabIndex = 3
        Me.lblNomeCurso.Text = "nome do curso"
        Me.lblNomeCurso.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ToolTip1
        '
        '
        'JDiretoresDeCursoProfissional
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.lblNomeCurso)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(359, 206)
        Me.Text = "REGISTO DE DIRETOR DE CURSO"
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents TableLayoutPanel1 As Gizmox.WebGUI.Forms.TableLayoutPanel
    Private WithEvents cmbDirectorCurso1Ano As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbDirectorCurso2Ano As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents cmbDirectorCurso3Ano As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents btGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents lblNomeCurso As Gizmox.WebGUI.Forms.Label
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

End Class
