<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JPlanificacaoCompleta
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
        Dim DataGridViewCellStyle13 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.btExcel = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.chkSemModulos = New Gizmox.WebGUI.Forms.CheckBox()
        Me.lblAno3 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno2 = New Gizmox.WebGUI.Forms.Label()
        Me.lblAno1 = New Gizmox.WebGUI.Forms.Label()
        Me.DGDisciplinas = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS1PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS2PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS3PAno1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS1PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS2PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS3PAno2 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt1PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS1pAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt2PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS2pAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgt3PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHS3PAno3 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.txtHS3PAno3 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS2PAno3 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS1PAno3 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS3PAno2 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS2PAno2 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS1PAno2 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS1PAno1 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS2PAno1 = New Gizmox.WebGUI.Forms.TextBox()
        Me.txtHS3PAno1 = New Gizmox.WebGUI.Forms.TextBox()
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btExcel
        '
        Me.btExcel.Anchor = CType((Gizmox.WebGUI.Forms.AnchorStyles.Top Or Gizmox.WebGUI.Forms.AnchorStyles.Right), Gizmox.WebGUI.Forms.AnchorStyles)
        Me.btExcel.BackColor = System.Drawing.Color.White
        Me.btExcel.CustomTemplate = "BtExcel_Style"
        Me.btExcel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExcel.ForeColor = System.Drawing.Color.Blue
        Me.btExcel.Location = New System.Drawing.Point(5, 31)
        Me.btExcel.Name = "btExcel"
        Me.btExcel.Size = New System.Drawing.Size(26, 25)
        Me.btExcel.TabIndex = 0
        Me.btExcel.Text = "E"
        Me.ToolTip1.SetToolTip(Me.btExcel, "Gerar Excel")
        '
        'chkSemModulos
        '
        Me.chkSemModulos.Checked = True
        Me.chkSemModulos.CheckState = Gizmox.WebGUI.Forms.CheckState.Checked
        Me.chkSemModulos.CustomTemplate = "TemporarioCheckBox"
        Me.chkSemModulos.Location = New System.Drawing.Point(206, 33)
        Me.chkSemModulos.Name = "chkSemModulos"
        Me.chkSemModulos.Size = New System.Drawing.Size(88, 24)
        Me.chkSemModulos.TabIndex = 3
        Me.chkSemModulos.Text = "Sem módulos"
        Me.ToolTip1.SetToolTip(Me.chkSemModulos, "Mostrar listagem apenas com as disciplinas, sem incluir os módulos")
        '
        'lblAno3
        '
        Me.lblAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno3.Location = New System.Drawing.Point(741, 6)
        Me.lblAno3.Name = "lblAno3"
        Me.lblAno3.Size = New System.Drawing.Size(226, 24)
        Me.lblAno3.TabIndex = 2
        Me.lblAno3.Text = "Ano3"
        Me.lblAno3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno2
        '
        Me.lblAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno2.Location = New System.Drawing.Point(516, 6)
        Me.lblAno2.Name = "lblAno2"
        Me.lblAno2.Size = New System.Drawing.Size(226, 24)
        Me.lblAno2.TabIndex = 2
        Me.lblAno2.Text = "Ano2"
        Me.lblAno2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblAno1
        '
        Me.lblAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.lblAno1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAno1.Location = New System.Drawing.Point(291, 6)
        Me.lblAno1.Name = "lblAno1"
        Me.lblAno1.Size = New System.Drawing.Size(226, 24)
        Me.lblAno1.TabIndex = 2
        Me.lblAno1.Text = "Ano1"
        Me.lblAno1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DGDisciplinas
        '
        Me.DGDisciplinas.AllowDrag = False
        Me.DGDisciplinas.AllowUserToAddRows = False
        Me.DGDisciplinas.AllowUserToDeleteRows = False
        Me.DGDisciplinas.AllowUserToResizeColumns = False
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DGDisciplinas.AutoSizeColumnsMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.DGDisciplinas.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Gainsboro)
        Me.DGDisciplinas.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Fixed3D
        Me.DGDisciplinas.CellBorderStyle = Gizmox.WebGUI.Forms.DataGridViewCellBorderStyle.AdvancedNone
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle2.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.DGDisciplinas.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGDisciplinas.ColumnHeadersHeight = 26
        Me.DGDisciplinas.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplina, Me.dgt1PAno1, Me.dgtHS1PAno1, Me.dgt2PAno1, Me.dgtHS2PAno1, Me.dgt3PAno1, Me.dgtHS3PAno1, Me.dgt1PAno2, Me.dgtHS1PAno2, Me.dgt2PAno2, Me.dgtHS2PAno2, Me.dgt3PAno2, Me.dgtHS3PAno2, Me.dgt1PAno3, Me.dgtHS1pAno3, Me.dgt2PAno3, Me.dgtHS2pAno3, Me.dgt3PAno3, Me.dgtHS3PAno3})
        Me.DGDisciplinas.CustomTemplate = "TemporarioNovoStyle"
        Me.DGDisciplinas.DisableNavigation = True
        Me.DGDisciplinas.Location = New System.Drawing.Point(2, 30)
        Me.DGDisciplinas.Name = "DGDisciplinas"
        Me.DGDisciplinas.ReadOnly = True
        Me.DGDisciplinas.RowHeadersVisible = False
        Me.DGDisciplinas.RowHeadersWidthSizeMode = Gizmox.WebGUI.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGDisciplinas.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.DGDisciplinas.ScrollBars = Gizmox.WebGUI.Forms.ScrollBars.Vertical
        Me.DGDisciplinas.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.DGDisciplinas.Size = New System.Drawing.Size(983, 425)
        Me.DGDisciplinas.TabIndex = 0
        Me.DGDisciplinas.UseInternalPaging = False
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.Padding = New Gizmox.WebGUI.Forms.Padding(2, 0, 0, 0)
        Me.dgtDisciplina.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtDisciplina.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgtDisciplina.HeaderText = "Disciplina / Módulo                  "
        Me.dgtDisciplina.MinimumWidth = 50
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        Me.dgtDisciplina.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgtDisciplina.Width = 290
        '
        'dgt1PAno1
        '
        Me.dgt1PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1PAno1.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgt1PAno1.HeaderText = "1º P"
        Me.dgt1PAno1.Name = "dgt1PAno1"
        Me.dgt1PAno1.ReadOnly = True
        Me.dgt1PAno1.Width = 40
        '
        'dgtHS1PAno1
        '
        Me.dgtHS1PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS1PAno1.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtHS1PAno1.HeaderText = "H.S."
        Me.dgtHS1PAno1.Name = "dgtHS1PAno1"
        Me.dgtHS1PAno1.ReadOnly = True
        Me.dgtHS1PAno1.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 1º Período"
        Me.dgtHS1PAno1.Width = 35
        '
        'dgt2PAno1
        '
        Me.dgt2PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2PAno1.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgt2PAno1.DefaultHeaderCellType = GetType(Gizmox.WebGUI.Forms.DataGridViewColumnHeaderCell)
        Me.dgt2PAno1.HeaderText = "2º P"
        Me.dgt2PAno1.Name = "dgt2PAno1"
        Me.dgt2PAno1.ReadOnly = True
        Me.dgt2PAno1.Resizable = Gizmox.WebGUI.Forms.DataGridViewTriState.[False]
        Me.dgt2PAno1.Width = 40
        '
        'dgtHS2PAno1
        '
        Me.dgtHS2PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS2PAno1.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgtHS2PAno1.HeaderText = "H.S."
        Me.dgtHS2PAno1.Name = "dgtHS2PAno1"
        Me.dgtHS2PAno1.ReadOnly = True
        Me.dgtHS2PAno1.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 2º Período"
        Me.dgtHS2PAno1.Width = 35
        '
        'dgt3PAno1
        '
        Me.dgt3PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle9.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3PAno1.DefaultCellStyle = DataGridViewCellStyle9
        Me.dgt3PAno1.HeaderText = "3º P"
        Me.dgt3PAno1.Name = "dgt3PAno1"
        Me.dgt3PAno1.ReadOnly = True
        Me.dgt3PAno1.Width = 40
        '
        'dgtHS3PAno1
        '
        Me.dgtHS3PAno1.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle10.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS3PAno1.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgtHS3PAno1.HeaderText = "H.S."
        Me.dgtHS3PAno1.Name = "dgtHS3PAno1"
        Me.dgtHS3PAno1.ReadOnly = True
        Me.dgtHS3PAno1.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 3º Período"
        Me.dgtHS3PAno1.Width = 35
        '
        'dgt1PAno2
        '
        Me.dgt1PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle11.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1PAno2.DefaultCellStyle = DataGridViewCellStyle11
        Me.dgt1PAno2.HeaderText = "1º P"
        Me.dgt1PAno2.Name = "dgt1PAno2"
        Me.dgt1PAno2.ReadOnly = True
        Me.dgt1PAno2.Width = 40
        '
        'dgtHS1PAno2
        '
        Me.dgtHS1PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle12.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS1PAno2.DefaultCellStyle = DataGridViewCellStyle12
        Me.dgtHS1PAno2.HeaderText = "H.S."
        Me.dgtHS1PAno2.Name = "dgtHS1PAno2"
        Me.dgtHS1PAno2.ReadOnly = True
        Me.dgtHS1PAno2.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 1º Período"
        Me.dgtHS1PAno2.Width = 35
        '
        'dgt2PAno2
        '
        Me.dgt2PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle13.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2PAno2.DefaultCellStyle = DataGridViewCellStyle13
        Me.dgt2PAno2.HeaderText = "2º P"
        Me.dgt2PAno2.Name = "dgt2PAno2"
        Me.dgt2PAno2.ReadOnly = True
        Me.dgt2PAno2.Width = 40
        '
        'dgtHS2PAno2
        '
        Me.dgtHS2PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle14.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS2PAno2.DefaultCellStyle = DataGridViewCellStyle14
        Me.dgtHS2PAno2.HeaderText = "H.S."
        Me.dgtHS2PAno2.Name = "dgtHS2PAno2"
        Me.dgtHS2PAno2.ReadOnly = True
        Me.dgtHS2PAno2.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 2º Período"
        Me.dgtHS2PAno2.Width = 35
        '
        'dgt3PAno2
        '
        Me.dgt3PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle15.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3PAno2.DefaultCellStyle = DataGridViewCellStyle15
        Me.dgt3PAno2.HeaderText = "3º P"
        Me.dgt3PAno2.Name = "dgt3PAno2"
        Me.dgt3PAno2.ReadOnly = True
        Me.dgt3PAno2.Width = 40
        '
        'dgtHS3PAno2
        '
        Me.dgtHS3PAno2.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle16.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS3PAno2.DefaultCellStyle = DataGridViewCellStyle16
        Me.dgtHS3PAno2.HeaderText = "H.S."
        Me.dgtHS3PAno2.Name = "dgtHS3PAno2"
        Me.dgtHS3PAno2.ReadOnly = True
        Me.dgtHS3PAno2.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 3º Período"
        Me.dgtHS3PAno2.Width = 35
        '
        'dgt1PAno3
        '
        Me.dgt1PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle17.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt1PAno3.DefaultCellStyle = DataGridViewCellStyle17
        Me.dgt1PAno3.HeaderText = "1º P"
        Me.dgt1PAno3.Name = "dgt1PAno3"
        Me.dgt1PAno3.ReadOnly = True
        Me.dgt1PAno3.Width = 40
        '
        'dgtHS1pAno3
        '
        Me.dgtHS1pAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle18.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS1pAno3.DefaultCellStyle = DataGridViewCellStyle18
        Me.dgtHS1pAno3.HeaderText = "H.S."
        Me.dgtHS1pAno3.Name = "dgtHS1pAno3"
        Me.dgtHS1pAno3.ReadOnly = True
        Me.dgtHS1pAno3.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 1º Período"
        Me.dgtHS1pAno3.Width = 35
        '
        'dgt2PAno3
        '
        Me.dgt2PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle19.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt2PAno3.DefaultCellStyle = DataGridViewCellStyle19
        Me.dgt2PAno3.HeaderText = "2º P"
        Me.dgt2PAno3.Name = "dgt2PAno3"
        Me.dgt2PAno3.ReadOnly = True
        Me.dgt2PAno3.Width = 40
        '
        'dgtHS2pAno3
        '
        Me.dgtHS2pAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle20.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle20.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS2pAno3.DefaultCellStyle = DataGridViewCellStyle20
        Me.dgtHS2pAno3.HeaderText = "H.S."
        Me.dgtHS2pAno3.Name = "dgtHS2pAno3"
        Me.dgtHS2pAno3.ReadOnly = True
        Me.dgtHS2pAno3.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 2º Período"
        Me.dgtHS2pAno3.Width = 35
        '
        'dgt3PAno3
        '
        Me.dgt3PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle21.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle21.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgt3PAno3.DefaultCellStyle = DataGridViewCellStyle21
        Me.dgt3PAno3.HeaderText = "3º P"
        Me.dgt3PAno3.Name = "dgt3PAno3"
        Me.dgt3PAno3.ReadOnly = True
        Me.dgt3PAno3.Width = 40
        '
        'dgtHS3PAno3
        '
        Me.dgtHS3PAno3.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.None
        DataGridViewCellStyle22.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHS3PAno3.DefaultCellStyle = DataGridViewCellStyle22
        Me.dgtHS3PAno3.HeaderText = "H.S."
        Me.dgtHS3PAno3.Name = "dgtHS3PAno3"
        Me.dgtHS3PAno3.ReadOnly = True
        Me.dgtHS3PAno3.ToolTipText = "Total de horas semanais aproximadas, num horário equilibrado - 3º Período"
        Me.dgtHS3PAno3.Width = 35
        '
        'Label2
        '
        Me.Label2.CustomTemplate = "TemporarioLegendas"
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(142, 458)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(183, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Carga horária semanal aproximada"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtHS3PAno3
        '
        Me.txtHS3PAno3.AllowDrag = False
        Me.txtHS3PAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS3PAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS3PAno3.Location = New System.Drawing.Point(935, 458)
        Me.txtHS3PAno3.Name = "txtHS3PAno3"
        Me.txtHS3PAno3.ReadOnly = True
        Me.txtHS3PAno3.Size = New System.Drawing.Size(35, 20)
        Me.txtHS3PAno3.TabIndex = 1
        Me.txtHS3PAno3.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS2PAno3
        '
        Me.txtHS2PAno3.AllowDrag = False
        Me.txtHS2PAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS2PAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS2PAno3.Location = New System.Drawing.Point(861, 458)
        Me.txtHS2PAno3.Name = "txtHS2PAno3"
        Me.txtHS2PAno3.ReadOnly = True
        Me.txtHS2PAno3.Size = New System.Drawing.Size(35, 20)
        Me.txtHS2PAno3.TabIndex = 1
        Me.txtHS2PAno3.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS1PAno3
        '
        Me.txtHS1PAno3.AllowDrag = False
        Me.txtHS1PAno3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS1PAno3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS1PAno3.Location = New System.Drawing.Point(785, 458)
        Me.txtHS1PAno3.Name = "txtHS1PAno3"
        Me.txtHS1PAno3.ReadOnly = True
        Me.txtHS1PAno3.Size = New System.Drawing.Size(35, 20)
        Me.txtHS1PAno3.TabIndex = 1
        Me.txtHS1PAno3.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS3PAno2
        '
        Me.txtHS3PAno2.AllowDrag = False
        Me.txtHS3PAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS3PAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS3PAno2.Location = New System.Drawing.Point(709, 458)
        Me.txtHS3PAno2.Name = "txtHS3PAno2"
        Me.txtHS3PAno2.ReadOnly = True
        Me.txtHS3PAno2.Size = New System.Drawing.Size(35, 20)
        Me.txtHS3PAno2.TabIndex = 1
        Me.txtHS3PAno2.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS2PAno2
        '
        Me.txtHS2PAno2.AllowDrag = False
        Me.txtHS2PAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS2PAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS2PAno2.Location = New System.Drawing.Point(634, 458)
        Me.txtHS2PAno2.Name = "txtHS2PAno2"
        Me.txtHS2PAno2.ReadOnly = True
        Me.txtHS2PAno2.Size = New System.Drawing.Size(35, 20)
        Me.txtHS2PAno2.TabIndex = 1
        Me.txtHS2PAno2.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS1PAno2
        '
        Me.txtHS1PAno2.AllowDrag = False
        Me.txtHS1PAno2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS1PAno2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS1PAno2.Location = New System.Drawing.Point(560, 458)
        Me.txtHS1PAno2.Name = "txtHS1PAno2"
        Me.txtHS1PAno2.ReadOnly = True
        Me.txtHS1PAno2.Size = New System.Drawing.Size(35, 20)
        Me.txtHS1PAno2.TabIndex = 1
        Me.txtHS1PAno2.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS1PAno1
        '
        Me.txtHS1PAno1.AllowDrag = False
        Me.txtHS1PAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS1PAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS1PAno1.Location = New System.Drawing.Point(334, 458)
        Me.txtHS1PAno1.Name = "txtHS1PAno1"
        Me.txtHS1PAno1.ReadOnly = True
        Me.txtHS1PAno1.Size = New System.Drawing.Size(35, 20)
        Me.txtHS1PAno1.TabIndex = 1
        Me.txtHS1PAno1.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS2PAno1
        '
        Me.txtHS2PAno1.AllowDrag = False
        Me.txtHS2PAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS2PAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS2PAno1.Location = New System.Drawing.Point(409, 458)
        Me.txtHS2PAno1.Name = "txtHS2PAno1"
        Me.txtHS2PAno1.ReadOnly = True
        Me.txtHS2PAno1.Size = New System.Drawing.Size(35, 20)
        Me.txtHS2PAno1.TabIndex = 1
        Me.txtHS2PAno1.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'txtHS3PAno1
        '
        Me.txtHS3PAno1.AllowDrag = False
        Me.txtHS3PAno1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Black)
        Me.txtHS3PAno1.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.txtHS3PAno1.Location = New System.Drawing.Point(484, 458)
        Me.txtHS3PAno1.Name = "txtHS3PAno1"
        Me.txtHS3PAno1.ReadOnly = True
        Me.txtHS3PAno1.Size = New System.Drawing.Size(35, 20)
        Me.txtHS3PAno1.TabIndex = 1
        Me.txtHS3PAno1.TextAlign = Gizmox.WebGUI.Forms.HorizontalAlignment.Center
        '
        'JPlanificacaoCompleta
        '
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Blue)
        Me.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.FixedSingle
        Me.BorderWidth = New Gizmox.WebGUI.Forms.BorderWidth(3)
        Me.Controls.Add(Me.chkSemModulos)
        Me.Controls.Add(Me.txtHS3PAno1)
        Me.Controls.Add(Me.txtHS2PAno1)
        Me.Controls.Add(Me.txtHS1PAno1)
        Me.Controls.Add(Me.txtHS1PAno2)
        Me.Controls.Add(Me.txtHS2PAno2)
        Me.Controls.Add(Me.txtHS3PAno2)
        Me.Controls.Add(Me.txtHS1PAno3)
        Me.Controls.Add(Me.txtHS2PAno3)
        Me.Controls.Add(Me.txtHS3PAno3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btExcel)
        Me.Controls.Add(Me.DGDisciplinas)
        Me.Controls.Add(Me.lblAno1)
        Me.Controls.Add(Me.lblAno2)
        Me.Controls.Add(Me.lblAno3)
        Me.CustomTemplate = "PopUpMove"
        Me.FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.None
        Me.Size = New System.Drawing.Size(989, 483)
        Me.Text = "DESIGNAÇÃO DA PLANIFICAÇÃO"
        CType(Me.DGDisciplinas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents btExcel As Gizmox.WebGUI.Forms.Button
    Friend WithEvents lblAno3 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblAno2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents lblAno1 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents DGDisciplinas As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt1PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt2PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt3PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt1PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt2PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt3PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt1PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt2PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgt3PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS1PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS2PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS3PAno1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS1PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS2PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS3PAno2 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS1pAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS2pAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtHS3PAno3 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents txtHS3PAno3 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS2PAno3 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS1PAno3 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS3PAno2 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS2PAno2 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS1PAno2 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS1PAno1 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS2PAno1 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents txtHS3PAno1 As Gizmox.WebGUI.Forms.TextBox
    Friend WithEvents chkSemModulos As Gizmox.WebGUI.Forms.CheckBox

End Class
