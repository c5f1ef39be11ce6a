Imports InovarServices.EnsinoBasico
Imports InovarServices.AcessoMenusAlunos

''' <summary>
''' The "Área Administrativa - Cursos" screen: the course grid and, for the selected course, the panel of its
''' kind and the group's screens as tabs, told of the course through the bus.
''' </summary>
Class MenuCursos
    ''' <summary>
    ''' Shared but not constant, so any code in the assembly can reassign it.
    ''' </summary>
    Friend Shared MENU_NAME As String = "Área Administrativa - Cursos"

    ''' <summary>The course grid's own name in its group, for its access rights.</summary>
    Friend Const NOME_DESCRITIVO As String = "Cursos"

    Private ReadOnly vm As New MenuCursosVM
    Private confp As ConfiguracaoDeAcesso
    Private cursoActual As MenuCursosVM.Curso

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub MenuCursos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsInDesignMode Then Return
        PopulateForm()
    End Sub

    ''' <summary>
    ''' Fills the course grid. A user who may save here sees every course; the others the courses they direct.
    ''' </summary>
    Public Sub PopulateForm()
        confp = AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(MENU_NAME, NOME_DESCRITIVO)
        cursoActual = Nothing
        vm.SetCursos(dgCursos, confp.Gravar, SubSistema.TemProfissional(False), SessionHelper.GetFromSession.User.IDProfessor)
    End Sub

    Private Sub dgCursos_SelectionChanged(sender As Object, e As EventArgs) Handles dgCursos.SelectionChanged
        Dim curso = vm.GetCurso(dgCursos)
        If curso Is Nothing OrElse curso Is cursoActual Then Return
        cursoActual = curso
        MostraCurso(curso)
    End Sub

    ''' <summary>
    ''' Tells the course's panel and the group's screens which course is selected: every regular course gets
    ''' MenuCurso.ClicouNoCurso, then the message of its kind; a professional offer gets its own.
    ''' </summary>
    Private Sub MostraCurso(curso As MenuCursosVM.Curso)
        If Not curso.IsRegular Then
            Bus.Publish(New Msg.MenuCursoProfissional.ClicouNoCurso(SessionId, curso.CursoId, curso.Turma1Id, curso.Turma2Id, curso.Turma3Id,
                                                                  CInt(Val(Mid(curso.AnoLetivo1, 1, 4))), curso.Nome))
            Return
        End If

        Bus.Publish(New Msg.MenuCurso.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        Dim niveis = vm.GetNiveis(curso)
        If niveis(NivelEnsino.CEF) Then
            Bus.Publish(New Msg.MenuCursoCEF.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        ElseIf niveis(NivelEnsino.Vocacional) Then
            Bus.Publish(New Msg.MenuCursoVocacional.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        ElseIf niveis(NivelEnsino.ENSINO_SUPERIOR) Then
            Bus.Publish(New Msg.MenuCursoLicenciatura.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        End If
    End Sub

End Class
