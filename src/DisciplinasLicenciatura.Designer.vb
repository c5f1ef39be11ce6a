<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DisciplinasLicenciatura
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewTextBoxColumn1 As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Dim DataGridViewCellStyle6 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As Gizmox.WebGUI.Forms.DataGridViewCellStyle = New Gizmox.WebGUI.Forms.DataGridViewCellStyle
        Me.dg = New Gizmox.WebGUI.Forms.DataGridView
        Me.dgtDisciplina = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtTipo = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtCarac = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtHoras = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtAno = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtSemestre = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        Me.dgtcmbAvaliacao = New Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
        Me.btConfigurarAvaliacaoQualitativa = New Gizmox.WebGUI.Forms.Button
        Me.btGravar = New Gizmox.WebGUI.Forms.Button
        Me.ToolTip1 = New Gizmox.WebGUI.Forms.ToolTip
        Me.dgtECTS = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        DataGridViewTextBoxColumn1 = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
        CType(Me.dg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        DataGridViewTextBoxColumn1.HeaderText = " "
        DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        DataGridViewTextBoxColumn1.ReadOnly = True
        DataGridViewTextBoxColumn1.Width = 18
        '
        'dg
        '
        Me.dg.AllowDrag = False
        Me.dg.AllowUserToAddRows = False
        Me.dg.ColumnHeadersHeightSizeMode = Gizmox.WebGUI.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dg.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtDisciplina, Me.dgtTipo, Me.dgtCarac, Me.dgtHoras, Me.dgtAno, Me.dgtSemestre, Me.dgtECTS, Me.dgtcmbAvaliacao, DataGridViewTextBoxColumn1})
        Me.dg.Dock = Gizmox.WebGUI.Forms.DockStyle.Top
        Me.dg.Location = New System.Drawing.Point(0, 0)
        Me.dg.Name = "dg"
        Me.dg.RowTemplate.DefaultCellStyle.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dg.Size = New System.Drawing.Size(560, 226)
        Me.dg.TabIndex = 0
        Me.dg.UseInternalPaging = False
        '
        'dgtDisciplina
        '
        Me.dgtDisciplina.HeaderText = "Disciplina"
        Me.dgtDisciplina.Name = "dgtDisciplina"
        Me.dgtDisciplina.ReadOnly = True
        Me.dgtDisciplina.Width = 160
        '
        'dgtTipo
        '
        DataGridViewCellStyle6.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtTipo.DefaultCellStyle = DataGridViewCellStyle6
        Me.dgtTipo.HeaderText = "Tipo"
        Me.dgtTipo.Name = "dgtTipo"
        Me.dgtTipo.ReadOnly = True
        Me.dgtTipo.Width = 85
        '
        'dgtCarac
        '
        DataGridViewCellStyle3.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtCarac.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgtCarac.HeaderText = "Carac."
        Me.dgtCarac.Name = "dgtCarac"
        Me.dgtCarac.ReadOnly = True
        Me.dgtCarac.ToolTipText = "Características"
        Me.dgtCarac.Width = 80
        '
        'dgtHoras
        '
        DataGridViewCellStyle1.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtHoras.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgtHoras.HeaderText = "H."
        Me.dgtHoras.Name = "dgtHoras"
        Me.dgtHoras.ReadOnly = True
        Me.dgtHoras.ToolTipText = "Horas Semanais"
        Me.dgtHoras.Width = 30
        '
        'dgtAno
        '
        DataGridViewCellStyle2.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtAno.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgtAno.HeaderText = "Ano"
        Me.dgtAno.Name = "dgtAno"
        Me.dgtAno.ReadOnly = True
        Me.dgtAno.Width = 30
        '
        'dgtSemestre
        '
        DataGridViewCellStyle5.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtSemestre.DefaultCellStyle = DataGridViewCellStyle5
        Me.dgtSemestre.HeaderText = "Sem."
        Me.dgtSemestre.Name = "dgtSemestre"
        Me.dgtSemestre.ReadOnly = True
        Me.dgtSemestre.ToolTipText = "Semestre"
        Me.dgtSemestre.Width = 35
        '
        'dgtcmbAvaliacao
        '
        Me.dgtcmbAvaliacao.AutoComplete = False
        Me.dgtcmbAvaliacao.DisplayStyleForCurrentCellOnly = True
        Me.dgtcmbAvaliacao.HeaderText = "Avaliação"
        Me.dgtcmbAvaliacao.Name = "dgtcmbAvaliacao"
        Me.dgtcmbAvaliacao.Width = 85
        '
        'btConfigurarAvaliacaoQualitativa
        '
        Me.btConfigurarAvaliacaoQualitativa.BackColor = System.Drawing.Color.White
        Me.btConfigurarAvaliacaoQualitativa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btConfigurarAvaliacaoQualitativa.ForeColor = System.Drawing.Color.Blue
        Me.btConfigurarAvaliacaoQualitativa.Location = New System.Drawing.Point(536, 1)
        Me.btConfigurarAvaliacaoQualitativa.Name = "btConfigurarAvaliacaoQualitativa"
        Me.btConfigurarAvaliacaoQualitativa.Size = New System.Drawing.Size(23, 25)
        Me.btConfigurarAvaliacaoQualitativa.TabIndex = 4
        Me.btConfigurarAvaliacaoQualitativa.Text = "C"
        Me.ToolTip1.SetToolTip(Me.btConfigurarAvaliacaoQualitativa, "Configurar Avaliação Qualitativa")
        '
        'btGravar
        '
        Me.btGravar.BackColor = System.Drawing.Color.White
        Me.btGravar.CustomTemplate = "BtGravar_Style"
        Me.btGravar.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btGravar.ForeColor = System.Drawing.Color.Blue
        Me.btGravar.Location = New System.Drawing.Point(1, 1)
        Me.btGravar.Name = "btGravar"
        Me.btGravar.Size = New System.Drawing.Size(23, 25)
        Me.btGravar.TabIndex = 1
        Me.btGravar.Text = "G"
        Me.ToolTip1.SetToolTip(Me.btGravar, "Gravar Distribuição Curricular")
        '
        'dgtECTS
        '
        DataGridViewCellStyle4.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.FormatProvider = New System.Globalization.CultureInfo("pt-PT")
        Me.dgtECTS.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgtECTS.HeaderText = "ECTS"
        Me.dgtECTS.Name = "dgtECTS"
        Me.dgtECTS.ReadOnly = True
        Me.dgtECTS.ToolTipText = "European Credits Transfer System (Bolonha)"
        Me.dgtECTS.Width = 35
        '
        'DisciplinasLicenciatura
        '
        Me.Controls.Add(Me.btGravar)
        Me.Controls.Add(Me.btConfigurarAvaliacaoQualitativa)
        Me.Controls.Add(Me.dg)
        Me.Size = New System.Drawing.Size(560, 226)
        CType(Me.dg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents dg As Gizmox.WebGUI.Forms.DataGridView
    Private WithEvents dgtDisciplina As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtTipo As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtCarac As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtHoras As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtAno As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtSemestre As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Private WithEvents dgtcmbAvaliacao As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn
    Private WithEvents btGravar As Gizmox.WebGUI.Forms.Button
    Private WithEvents btConfigurarAvaliacaoQualitativa As Gizmox.WebGUI.Forms.Button
    Private WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip
    Private WithEvents dgtECTS As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn

End Class
