<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MenuCursos
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dgCursos = New Gizmox.WebGUI.Forms.DataGridView()
        Me.dgtCurso = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtTurmas = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.dgtAlunos = New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn()
        Me.tabSeparadores = New Gizmox.WebGUI.Forms.TabControl()
        CType(Me.dgCursos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dgCursos
        '
        Me.dgCursos.AllowUserToAddRows = False
        Me.dgCursos.AllowUserToDeleteRows = False
        Me.dgCursos.Columns.AddRange(New Gizmox.WebGUI.Forms.DataGridViewColumn() {Me.dgtCurso, Me.dgtTurmas, Me.dgtAlunos})
        Me.dgCursos.Dock = Gizmox.WebGUI.Forms.DockStyle.Left
        Me.dgCursos.MultiSelect = False
        Me.dgCursos.Name = "dgCursos"
        Me.dgCursos.ReadOnly = True
        Me.dgCursos.RowHeadersVisible = False
        Me.dgCursos.SelectionMode = Gizmox.WebGUI.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgCursos.Size = New System.Drawing.Size(420, 600)
        Me.dgCursos.TabIndex = 0
        '
        'dgtCurso
        '
        Me.dgtCurso.AutoSizeMode = Gizmox.WebGUI.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgtCurso.HeaderText = "Curso"
        Me.dgtCurso.Name = "dgtCurso"
        '
        'dgtTurmas
        '
        Me.dgtTurmas.HeaderText = "Turmas"
        Me.dgtTurmas.Name = "dgtTurmas"
        Me.dgtTurmas.Width = 60
        '
        'dgtAlunos
        '
        Me.dgtAlunos.HeaderText = "Alunos"
        Me.dgtAlunos.Name = "dgtAlunos"
        Me.dgtAlunos.Width = 60
        '
        'tabSeparadores
        '
        Me.tabSeparadores.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.tabSeparadores.Name = "tabSeparadores"
        Me.tabSeparadores.TabIndex = 1
        '
        'MenuCursos
        '
        Me.Controls.Add(Me.tabSeparadores)
        Me.Controls.Add(Me.dgCursos)
        Me.Name = "MenuCursos"
        Me.Size = New System.Drawing.Size(1200, 600)
        CType(Me.dgCursos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgCursos As Gizmox.WebGUI.Forms.DataGridView
    Friend WithEvents dgtCurso As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtTurmas As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgtAlunos As Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabSeparadores As Gizmox.WebGUI.Forms.TabControl

End Class
