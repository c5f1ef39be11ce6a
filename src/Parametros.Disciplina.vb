Imports InovarMais.Core.Bus

' The "Parâmetros" tab follows the subject chosen in its own subject list (DisciplinasDoCurso_Parametros), which
' publishes Msg.DisciplinaDoCursoClicada: the choice is handed to DisciplinaEscolhida.
Partial Public Class Parametros
    Implements IHandle(Of Msg.DisciplinaDoCursoClicada)

    Public Sub New()
        InitializeComponent()
        If IsInDesignMode Then Return
        ' The list hears of the course even while this tab is not shown (its own Load registers it once shown).
        Bus.Register(Of Msg.MenuCurso.ClicouNoCurso)(DisciplinasDoCurso_Parametros)
        Bus.Register(Of Msg.MenuCursoProfissional.ClicouNoCurso)(DisciplinasDoCurso_Parametros)
        Bus.Register(Of Msg.MenuCurso.AlterouMatrizCurricular)(DisciplinasDoCurso_Parametros)
        Bus.Register(Of Msg.DisciplinaDoCursoClicada)(Me)
    End Sub

    Public ReadOnly Property Identity As String Implements IHandle(Of Msg.DisciplinaDoCursoClicada).Identity
        Get
            Return SessionId
        End Get
    End Property

    Public Sub React(message As Msg.DisciplinaDoCursoClicada) Implements IHandle(Of Msg.DisciplinaDoCursoClicada).React
        ' Nothing before PopulateForm, nor for another course than the one shown.
        If _curso Is Nothing OrElse message.PK_Curso <> _curso.CursoId Then Return
        DisciplinaEscolhida(_app, _configAcesso, _pVM, _curso, message.PK_Curso, message.DisciplinaGlobal, message.PK_MatrizCurricular, message.PK_Disciplina, message.FK_GrupoOpcaoDisciplinar)
    End Sub

End Class
