<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class JConfigurarModulosDisciplinaProfissionalizante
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
        Dim Label1 As Gizmox.WebGUI.Forms.Label
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.Label5 = New Gizmox.WebGUI.Forms.Label()
        Me.Label4 = New Gizmox.WebGUI.Forms.Label()
        Me.Label3 = New Gizmox.WebGUI.Forms.Label()
        Me.Label2 = New Gizmox.WebGUI.Forms.Label()
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCod = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtNumero = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempo1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempo2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras3Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempo3Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.lblHorasTerAno = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasSegAno = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasPriAno = New Gizmox.WebGUI.Forms.Label()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.cmbComp = New Gizmox.WebGUI.Forms.ComboBox()
        Label1 = New Gizmox.WebGUI.Forms.Label()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Label1.CustomTemplate = "TemporarioLegendasLeft"
        Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label1.ForeColor = System.Drawing.Color.Blue
        Label1.Location = New System.Drawing.Point(34, 309)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(98, 23)
        Label1.TabIndex = 0
        Label1.Text = "Componente"
        Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = " "
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 18
        '
        'Label5
        '
        Me.Label5.CustomTemplate = "TemporarioLegendasLeft"
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Blue
        Me.Label5.Location = New System.Drawing.Point(522, 282)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 21)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Total"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.Label4.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(740, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 21)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "3º ANO"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.Label3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(670, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 21)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "2º ANO"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.Label2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(600, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 21)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "1º ANO"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCod, Me.dgtNumero, Me.dgtOrdem, Me.dgtModulo, Me.dgtHoras1Ano, Me.dgtTempo1Ano, Me.dgtHoras2Ano, Me.dgtTempo2Ano, Me.dgtHoras3Ano, Me.dgtTempo3Ano, Me.DataGridViewTextBoxColumn1})
        Me.dg.CustomTemplate = "TemporarioNovoStyle"
        Me.dg.Location = New System.Drawing.Point(0, 22)
        Me.dg.Name = "dg"
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle1.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.dg.Size = New System.Drawing.Size(827, 260)
        Me.dg.TabIndex = 0
        '
        'dgtCod
        '
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtCod.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtCod.HeaderText = "Código"
        Me.dgtCod.Name = "dgtCod"
        Me.dgtCod.Width = 70
        '
        'dgtNumero
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtNumero.HeaderText = "Número"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.Width = 70
        '
        'dgtOrdem
        '
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 50
        '
        'dgtModulo
        '
        Me.dgtModulo.HeaderText = "Módulo"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.Width = 410
        '
        'dgtHoras1Ano
        '
        Me.dgtHoras1Ano.HeaderText = "H"
        Me.dgtHoras1Ano.Name = "dgtHoras1Ano"
        Me.dgtHoras1Ano.ReadOnly = True
        Me.dgtHoras1Ano.Width = 35
        '
        'dgtTempo1Ano
        '
        Me.dgtTempo1Ano.HeaderText = "T"
        Me.dgtTempo1Ano.Name = "dgtTempo1Ano"
        Me.dgtTempo1Ano.ReadOnly = True
        Me.dgtTempo1Ano.Width = 35
        '
        'dgtHoras2Ano
        '
        Me.dgtHoras2Ano.HeaderText = "H"
        Me.dgtHoras2Ano.Name = "dgtHoras2Ano"
        Me.dgtHoras2Ano.ReadOnly = True
        Me.dgtHoras2Ano.Width = 35
        '
        'dgtTempo2Ano
        '
        Me.dgtTempo2Ano.HeaderText = "T"
        Me.dgtTempo2Ano.Name = "dgtTempo2Ano"
        Me.dgtTempo2Ano.ReadOnly = True
        Me.dgtTempo2Ano.Width = 35
        '
        'dgtHoras3Ano
        '
        Me.dgtHoras3Ano.HeaderText = "H"
        Me.dgtHoras3Ano.Name = "dgtHoras3Ano"
        Me.dgtHoras3Ano.ReadOnly = True
        Me.dgtHoras3Ano.Width = 35
        '
        'dgtTempo3Ano
        '
        Me.dgtTempo3Ano.HeaderText = "T"
        Me.dgtTempo3Ano.Name = "dgtTempo3Ano"
        Me.dgtTempo3Ano.ReadOnly = True
        Me.dgtTempo3Ano.Width = 35
        '
        'lblHorasTerAno
        '
        Me.lblHorasTerAno.BackColor = System.Drawing.Color.White
        Me.lblHorasTerAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblHorasTerAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblHorasTerAno.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasTerAno.Location = New System.Drawing.Point(740, 282)
        Me.lblHorasTerAno.Name = "lblHorasTerAno"
        Me.lblHorasTerAno.Size = New System.Drawing.Size(35, 21)
        Me.lblHorasTerAno.TabIndex = 8
        Me.lblHorasTerAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHorasSegAno
        '
        Me.lblHorasSegAno.BackColor = System.Drawing.Color.White
        Me.lblHorasSegAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblHorasSegAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblHorasSegAno.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasSegAno.Location = New System.Drawing.Point(670, 282)
        Me.lblHorasSegAno.Name = "lblHorasSegAno"
        Me.lblHorasSegAno.Size = New System.Drawing.Size(35, 21)
        Me.lblHorasSegAno.TabIndex = 7
        Me.lblHorasSegAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblHorasPriAno
        '
        Me.lblHorasPriAno.BackColor = System.Drawing.Color.White
        Me.lblHorasPriAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblHorasPriAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblHorasPriAno.ForeColor = System.Drawing.Color.DimGray
        Me.lblHorasPriAno.Location = New System.Drawing.Point(600, 282)
        Me.lblHorasPriAno.Name = "lblHorasPriAno"
        Me.lblHorasPriAno.Size = New System.Drawing.Size(35, 21)
        Me.lblHorasPriAno.TabIndex = 6
        Me.lblHorasPriAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDel
        '
        Me.btnDel.BackColor = System.Drawing.Color.White
        Me.btnDel.CustomTemplate = "BtApagar_Style"
        Me.btnDel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDel.ForeColor = System.Drawing.Color.Blue
        Me.btnDel.Location = New System.Drawing.Point(578, 23)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(23, 25)
        Me.btnDel.TabIndex = 2
        Me.btnDel.Text = "X"
        '
        'btnAdd
        '
        Me.btnAdd.BackColor = System.Drawing.Color.White
        Me.btnAdd.CustomTemplate = "BtAdicionar_Style"
        Me.btnAdd.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAdd.ForeColor = System.Drawing.Color.Blue
        Me.btnAdd.Location = New System.Drawing.Point(555, 23)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(23, 25)
        Me.btnAdd.TabIndex = 1
        Me.btnAdd.Text = "+"
        '
        'cmbComp
        '
        Me.cmbComp.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.[FixedSingle]
        Me.cmbComp.CustomTemplate = "TemporarioComboBox"
        Me.cmbComp.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDownList
        Me.cmbComp.Location = New System.Drawing.Point(132, 311)
        Me.cmbComp.Name = "cmbComp"
        Me.cmbComp.Size = New System.Drawing.Size(322, 21)
        Me.cmbComp.TabIndex = 2
        Me.cmbComp.Tag = "-2"
        '
        'JConfigurarModulosDisciplinaProfissionalizante
        '
        Me.Controls.Add(Me.cmbComp)
        Me.Controls.Add(Label1)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblHorasPriAno)
        Me.Controls.Add(Me.lblHorasSegAno)
        Me.Controls.Add(Me.lblHorasTerAno)
        Me.Controls.Add(Me.dg)
        Me.Size = New System.Drawing.Size(827, 371)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Private WithEvents dg As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtNumero As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtOrdem As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtModulo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras1Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempo1Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras2Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempo2Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras3Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTempo3Ano As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents lblHorasTerAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblHorasSegAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblHorasPriAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Friend WithEvents DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label5 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label4 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label3 As Gizmox.WebGUI.Forms.Label
    Friend WithEvents Label2 As Gizmox.WebGUI.Forms.Label
    Private WithEvents cmbComp As Gizmox.WebGUI.Forms.ComboBox
    Private WithEvents dgtCod As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
End Class
