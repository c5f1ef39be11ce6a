<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JMatricula9128
    Inherits Gizmox.WebGUI.Forms.Form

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
        Dim DataGridViewCellStyleComponente As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleDisciplina As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleT10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleT11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleT12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleCIF As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleExame As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyleTipologia As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.TableLayoutPanel1 = New Gizmox.WebGUI.Forms.TableLayoutPanel()
        Me.Panel1 = New Gizmox.WebGUI.Forms.Panel()
        Me.lblTitulo10 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTitulo11 = New Gizmox.WebGUI.Forms.Label()
        Me.lblTitulo12 = New Gizmox.WebGUI.Forms.Label()
        Me.lblNome = New Gizmox.WebGUI.Forms.Label()
        Me.ckbMISI = New Gizmox.WebGUI.Forms.CheckBox()
        Me.Label1 = New Gizmox.WebGUI.Forms.Label()
        Me.txtProcesso = New Gizmox.WebGUI.Forms.SearchTextBox()
        Me.ckbNEE = New Gizmox.WebGUI.Forms.CheckBox()
        Me.DG = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtComponente = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt10 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt11 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt12 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtCIF = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtExame = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtFinal = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtConfig = New Gizmox.WebGUI.Forms.DataGridViewImageColumn()
        Me.dgtSpacer10 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtX10 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtCC10 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtTurma10 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtSpacer11 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtX11 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtCC11 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtTurma11 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtSpacer12 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtX12 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtCC12 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtTurma12 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.btGuardar = New Gizmox.WebGUI.Forms.Button()
        Me.dgtMelhoria10 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtMelhoria11 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.dgtMelhoria12 = New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.DG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New Gizmox.WebGUI.Forms.ColumnStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblNome, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ckbMISI, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtProcesso, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ckbNEE, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.DG, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btGuardar, 4, 4)
        Me.TableLayoutPanel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(10, 10)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New Gizmox.WebGUI.Forms.RowStyle(Gizmox.WebGUI.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(930, 429)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'Panel1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 5)
        Me.Panel1.Controls.Add(Me.lblTitulo10)
        Me.Panel1.Controls.Add(Me.lblTitulo11)
        Me.Panel1.Controls.Add(Me.lblTitulo12)
        Me.Panel1.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(110, 50)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(820, 25)
        Me.Panel1.TabIndex = 0
        '
        'lblTitulo10
        '
        Me.lblTitulo10.BackColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.lblTitulo10.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTitulo10.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.lblTitulo10.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo10.ForeColor = System.Drawing.Color.White
        Me.lblTitulo10.Location = New System.Drawing.Point(520, 0)
        Me.lblTitulo10.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 5, 0)
        Me.lblTitulo10.Name = "lblTitulo10"
        Me.lblTitulo10.Size = New System.Drawing.Size(157, 25)
        Me.lblTitulo10.TabIndex = 0
        Me.lblTitulo10.Text = "10.º"
        Me.lblTitulo10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo11
        '
        Me.lblTitulo11.BackColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.lblTitulo11.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTitulo11.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.lblTitulo11.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo11.ForeColor = System.Drawing.Color.White
        Me.lblTitulo11.Location = New System.Drawing.Point(620, 0)
        Me.lblTitulo11.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 5, 0)
        Me.lblTitulo11.Name = "lblTitulo11"
        Me.lblTitulo11.Size = New System.Drawing.Size(157, 25)
        Me.lblTitulo11.TabIndex = 0
        Me.lblTitulo11.Text = "11.º"
        Me.lblTitulo11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo12
        '
        Me.lblTitulo12.BackColor = System.Drawing.Color.FromArgb(CType(CType(4, Byte), Integer), CType(CType(119, Byte), Integer), CType(CType(146, Byte), Integer))
        Me.lblTitulo12.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblTitulo12.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.lblTitulo12.Font = New System.Drawing.Font("Trebuchet MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo12.ForeColor = System.Drawing.Color.White
        Me.lblTitulo12.Location = New System.Drawing.Point(720, 0)
        Me.lblTitulo12.Margin = New Gizmox.WebGUI.Forms.Padding(0, 0, 5, 0)
        Me.lblTitulo12.Name = "lblTitulo12"
        Me.lblTitulo12.Size = New System.Drawing.Size(157, 25)
        Me.lblTitulo12.TabIndex = 0
        Me.lblTitulo12.Text = "12.º"
        Me.lblTitulo12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNome
        '
        Me.lblNome.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right, Gizmox.WebGUI.Forms.AnchorStyles)
        Me.lblNome.Location = New System.Drawing.Point(110, 25)
        Me.lblNome.Name = "lblNome"
        Me.lblNome.Size = New System.Drawing.Size(700, 25)
        Me.lblNome.TabIndex = 0
        Me.lblNome.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ckbMISI
        '
        Me.ckbMISI.CustomTemplate = "TextoPretoCheckBox"
        Me.ckbMISI.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.ckbMISI.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbMISI.Location = New System.Drawing.Point(880, 25)
        Me.ckbMISI.Name = "ckbMISI"
        Me.ckbMISI.Size = New System.Drawing.Size(50, 25)
        Me.ckbMISI.TabIndex = 0
        Me.ckbMISI.Text = "MISI"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Bottom) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right, Gizmox.WebGUI.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 25)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Processo"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtProcesso
        '
        Me.txtProcesso.AllowDrag = False
        Me.txtProcesso.CustomStyle = "STB"
        Me.txtProcesso.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtProcesso.Location = New System.Drawing.Point(3, 28)
        Me.txtProcesso.Name = "txtProcesso"
        Me.txtProcesso.Size = New System.Drawing.Size(94, 19)
        Me.txtProcesso.TabIndex = 0
        '
        'ckbNEE
        '
        Me.ckbNEE.CustomTemplate = "TextoPretoCheckBox"
        Me.ckbNEE.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.ckbNEE.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ckbNEE.Location = New System.Drawing.Point(820, 25)
        Me.ckbNEE.Name = "ckbNEE"
        Me.ckbNEE.Size = New System.Drawing.Size(50, 25)
        Me.ckbNEE.TabIndex = 0
        Me.ckbNEE.Text = "NEE"
        '
        'DG
        '
        Me.DG.AllowDrag = False
        Me.DG.AllowUserToAddRows = False
        Me.DG.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtComponente, Me.dgtDisciplina, Me.dgt10, Me.dgt11, Me.dgt12, Me.dgtCIF, Me.dgtExame, Me.dgtFinal, Me.dgtConfig, Me.dgtSpacer10, Me.dgtX10, Me.dgtMelhoria10, Me.dgtCC10, Me.dgtTurma10, Me.dgtSpacer11, Me.dgtX11, Me.dgtMelhoria11, Me.dgtCC11, Me.dgtTurma11, Me.dgtSpacer12, Me.dgtX12, Me.dgtMelhoria12, Me.dgtCC12, Me.dgtTurma12})
        Me.TableLayoutPanel1.SetColumnSpan(Me.DG, 7)
        Me.DG.CustomTemplate = "TemporarioNovoStyle"
        Me.DG.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.DG.Location = New System.Drawing.Point(0, 75)
        Me.DG.Name = "DG"
        Me.DG.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DG.Size = New System.Drawing.Size(930, 324)
        Me.DG.TabIndex = 0
        '
        'dgtComponente
        '
        DataGridViewCellStyleComponente.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleComponente.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgtComponente.DefaultCellStyle = DataGridViewCellStyleComponente
        Me.dgtComponente.HeaderText = "C"
        Me.dgtComponente.Name = "dgtComponente"
        Me.dgtComponente.ReadOnly = True
        Me.dgtComponente.Width = 30
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyleDisciplina
        Me.dgtDisciplina.HeaderText = "Disciplina"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        '
        'dgt10
        '
        DataGridViewCellStyleT10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleT10.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgt10.DefaultCellStyle = DataGridViewCellStyleT10
        Me.dgt10.HeaderText = "10.º"
        Me.dgt10.Name = "dgt10"
        Me.dgt10.ReadOnly = True
        Me.dgt10.Width = 40
        '
        'dgt11
        '
        DataGridViewCellStyleT11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleT11.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgt11.DefaultCellStyle = DataGridViewCellStyleT11
        Me.dgt11.HeaderText = "11.º"
        Me.dgt11.Name = "dgt11"
        Me.dgt11.ReadOnly = True
        Me.dgt11.Width = 40
        '
        'dgt12
        '
        DataGridViewCellStyleT12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleT12.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgt12.DefaultCellStyle = DataGridViewCellStyleT12
        Me.dgt12.HeaderText = "12.º"
        Me.dgt12.Name = "dgt12"
        Me.dgt12.ReadOnly = True
        Me.dgt12.Width = 40
        '
        'dgtCIF
        '
        DataGridViewCellStyleCIF.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleCIF.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgtCIF.DefaultCellStyle = DataGridViewCellStyleCIF
        Me.dgtCIF.HeaderText = "CIF"
        Me.dgtCIF.Name = "dgtCIF"
        Me.dgtCIF.ReadOnly = True
        Me.dgtCIF.Width = 40
        '
        'dgtExame
        '
        DataGridViewCellStyleExame.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleExame.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgtExame.DefaultCellStyle = DataGridViewCellStyleExame
        Me.dgtExame.HeaderText = "Ex"
        Me.dgtExame.Name = "dgtExame"
        Me.dgtExame.ReadOnly = True
        Me.dgtExame.Width = 40
        '
        'dgtFinal
        '
        DataGridViewCellStyleTipologia.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyleTipologia.FormatProvider = New System.Globalization.CultureInfo("en-GB")
        Me.dgtFinal.DefaultCellStyle = DataGridViewCellStyleTipologia
        Me.dgtFinal.HeaderText = "Final"
        Me.dgtFinal.Name = "dgtFinal"
        Me.dgtFinal.ReadOnly = True
        Me.dgtFinal.Width = 40
        '
        'dgtConfig
        '
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.NullValue = Nothing
        Me.dgtConfig.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgtConfig.HeaderText = "D"
        Me.dgtConfig.Name = "dgtConfig"
        Me.dgtConfig.ReadOnly = True
        Me.dgtConfig.Width = 30
        '
        'dgtSpacer10
        '
        Me.dgtSpacer10.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtSpacer10.HeaderText = " "
        Me.dgtSpacer10.Name = "dgtSpacer10"
        Me.dgtSpacer10.ReadOnly = True
        Me.dgtSpacer10.Width = 5
        '
        'dgtX10
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.NullValue = False
        Me.dgtX10.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtX10.HeaderText = "X"
        Me.dgtX10.Name = "dgtX10"
        Me.dgtX10.ToolTipText = "Matricular (X)"
        Me.dgtX10.Width = 30
        '
        'dgtCC10
        '
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.NullValue = False
        Me.dgtCC10.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtCC10.HeaderText = "CC"
        Me.dgtCC10.Name = "dgtCC10"
        Me.dgtCC10.Width = 30
        '
        'dgtTurma10
        '
        Me.dgtTurma10.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtTurma10.HeaderText = "Turma"
        Me.dgtTurma10.Name = "dgtTurma10"
        Me.dgtTurma10.ReadOnly = True
        Me.dgtTurma10.Width = 60
        '
        'dgtSpacer11
        '
        Me.dgtSpacer11.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtSpacer11.HeaderText = " "
        Me.dgtSpacer11.Name = "dgtSpacer11"
        Me.dgtSpacer11.ReadOnly = True
        Me.dgtSpacer11.ToolTipText = "Matricular (X)"
        Me.dgtSpacer11.Width = 5
        '
        'dgtX11
        '
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.NullValue = False
        Me.dgtX11.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtX11.HeaderText = "X"
        Me.dgtX11.Name = "dgtX11"
        Me.dgtX11.Width = 30
        '
        'dgtCC11
        '
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.NullValue = False
        Me.dgtCC11.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgtCC11.HeaderText = "CC"
        Me.dgtCC11.Name = "dgtCC11"
        Me.dgtCC11.Width = 30
        '
        'dgtTurma11
        '
        Me.dgtTurma11.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgtTurma11.HeaderText = "Turma"
        Me.dgtTurma11.Name = "dgtTurma11"
        Me.dgtTurma11.ReadOnly = True
        Me.dgtTurma11.Width = 60
        '
        'dgtSpacer12
        '
        Me.dgtSpacer12.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtSpacer12.HeaderText = " "
        Me.dgtSpacer12.Name = "dgtSpacer12"
        Me.dgtSpacer12.ReadOnly = True
        Me.dgtSpacer12.ToolTipText = "Matricular (X)"
        Me.dgtSpacer12.Width = 5
        '
        'dgtX12
        '
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.NullValue = False
        Me.dgtX12.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgtX12.HeaderText = "X"
        Me.dgtX12.Name = "dgtX12"
        Me.dgtX12.Width = 30
        '
        'dgtCC12
        '
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.NullValue = False
        Me.dgtCC12.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgtCC12.HeaderText = "CC"
        Me.dgtCC12.Name = "dgtCC12"
        Me.dgtCC12.Width = 30
        '
        'dgtTurma12
        '
        Me.dgtTurma12.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgtTurma12.HeaderText = "Turma"
        Me.dgtTurma12.Name = "dgtTurma12"
        Me.dgtTurma12.ReadOnly = True
        Me.dgtTurma12.Width = 60
        '
        'btGuardar
        '
        Me.btGuardar.Anchor = CType(((Gizmox.WebGUI.Forms.AnchorStyles.Bottom Or Gizmox.WebGUI.Forms.AnchorStyles.Left) _
            Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.btGuardar, 3)
        Me.btGuardar.CustomTemplate = "BtSoTexto"
        Me.btGuardar.Location = New System.Drawing.Point(820, 404)
        Me.btGuardar.Name = "btGuardar"
        Me.btGuardar.Size = New System.Drawing.Size(110, 25)
        Me.btGuardar.TabIndex = 0
        Me.btGuardar.Text = "Guardar"
        '
        'dgtMelhoria10
        '
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.NullValue = False
        Me.dgtMelhoria10.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgtMelhoria10.HeaderText = "M"
        Me.dgtMelhoria10.Name = "dgtMelhoria10"
        Me.dgtMelhoria10.ToolTipText = "Melhoria"
        Me.dgtMelhoria10.Width = 30
        '
        'dgtMelhoria11
        '
        DataGridViewCellStyle14.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.NullValue = False
        Me.dgtMelhoria11.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgtMelhoria11.HeaderText = "M"
        Me.dgtMelhoria11.Name = "dgtMelhoria11"
        Me.dgtMelhoria11.ToolTipText = "Melhoria"
        Me.dgtMelhoria11.Width = 30
        '
        'dgtMelhoria12
        '
        DataGridViewCellStyle15.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.NullValue = False
        Me.dgtMelhoria12.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgtMelhoria12.HeaderText = "M"
        Me.dgtMelhoria12.Name = "dgtMelhoria12"
        Me.dgtMelhoria12.ToolTipText = "Melhoria"
        Me.dgtMelhoria12.Width = 30
        '
        'JMatricula9128
        '
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.CustomTemplate = "PopUpMove"
        Me.DockPadding.All = 10
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        Me.Padding = New Gizmox.WebGUI.Forms.Padding(10)
        Me.Size = New System.Drawing.Size(950, 449)
        Me.Text = "Matricula"
        Me.Panel1.ResumeLayout(False)
        CType(Me.DG, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As Gizmox.WebGUI.Forms.TableLayoutPanel
    Friend WithEvents lblNome As Gizmox.WebGUI.Forms.Label
    Friend WithEvents ckbMISI As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents Label1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtProcesso As Gizmox.WebGUI.Forms.SearchTextBox
    Friend WithEvents ckbNEE As Gizmox.WebGUI.Forms.CheckBox
    Friend WithEvents DG As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtComponente As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt10 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt11 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt12 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtCIF As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtExame As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtFinal As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtX10 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtCC10 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtSpacer11 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtX11 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtCC11 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtSpacer12 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtX12 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtCC12 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtSpacer10 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtConfig As Gizmox.WebGUI.Forms.DataGridViewImageColumn
    Friend WithEvents dgtTurma10 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtTurma11 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtTurma12 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btGuardar As Gizmox.WebGUI.Forms.Button
    Friend WithEvents Panel1 As Gizmox.WebGUI.Forms.Panel
    Friend WithEvents lblTitulo12 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblTitulo11 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblTitulo10 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents dgtMelhoria10 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtMelhoria11 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgtMelhoria12 As Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn
End Class
