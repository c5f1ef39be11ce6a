' Holds the state of a screen that copies parameters and domains from one curriculum matrix entry
' to disciplines of a chosen target course. The constructor loads the source matrix, course and
' school year, branching between the professional data layer and the regular one by app. Callers
' list targets with GetCursosDestino, pick one with SetCurso, build a selection with
' AddDisciplina, RemoveDisciplina and ResetListaDisciplinas, then call Save. SetCurso must run
' before the grid or selection methods, because they read lDisciplinas.
Imports Talletor.Web.Areas.ENSINOSECUNDARIO.Controllers.EnsinoSecundario
Imports InovarDal.DALENSINOBASICO
Imports InovarMais.Core.Shared
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
Imports InovarServices.EnsinoBasico.ReplicaDominiosEParametrosServices

Public Class ReplicaParametrosVM

    Private myAppSession As ApplicationHelper = Nothing
    Private mySession As SessionHelper = Nothing

    ''' <summary>
    ''' Disciplines of the target course, reloaded by SetCurso; lDisciplinasParaReplicar below is
    ''' the chosen subset that Save passes on.
    ''' </summary>
    Private lDisciplinas As New List(Of rDisciplinaParametro)
    Private lDisciplinasParaReplicar As New List(Of rDisciplinaParametro)
    Private idMatriz As Integer
    Private idDisciplina As Integer
    Private idGrupo As Int32
    Private idTipo As Int32
    Private idNivel As Int32
    Private anoLetivo As Integer
    Private _idCursoOrigem As Integer
    Private _idCursoDestino As Integer
    ''' <summary>
    ''' Default only; the constructor always overwrites it with the app argument.
    ''' </summary>
    Private _app As AppItem = AppItem.GestaoCurricular

    Private _usaProfissional As Boolean

    Private _numeroOfertaCursoOrigem As Integer
    Private _numeroOfertaCursoDestino As Integer

    Public Sub New(idMatriz As Integer, numeroOfertaCurso As Integer, app As AppItem)
        _app = app
        myAppSession = ApplicationHelper.GetFromApplication()
        mySession = SessionHelper.GetFromSession()
        Dim listaAnos As New List(Of DTOAnoLectivoSimples)


        ' In the professional app the fields are filled only when the configuration has
        ' TemProfissional; otherwise they stay zero, and idTipo and idNivel are never set here.
        If _app = AppItem.Profissional Then
            _usaProfissional = ApplicationHelper.GetFromApplication().Config.TemProfissional
            If _usaProfissional Then
                Dim m As New InovarProfissionalDAL.DAL.MatrizCurricular(idMatriz)

                _idCursoOrigem = m.Fk_Curso
                _numeroOfertaCursoOrigem = numeroOfertaCurso
                Me.idMatriz = m.Pk_MatrizCurricular
                Me.idDisciplina = m.Fk_Disciplina
                Me.idGrupo = m.Fk_GrupoOpcaoDisciplinar
                Me.anoLetivo = mySession.AnoLectivoProfissional.AnoLectivoInteiro
            End If
        Else

            ' The numeroOfertaCurso argument is not stored in this branch, so
            ' _numeroOfertaCursoOrigem stays 0.
            Dim m As New MatrizCurricular(idMatriz)
            Dim curso As New Curso(m.Fk_Curso)
            Dim correspondencia As New CorrespondenciaTipoDisciplinasSecundario(CorrespondenciaTipoDisciplinasSecundario.Columns.Fk_MatrizCurricular, idMatriz)


            _idCursoOrigem = curso.Pk_Curso
            Me.idMatriz = idMatriz
            Me.idDisciplina = m.Fk_Disciplina
            Me.idGrupo = m.Fk_GrupoOpcaoDisciplinar
            Me.idTipo = correspondencia.Fk_TipoDisciplina
            Me.idNivel = curso.Fk_NivelEnsino
            Me.anoLetivo = mySession.AnoLectivo.Inteiro


        End If

    End Sub

    Public Function GetApp() As AppItem

        Return _app

    End Function

    Public Function GetCurso() As Integer

        Return _idCursoOrigem

    End Function


    ''' <summary>
    ''' Rows are added as id, display name, offer number and a source-course flag, so the two
    ''' columns added here follow those supplied by SetStructure.
    ''' </summary>
    Public Function GetCursosDestino() As DataTable
        Dim dt As New DataTable
        dt.SetStructure()

        dt.Columns.Add("NumeroOfertaCurso", GetType(Integer))
        dt.Columns.Add("CursoAtual", GetType(Boolean))
        dt.AcceptChanges()

        If _app = AppItem.Profissional AndAlso _usaProfissional Then
            Dim listCursos As List(Of MenuCursosVM.Curso) = MenuCursosVM.GetCursosProfissional(True, anoLetivo)
            For Each itemCurso As MenuCursosVM.Curso In listCursos
                ' Displayed as "Nome (AnoInicioAnoTermo) » Turma"; a row counts as the current
                ' course only when both course id and offer number match the source.
                dt.Rows.Add(
                itemCurso.CursoId,
                itemCurso.Nome & " (" & itemCurso.AnoInicioAnoTermo & ") » " & itemCurso.Turma,
                itemCurso.OfertaCurso,
                itemCurso.CursoId = _idCursoOrigem AndAlso itemCurso.OfertaCurso = _numeroOfertaCursoOrigem
            )
            Next

        Else

            Dim currServ = New CurriculosServiceNovoLayout()
            Dim listaInfoCursos = currServ.DaListaNivelEnsinoECursos(myAppSession.Escola.ID, True, myAppSession.Escola.Acores, True, anoLetivo)
            Dim dicTiposCEF = currServ.DaListaTiposCEFs()

            For Each itemCurso As DTOCursos In listaInfoCursos

                ' Profij courses are left out; regular courses show their DecretoLei instead of
                ' Nome.
                If Not itemCurso.Profij Then
                    Dim nome As String = itemCurso.Nome
                    If Not itemCurso.CEF AndAlso Not itemCurso.Vocacional Then
                        nome = itemCurso.DecretoLei
                    End If
                    Dim nomeApresentacao As String = nome
                    'Adiciona o tipo de CEF ao nome se existir
                    If dicTiposCEF.ContainsKey(itemCurso.FK_NivelEnsino) Then
                        nomeApresentacao &= " (" & dicTiposCEF(itemCurso.FK_NivelEnsino) & ")"
                    End If

                    'Caso seja um curso CEF, adiciona ao nome o ano lectivo (pois estes mudam)
                    If itemCurso.CEF OrElse itemCurso.Vocacional Then
                        ' In VB + binds tighter than &, so the end year is incremented before
                        ' joining: start 10 and end 12 give " (10/13)".
                        nomeApresentacao &= " (" & itemCurso.AnoLectivoInicio & "/" & itemCurso.AnoLectivoFim + 1 & ")"
                    End If

                    ' Level 39 discards both suffixes added above and shows the plain Nome.
                    If itemCurso.FK_NivelEnsino = 39 Then
                        nome = itemCurso.Nome
                        nomeApresentacao = itemCurso.Nome
                    End If

                    ' The offer number is always 0 in this branch and the current flag compares
                    ' the course id only.
                    dt.Rows.Add(itemCurso.PK_Curso, nomeApresentacao, 0, itemCurso.PK_Curso = _idCursoOrigem)
                End If

            Next
        End If

        Return dt
    End Function

    ''' <summary>
    ''' The selection list is not cleared here, so entries picked for an earlier target course
    ''' remain until ResetListaDisciplinas is called.
    ''' </summary>
    Public Sub SetCurso(idCursoDestino As Integer, numeroOfertaCursoDestino As Integer)

        _idCursoDestino = idCursoDestino
        _numeroOfertaCursoDestino = numeroOfertaCursoDestino

        lDisciplinas = GetDisciplinas(_idCursoDestino, _numeroOfertaCursoDestino, _app)

    End Sub

    Public Function GetDisciplinasParaGrelha() As Dictionary(Of Integer, String)

        Dim dicDisciplinas As New Dictionary(Of Integer, String)

        ' Distinct on an anonymous type with Key fields compares by value, collapsing repeated
        ' rows; if one idMatriz appears with different fields, the later one overwrites the
        ' dictionary entry.
        For Each itemDisciplina In lDisciplinas.Select(Function(d) New With {Key d.idMatriz, Key d.disciplina, Key d.idGrupo, Key d.idTipo}).Distinct()

            ' The source entry is hidden only when the offer numbers also match; in the regular
            ' app both are normally 0, so matching idMatriz alone hides it.
            If _numeroOfertaCursoDestino = _numeroOfertaCursoOrigem AndAlso itemDisciplina.idMatriz = idMatriz Then
                'Skip current discipline
            Else

                Dim nomeDisciplina = itemDisciplina.disciplina
                ' Group 23 and any unlisted group keep the bare discipline name.
                Select Case itemDisciplina.idGrupo
                    Case 21
                        nomeDisciplina &= " (LE)"
                    Case 22
                        nomeDisciplina &= " (LE 1)"
                    Case 24
                        nomeDisciplina &= " (LE 2)"
                    Case 25
                        nomeDisciplina &= " (LE I)"
                    Case 26
                        nomeDisciplina &= " (LE II)"
                    Case 43
                        nomeDisciplina &= " (LE III)"
                    Case 23
                        'Skip PEF
                End Select
                dicDisciplinas(itemDisciplina.idMatriz) = nomeDisciplina
            End If

        Next

        Return dicDisciplinas

    End Function

    Public Sub AddDisciplina(idMatriz As Integer)

        ' No duplicate check: adding the same idMatriz twice stores the entry twice, and
        ' RemoveDisciplina then removes only the first occurrence.
        lDisciplinasParaReplicar.Add(lDisciplinas.Find(Function(x) x.idMatriz = idMatriz))

    End Sub

    Public Sub RemoveDisciplina(idMatriz As Integer)

        lDisciplinasParaReplicar.Remove(lDisciplinas.Find(Function(x) x.idMatriz = idMatriz))

    End Sub

    Public Sub ResetListaDisciplinas()

        lDisciplinasParaReplicar.Clear()

    End Sub


    ''' <summary>
    ''' Returns a message for the user; the two validation messages are returned before anything is
    ''' written.
    ''' </summary>
    Public Function Save() As String

        If _idCursoDestino = 0 Then
            Return "Não selecionou um curso."
        End If

        If lDisciplinasParaReplicar.Count = 0 Then
            Return "Não selecionou nenhuma disciplina."
        End If

        Dim isTemp As Boolean = False
        ' Level 5 of the target course sets isTemp, which only the regular save receives.
        Dim nivel As Integer = (New Curso(_idCursoDestino)).Fk_NivelEnsino
        If nivel = 5 Then
            isTemp = True
        End If

        ' The professional save gets both source and destination courses with their offer numbers;
        ' the regular save gets only the destination course plus idTipo.
        If _app = AppItem.Profissional Then
            ReplicaDominiosEParametrosServices.SaveParametrosEDominiosEntreDisciplinasProfissional(_idCursoOrigem, _numeroOfertaCursoOrigem, _idCursoDestino, _numeroOfertaCursoDestino, idMatriz, idDisciplina, idGrupo, lDisciplinasParaReplicar, anoLetivo, mySession.User.Nome)
        Else
            ReplicaDominiosEParametrosServices.SaveParametrosEDominiosEntreDisciplinas(_idCursoDestino, idMatriz, anoLetivo, idDisciplina, idGrupo, idTipo, isTemp, mySession.User.Nome, lDisciplinasParaReplicar)
        End If

        Return "Tenha em atenção que caso já exista uma combinação (de parâmetro e domínio), esses parâmetros e domínios serão ignorados."
    End Function


End Class
