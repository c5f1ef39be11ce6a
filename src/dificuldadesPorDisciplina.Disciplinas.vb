Imports InovarMais.Core.Bus

' The "Apoios" tab has the course's subject list on its left (DisciplinasDoCurso, as the "Parâmetros" tab): its choice
' (Msg.DisciplinaDoCursoClicada) shows the subject's categories.
Partial Public Class dificuldadesPorDisciplina

    Friend WithEvents DisciplinasDoCurso_Apoios As DisciplinasDoCurso

    Public Sub New()
        InitializeComponent()
        DisciplinasDoCurso_Apoios = New DisciplinasDoCurso With {.Name = "DisciplinasDoCurso_Apoios", .Dock = DockStyle.Left, .Width = 254}
        Controls.Add(DisciplinasDoCurso_Apoios)
        If IsInDesignMode Then Return
        ' The list and this tab hear of the course even while the tab is not shown (their Load registers them once shown).
        Bus.Register(Of Msg.MenuCurso.ClicouNoCurso)(DisciplinasDoCurso_Apoios)
        Bus.Register(Of Msg.MenuCursoProfissional.ClicouNoCurso)(DisciplinasDoCurso_Apoios)
        Bus.Register(Of Msg.MenuCurso.AlterouMatrizCurricular)(DisciplinasDoCurso_Apoios)
        Bus.Register(Of Msg.CriarNovaCategoriaDificuldade)(Me)
        Bus.Register(Of Msg.DisciplinaDoCursoClicada)(Me)
    End Sub

End Class
