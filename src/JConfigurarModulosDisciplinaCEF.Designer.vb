<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JConfigurarModulosDisciplinaCEF
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JConfigurarModulosDisciplinaCEF))
        Me.lblTotal = New Gizmox.WebGUI.Forms.Label()
        Me.lblTitulo2Ano = New Gizmox.WebGUI.Forms.Label()
        Me.lblTitulo1Ano = New Gizmox.WebGUI.Forms.Label()
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtNumero = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtOrdem = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtModulo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempo1Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtHoras2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTempo2Ano = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.lblHorasSegAno = New Gizmox.WebGUI.Forms.Label()
        Me.lblHorasPriAno = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposSegAno = New Gizmox.WebGUI.Forms.Label()
        Me.lblTemposPriAno = New Gizmox.WebGUI.Forms.Label()
        Me.btnDel = New Gizmox.WebGUI.Forms.Button()
        Me.btnAdd = New Gizmox.WebGUI.Forms.Button()
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip()
        Me.btModulos = New Gizmox.WebGUI.Forms.Button()
        Me.btRemoveModulos = New Gizmox.WebGUI.Forms.Button()
        Me.lblAviso = New Gizmox.WebGUI.Forms.Label()
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle1
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 18
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(522, 282)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(56, 21)
        Me.lblTotal.TabIndex = 7
        Me.lblTotal.Text = "Total"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo2Ano
        '
        Me.lblTitulo2Ano.BackColor = System.Drawing.Color.White
        Me.lblTitulo2Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblTitulo2Ano.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblTitulo2Ano.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo2Ano.Location = New System.Drawing.Point(670, 0)
        Me.lblTitulo2Ano.Name = "lblTitulo2Ano"
        Me.lblTitulo2Ano.Size = New System.Drawing.Size(70, 21)
        Me.lblTitulo2Ano.TabIndex = 5
        Me.lblTitulo2Ano.Text = "2º ANO"
        Me.lblTitulo2Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo1Ano
        '
        Me.lblTitulo1Ano.BackColor = System.Drawing.Color.White
        Me.lblTitulo1Ano.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblTitulo1Ano.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblTitulo1Ano.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo1Ano.Location = New System.Drawing.Point(600, 0)
        Me.lblTitulo1Ano.Name = "lblTitulo1Ano"
        Me.lblTitulo1Ano.Size = New System.Drawing.Size(70, 21)
        Me.lblTitulo1Ano.TabIndex = 4
        Me.lblTitulo1Ano.Text = "1º ANO"
        Me.lblTitulo1Ano.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNumero, Me.dgtOrdem, Me.dgtModulo, Me.dgtHoras1Ano, Me.dgtTempo1Ano, Me.dgtHoras2Ano, Me.dgtTempo2Ano, DataGridViewTextBoxColumn1})
        Me.dg.CustomTemplate = "TemporarioNovoStyle"
        Me.dg.Location = New System.Drawing.Point(0, 22)
        Me.dg.Name = "dg"
        DataGridViewCellStyle9.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle9.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle9
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.dg.Size = New System.Drawing.Size(804, 260)
        Me.dg.TabIndex = 1
        '
        'dgtNumero
        '
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtNumero.HeaderText = "Código"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.ReadOnly = True
        Me.dgtNumero.Width = 70
        '
        'dgtOrdem
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "N0"
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle3.NullValue = Nothing
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 50
        '
        'dgtModulo
        '
        Me.dgtModulo.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtModulo.HeaderText = "UFCD"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.ReadOnly = True
        Me.dgtModulo.Width = 525
        '
        'dgtHoras1Ano
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras1Ano.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtHoras1Ano.HeaderText = "H"
        Me.dgtHoras1Ano.Name = "dgtHoras1Ano"
        Me.dgtHoras1Ano.ReadOnly = True
        Me.dgtHoras1Ano.Width = 35
        '
        'dgtTempo1Ano
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempo1Ano.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtTempo1Ano.HeaderText = "T"
        Me.dgtTempo1Ano.Name = "dgtTempo1Ano"
        Me.dgtTempo1Ano.ReadOnly = True
        Me.dgtTempo1Ano.Width = 35
        '
        'dgtHoras2Ano
        '
        DataGridViewCellStyle7.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras2Ano.DefaultCellStyle = DataGridViewCellStyle7
        Me.dgtHoras2Ano.HeaderText = "H"
        Me.dgtHoras2Ano.Name = "dgtHoras2Ano"
        Me.dgtHoras2Ano.ReadOnly = True
        Me.dgtHoras2Ano.Width = 35
        '
        'dgtTempo2Ano
        '
        DataGridViewCellStyle8.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTempo2Ano.DefaultCellStyle = DataGridViewCellStyle8
        Me.dgtTempo2Ano.HeaderText = "T"
        Me.dgtTempo2Ano.Name = "dgtTempo2Ano"
        Me.dgtTempo2Ano.ReadOnly = True
        Me.dgtTempo2Ano.Width = 35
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
        Me.lblHorasSegAno.TabIndex = 10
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
        Me.lblHorasPriAno.TabIndex = 8
        Me.lblHorasPriAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTemposSegAno
        '
        Me.lblTemposSegAno.BackColor = System.Drawing.Color.White
        Me.lblTemposSegAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblTemposSegAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblTemposSegAno.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposSegAno.Location = New System.Drawing.Point(705, 282)
        Me.lblTemposSegAno.Name = "lblTemposSegAno"
        Me.lblTemposSegAno.Size = New System.Drawing.Size(35, 21)
        Me.lblTemposSegAno.TabIndex = 11
        Me.lblTemposSegAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTemposPriAno
        '
        Me.lblTemposPriAno.BackColor = System.Drawing.Color.White
        Me.lblTemposPriAno.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Me.lblTemposPriAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Solid
        Me.lblTemposPriAno.ForeColor = System.Drawing.Color.DimGray
        Me.lblTemposPriAno.Location = New System.Drawing.Point(635, 282)
        Me.lblTemposPriAno.Name = "lblTemposPriAno"
        Me.lblTemposPriAno.Size = New System.Drawing.Size(35, 21)
        Me.lblTemposPriAno.TabIndex = 9
        Me.lblTemposPriAno.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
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
        Me.btnDel.TabIndex = 3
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
        Me.btnAdd.TabIndex = 2
        Me.btnAdd.Text = "+"
        '
        'btModulos
        '
        Me.btModulos.Location = New System.Drawing.Point(0, 0)
        Me.btModulos.Name = "btModulos"
        Me.btModulos.Size = New System.Drawing.Size(115, 23)
        Me.btModulos.TabIndex = 8
        Me.btModulos.Text = "Adicionar módulos"
        Me.btModulos.Visible = False
        '
        'btRemoveModulos
        '
        Me.btRemoveModulos.CustomTemplate = "BtSoTexto"
        Me.btRemoveModulos.Location = New System.Drawing.Point(0, 0)
        Me.btRemoveModulos.Name = "btRemoveModulos"
        Me.btRemoveModulos.Size = New System.Drawing.Size(115, 23)
        Me.btRemoveModulos.TabIndex = 0
        Me.btRemoveModulos.Text = "Remover módulos"
        Me.btRemoveModulos.Visible = False
        '
        'lblAviso
        '
        Me.lblAviso.Font = New System.Drawing.Font("Trebuchet MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAviso.ForeColor = System.Drawing.Color.IndianRed
        Me.lblAviso.Location = New System.Drawing.Point(7, 286)
        Me.lblAviso.Name = "Label1"
        Me.lblAviso.Size = New System.Drawing.Size(594, 33)
        Me.lblAviso.TabIndex = 6
        Me.lblAviso.Text = resources.GetString("lblAviso.Text")
        Me.lblAviso.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'JConfigurarModulosDisciplinaCEF
        '
        Me.Controls.Add(Me.lblHorasPriAno)
        Me.Controls.Add(Me.lblHorasSegAno)
        Me.Controls.Add(Me.lblTemposPriAno)
        Me.Controls.Add(Me.lblTemposSegAno)
        Me.Controls.Add(Me.lblAviso)
        Me.Controls.Add(Me.btRemoveModulos)
        Me.Controls.Add(Me.btModulos)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Me.lblTitulo1Ano)
        Me.Controls.Add(Me.lblTitulo2Ano)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.dg)
        Me.Size = New System.Drawing.Size(804, 323)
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
    Private WithEvents lblHorasSegAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblHorasPriAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents btnDel As Gizmox.WebGUI.Forms.Button
    Private WithEvents btnAdd As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents btModulos As Gizmox.WebGUI.Forms.Button
    Private WithEvents btRemoveModulos As Gizmox.WebGUI.Forms.Button
    Private WithEvents lblTitulo2Ano As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTitulo1Ano As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTotal As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblAviso As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTemposSegAno As Gizmox.WebGUI.Forms.Label
    Private WithEvents lblTemposPriAno As Gizmox.WebGUI.Forms.Label
End Class
