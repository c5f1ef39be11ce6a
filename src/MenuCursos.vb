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

    ''' <summary>
    ''' A screen shown as a tab: the panel of a kind of course (IMenuCursos, loaded with the course screen's
    ''' rights) or a screen of the group (IConfigureAccess, its NomeDescritivo is the tab's text). It is created
    ''' the first time a course it serves is selected, and told of each selected course it serves.
    ''' </summary>
    Private Class Separador
        Public Texto As String
        Public Cria As Func(Of System.Windows.Forms.Control)
        Public Serve As Func(Of MenuCursosVM.Curso, Boolean)
        Public Mostra As Action(Of System.Windows.Forms.Control, MenuCursosVM.Curso)
        Public Ecra As System.Windows.Forms.Control
    End Class

    Private ReadOnly separadores As New List(Of Separador)

    Public Sub New()
        InitializeComponent()
        ' The panels of the kinds of course fill themselves on the course message published after the tabs.
        Regista(Of SelecaoDisciplinaAdicionarModuloProfissional)("Currículo", Function(c) Not c.IsRegular, Nothing)
        Regista(Of DisciplinasCEF)("Currículo", Function(c) c.IsRegular AndAlso NiveisDe(c)(NivelEnsino.CEF), Nothing)
        Regista(Of DisciplinasVocacional)("Currículo", Function(c) c.IsRegular AndAlso Not NiveisDe(c)(NivelEnsino.CEF) AndAlso NiveisDe(c)(NivelEnsino.Vocacional), Nothing)
        Regista(Of DisciplinasLicenciatura)("Currículo", Function(c) c.IsRegular AndAlso NiveisDe(c)(NivelEnsino.ENSINO_SUPERIOR) AndAlso Not NiveisDe(c)(NivelEnsino.CEF) AndAlso Not NiveisDe(c)(NivelEnsino.Vocacional), Nothing)
        Regista(Of TabCaracterizacaoTurma)(TabCaracterizacaoTurma.DefineAcesso.MENU_NAME, Function(c) True,
            Sub(ecra, c) ecra.PopulateForm(New GUICaracterizacao.AppHelper With {.IDEscola = ApplicationHelper.GetFromApplication.Escola.ID,
                                                                                 .AnoLectivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro, .IDCurso = c.CursoId}))
        Regista(Of ControloDeManuais)("Manuais", Function(c) True,
            Sub(ecra, c) ecra.PopulateForm(New ManuaisEscolares.Models.DadosInformativosJanela With {.IDEscola = ApplicationHelper.GetFromApplication.Escola.ID,
                                                                                                  .AnoLectivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro, .IDCurso = c.CursoId, .Profissional = Not c.IsRegular}))
        ' The parameters of the course's subjects: a regular course's by school year, a professional offer's by offer.
        Regista(Of Parametros)("Parâmetros", Function(c) True,
            Sub(ecra, c) ecra.PopulateForm(If(c.IsRegular, InovarMais.Core.Shared.AppItem.EnsinoBasico, InovarMais.Core.Shared.AppItem.Profissional),
                                           AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(ecra.Grupo, ecra.NomeDescritivo), vm, c, 0))
        ' The categories of difficulties of a regular course's subjects (by its matrix); the tab fills itself on the bus.
        Regista(Of dificuldadesPorDisciplina)("Apoios", Function(c) c.IsRegular, Nothing)
        Regista(Of CriarEditarInstrumntosDeAvaliacao)(CriarEditarInstrumntosDeAvaliacao.MENU_NAME, Function(c) True, Sub(ecra, c) ecra.PopulateForm())
        Regista(Of MenuPlanificacao)(MenuPlanificacao.MENU_NAME, Function(c) c.IsRegular, Sub(ecra, c) ecra.PopulateForm(c.CursoId))
        ' A professional offer's criteria: per module (Pro), or per competence (Sybenia) for a course organised by units of competence.
        Regista(Of ConfigurarCriteriosDisciplinaPeriodoPro)("Critérios de avaliação", Function(c) Not c.IsRegular AndAlso Not CursoPorUC(c),
            Sub(ecra, c)
                ecra.SetState(AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(ecra.Grupo, ecra.NomeDescritivo).Gravar)
                ecra.PopulateForm(c.OfertaCurso)
            End Sub)
        Regista(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)("Critérios de avaliação", Function(c) Not c.IsRegular AndAlso CursoPorUC(c),
            Sub(ecra, c)
                ecra.SetState(AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(ecra.Grupo, ecra.NomeDescritivo).Gravar)
                ecra.PopulateForm(c.OfertaCurso)
            End Sub)
        ' A regular course's criteria by the three periods of the year, unless the school year is set to criteria by
        ' subdomain or organised in 2 or 4 periods.
        Regista(Of ConfigurarCriteriosDisciplinaPeriodo)("Critérios de avaliação", Function(c) c.IsRegular AndAlso Not InovarDal.DataAcessFactorys.CriteriosV2Factory.UsaCriteriosV2(SessionHelper.GetFromSession.AnoLectivo.Inteiro) AndAlso
                                                                                    Not Vars.SingularCases.EscolaUsaSemestres(SessionHelper.GetFromSession.AnoLectivo.Inteiro),
            Sub(ecra, c)
                ecra.SetState(AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(ecra.Grupo, ecra.NomeDescritivo).Gravar)
                ecra.PopulateForm(c.CursoId)
            End Sub)
        ' A regular course's criteria: by subdomain (CriteriosV2) in a school year set to them, by module for a course of
        ' modules (CEF, vocational); else, in a year organised in semesters (2 or 4 periods), per semester (CriteriosSemestres).
        Regista(Of CriteriosV2)("Critérios de avaliação", Function(c) c.IsRegular AndAlso InovarDal.DataAcessFactorys.CriteriosV2Factory.UsaCriteriosV2(SessionHelper.GetFromSession.AnoLectivo.Inteiro),
            Sub(ecra, c)
                ecra.SetState(AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(ecra.Grupo, ecra.NomeDescritivo).Gravar)
                ecra.PopulateForm(c.CursoId, If(NiveisDe(c)(NivelEnsino.CEF) OrElse NiveisDe(c)(NivelEnsino.Vocacional), InovarMais.Core.Shared.AppItem.INOVARMAIS, InovarMais.Core.Shared.AppItem.GECAM))
            End Sub)
        Regista(Of CriteriosSemestres)("Critérios de avaliação", Function(c) c.IsRegular AndAlso Not InovarDal.DataAcessFactorys.CriteriosV2Factory.UsaCriteriosV2(SessionHelper.GetFromSession.AnoLectivo.Inteiro) AndAlso
                                                                  Vars.SingularCases.EscolaUsaSemestres(SessionHelper.GetFromSession.AnoLectivo.Inteiro),
            Sub(ecra, c)
                ecra.SetState(AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(ecra.Grupo, ecra.NomeDescritivo).Gravar)
                ecra.PopulateForm(c.CursoId)
            End Sub)
        CriaBotoesCursos()
    End Sub

    Private niveisLidos As Tuple(Of MenuCursosVM.Curso, Dictionary(Of NivelEnsino, Boolean))

    ''' <summary>The course's level kinds, read once for each course selected.</summary>
    Private Function NiveisDe(curso As MenuCursosVM.Curso) As Dictionary(Of NivelEnsino, Boolean)
        If niveisLidos Is Nothing OrElse niveisLidos.Item1 IsNot curso Then niveisLidos = Tuple.Create(curso, vm.GetNiveis(curso))
        Return niveisLidos.Item2
    End Function

    ''' <summary>
    ''' Registers a screen for the courses it serves; mostra populates it for the selected course (Nothing for a
    ''' panel, which the bus tells of the course).
    ''' </summary>
    Private Sub Regista(Of T As {System.Windows.Forms.Control, New})(texto As String, serve As Func(Of MenuCursosVM.Curso, Boolean), mostra As Action(Of T, MenuCursosVM.Curso))
        separadores.Add(New Separador With {.Texto = texto, .Cria = Function() New T, .Serve = serve,
                                            .Mostra = If(mostra Is Nothing, Nothing, Sub(ecra, curso) mostra(DirectCast(ecra, T), curso))})
    End Sub

    ''' <summary>The professional course is organised by units of competence (its criteria assess competences).</summary>
    Private Shared Function CursoPorUC(c As MenuCursosVM.Curso) As Boolean
        Return New InovarServices.GLOBAL_.Profissional.ProfissionalCursoService().CheckCursoDoTipoUC(c.CursoId)
    End Function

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
        ' The row made current as it was added had no course yet: the selected row's course is shown now.
        dgCursos_SelectionChanged(dgCursos, EventArgs.Empty)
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
        tabSeparadores.TabPages.Clear()
        For Each sep In separadores.Where(Function(x) x.Serve(curso))
            If sep.Ecra Is Nothing Then
                sep.Ecra = sep.Cria()
                sep.Ecra.Dock = DockStyle.Fill
                If TypeOf sep.Ecra Is IMenuCursos Then DirectCast(sep.Ecra, IMenuCursos).Load(confp)
            End If
            Dim pagina As New TabPage With {.Text = If(TryCast(sep.Ecra, IConfigureAccess)?.NomeDescritivo, sep.Texto)}
            pagina.Controls.Add(sep.Ecra)
            tabSeparadores.TabPages.Add(pagina)
            sep.Mostra?.Invoke(sep.Ecra, curso)
        Next

        If Not curso.IsRegular Then
            Bus.Publish(New Msg.MenuCursoProfissional.ClicouNoCurso(SessionId, curso.CursoId, curso.Turma1Id, curso.Turma2Id, curso.Turma3Id,
                                                                  CInt(Val(Mid(curso.AnoLetivo1, 1, 4))), curso.Nome))
            Return
        End If

        Bus.Publish(New Msg.MenuCurso.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        Dim niveis = NiveisDe(curso)
        If niveis(NivelEnsino.CEF) Then
            Bus.Publish(New Msg.MenuCursoCEF.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        ElseIf niveis(NivelEnsino.Vocacional) Then
            Bus.Publish(New Msg.MenuCursoVocacional.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        ElseIf niveis(NivelEnsino.ENSINO_SUPERIOR) Then
            Bus.Publish(New Msg.MenuCursoLicenciatura.ClicouNoCurso(SessionId, curso.CursoId, curso.NivelEnsinoId))
        End If
    End Sub

End Class
