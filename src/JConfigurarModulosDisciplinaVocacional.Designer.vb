<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JConfigurarModulosDisciplinaVocacional
    Inherits InovarMais.Core.Web.UserControlBase

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle()
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView()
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
        Me.EditaComponenteSubComponenteVocacional1 = New EditaComponenteSubComponenteVocacional()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Dim Label5 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label4 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label3 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        Dim Label2 As Gizmox.WebGUI.Forms.Label = New Gizmox.WebGUI.Forms.Label()
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridViewTextBoxColumn1
        '
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 18
        '
        'Label5
        '
        Label5.CustomTemplate = "TemporarioLegendasLeft"
        Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label5.ForeColor = System.Drawing.Color.Blue
        Label5.Location = New System.Drawing.Point(522, 282)
        Label5.Name = "Label5"
        Label5.Size = New System.Drawing.Size(56, 21)
        Label5.TabIndex = 5
        Label5.Text = "Total"
        Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Label4.BackColor = System.Drawing.Color.White
        Label4.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Label4.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
        Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label4.Location = New System.Drawing.Point(740, 0)
        Label4.Name = "Label4"
        Label4.Size = New System.Drawing.Size(70, 21)
        Label4.TabIndex = 4
        Label4.Text = "3º ANO"
        Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Label3.BackColor = System.Drawing.Color.White
        Label3.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Label3.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
        Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label3.Location = New System.Drawing.Point(670, 0)
        Label3.Name = "Label3"
        Label3.Size = New System.Drawing.Size(70, 21)
        Label3.TabIndex = 3
        Label3.Text = "2º ANO"
        Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Label2.BackColor = System.Drawing.Color.White
        Label2.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.WhiteSmoke)
        Label2.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
        Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label2.Location = New System.Drawing.Point(600, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(70, 21)
        Label2.TabIndex = 2
        Label2.Text = "1º ANO"
        Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.AllowUserToDeleteRows = False
        Me.dg.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtNumero, Me.dgtOrdem, Me.dgtModulo, Me.dgtHoras1Ano, Me.dgtTempo1Ano, Me.dgtHoras2Ano, Me.dgtTempo2Ano, Me.dgtHoras3Ano, Me.dgtTempo3Ano, DataGridViewTextBoxColumn1})
        Me.dg.CustomTemplate = "TemporarioNovoStyle"
        Me.dg.Location = New System.Drawing.Point(0, 22)
        Me.dg.Name = "dg"
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        DataGridViewCellStyle4.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        Me.dg.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.dg.Size = New System.Drawing.Size(827, 260)
        Me.dg.TabIndex = 0
        '
        'dgtNumero
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtNumero.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtNumero.HeaderText = "Número"
        Me.dgtNumero.Name = "dgtNumero"
        Me.dgtNumero.Width = 70
        '
        'dgtOrdem
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtOrdem.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtOrdem.HeaderText = "Ordem"
        Me.dgtOrdem.Name = "dgtOrdem"
        Me.dgtOrdem.Width = 50
        '
        'dgtModulo
        '
        Me.dgtModulo.HeaderText = "Módulo"
        Me.dgtModulo.Name = "dgtModulo"
        Me.dgtModulo.Width = 480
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
        Me.lblHorasTerAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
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
        Me.lblHorasSegAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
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
        Me.lblHorasPriAno.BorderStyle = Gizmox.WebGUI.Forms.BorderStyle.Dotted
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
        'ToolTip1
        '
        '
        'EditaComponenteSubComponenteVocacional1
        '
        Me.EditaComponenteSubComponenteVocacional1.AutoValidate = Gizmox.WebGUI.Forms.AutoValidate.EnablePreventFocusChange
        Me.EditaComponenteSubComponenteVocacional1.BorderColor = New Gizmox.WebGUI.Forms.BorderColor(System.Drawing.Color.Empty)
        Me.EditaComponenteSubComponenteVocacional1.Location = New System.Drawing.Point(13, 299)
        Me.EditaComponenteSubComponenteVocacional1.Name = "EditaComponenteSubComponenteVocacional1"
        Me.EditaComponenteSubComponenteVocacional1.Size = New System.Drawing.Size(444, 72)
        Me.EditaComponenteSubComponenteVocacional1.TabIndex = 11
        '
        'JConfigurarModulosDisciplinaVocacional
        '
        Me.Controls.Add(Me.EditaComponenteSubComponenteVocacional1)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDel)
        Me.Controls.Add(Label2)
        Me.Controls.Add(Label3)
        Me.Controls.Add(Label4)
        Me.Controls.Add(Label5)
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
    Private WithEvents EditaComponenteSubComponenteVocacional1 As EditaComponenteSubComponenteVocacional
    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
End Class
