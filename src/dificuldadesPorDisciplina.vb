' Shows a course subject's difficulty categories as child controls in a flow panel and keeps them
' current through bus messages. Load registers for two message types: a subject-clicked message
' works out the course from the curriculum matrix and rebuilds the list through PopulateForm,
' while a new-category message appends one empty category control. PopulateForm stores the ids,
' clears the panel, refreshes access settings and then loads the categories for the session's
' school year. The add and recover buttons open dialogs with the stored ids, and the recover
' dialog calls back into PopulateForm to reload.
Imports System.Collections.Generic
Imports InovarServices.EnsinoBasico
Imports InovarServices.AcessoMenusAlunos
Imports InovarMais.Core.Web

Imports InovarMais.Core
Imports InovarMais.Core.Bus

Imports InovarServices.DALDTOs

Public Class dificuldadesPorDisciplina
    Inherits UserControlBase
    Implements IHandle(Of Msg.CriarNovaCategoriaDificuldade)
    Implements IHandle(Of Msg.DisciplinaDoCursoClicada)
    Implements InovarServices.IConfigureAccess

    Private servico As New ApoiosService
    ''' <summary>
    ''' These ids are set only by PopulateForm and are reused by the button handlers, so they stay 0
    ''' until the first population.
    ''' </summary>
    Private _idCurso, _idDisciplina, _idMatrizCurricular As Integer
    ''' <summary>
    ''' Access settings last loaded by DefineAcesso, passed on to every child category control.
    ''' </summary>
    Dim confp As ConfiguracaoDeAcesso

    ''' <summary>
    ''' Together with NomeDescritivo, this is the key DefineAcesso uses to look up the access
    ''' settings.
    ''' </summary>
    Public ReadOnly Property Grupo() As String Implements InovarServices.IConfigureAccess.Grupo
        Get
            Return "Área Administrativa - Cursos"
        End Get
    End Property

    Public ReadOnly Property NomeDescritivo() As String Implements InovarServices.IConfigureAccess.NomeDescritivo
        Get
            Return "Apoios"
        End Get
    End Property

    ''' <summary>
    ''' Both message interfaces share this one session-based identity.
    ''' </summary>
    Public Overloads ReadOnly Property Identity() As String Implements IHandle(Of Msg.DisciplinaDoCursoClicada).Identity, IHandle(Of Msg.CriarNovaCategoriaDificuldade).Identity
        Get
            Return SessionId
        End Get
    End Property

    Private Sub dificuldadesPorDisciplina_Load(sender As Object, e As EventArgs) Handles Me.Load
        Bus.Register(Of Msg.CriarNovaCategoriaDificuldade)(Me)
        Bus.Register(Of Msg.DisciplinaDoCursoClicada)(Me)
    End Sub

    Public Sub PopulateForm(ByVal idDisciplina As Integer, ByVal idCurso As Integer, ByVal idMatrizCurricular As Integer)

        _idDisciplina = idDisciplina
        _idCurso = idCurso
        _idMatrizCurricular = idMatrizCurricular
        ' Clearing first keeps a repeated population from stacking duplicate categories.
        flpDificuldades.DisposeChildren()
        DefineAcesso()

        For Each item As DtoCategoriasDificuldadesDisciplinaCurso In servico.CarregarCategoriasDificuldadesPorDisciplina(idDisciplina, _idCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            AdicionaControloDificuldades(item.idCategoriaDificuldade, item.descricaoCategoriaDificuldade, item.nomeDaDisciplina, item.lista)
        Next
        ' A course of 0 or a subject of 0 disables adding, even when the button is visible.
        btAdicionar.Enabled = If(_idCurso = 0 OrElse _idDisciplina = 0, False, True)
        flpDificuldades.Update()
    End Sub

    Public Sub React(message As Msg.DisciplinaDoCursoClicada) Implements IHandle(Of Msg.DisciplinaDoCursoClicada).React
        ' The message carries only the subject and the matrix, so the course id is looked up from
        ' the matrix.
        PopulateForm(message.PK_Disciplina, servico.daIdCursoPelaMatrizCurricular(message.PK_MatrizCurricular), message.PK_MatrizCurricular)
    End Sub

    Public Sub React(message As Msg.CriarNovaCategoriaDificuldade) Implements IHandle(Of Msg.CriarNovaCategoriaDificuldade).React
        ' A new category starts with no subject name and no difficulties; the Nothing list becomes
        ' an empty list below.
        AdicionaControloDificuldades(message.idcategoria, message.categoria, "", Nothing)
    End Sub

    Private Sub AdicionaControloDificuldades(ByVal idCategoriaDificuldade As Integer, ByVal descricaoCategoriaDificuldade As String, ByVal nomeDaDisciplina As String, ByVal listaDificuldades As List(Of DtoDificuldadesCursos))

        If IsNothing((listaDificuldades)) Then listaDificuldades = New List(Of DtoDificuldadesCursos)
        Dim controlo As New ControloCriacaoCategoriasDificuldades
        With controlo
            .Width = flpDificuldades.Width
            .idCategoriaDificuldades = idCategoriaDificuldade
            .nomeCategoriaDificuldade = descricaoCategoriaDificuldade
            .lblNomeCategoriaDificuldade.Text = descricaoCategoriaDificuldade
            .nomeDisciplina = nomeDaDisciplina
            .listaDificuldadesPorCategoria = listaDificuldades
            ' Saving starts disabled for each new category control.
            .btnGravar.Enabled = False
            .confp = Me.confp
            ' All the fields above are assigned before the child's own PopulateForm runs.
            .PopulateForm()
            flpDificuldades.Controls.Add(controlo)

        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btAdicionar.Click
        ' ShowDialog is modal, so BringToFront only runs once the dialog has closed.
        With New JInserirCategoriaDificuldade With {.idCurso = _idCurso, .idDisciplina = _idDisciplina}
            .ShowDialog()
            .BringToFront()
        End With
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btRecuperar.Click
        With New JRecuperarDificuldades
            .PopulateForm(_idCurso, _idDisciplina, SessionHelper.GetFromSession.AnoLectivo.Inteiro, _idMatrizCurricular)
            ' After a recovery, the panel reloads with the same ids so the recovered difficulties
            ' appear.
            .OnRecuperouDificuldades = Sub() PopulateForm(_idDisciplina, _idCurso, _idMatrizCurricular)
            .ShowDialog()
        End With
    End Sub

    Private Sub DefineAcesso()
        Dim sessionInfo As SessionHelper = SessionHelper.GetFromSession
        confp = AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(Grupo, NomeDescritivo)
        ' The create permission sets only visibility; whether the button is enabled is decided
        ' separately in PopulateForm.
        btAdicionar.Visible = confp.PCriar
    End Sub
End Class
