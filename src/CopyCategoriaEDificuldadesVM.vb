' Lets the user pick a school year and a source course, browse that course's subjects with their
' categories and difficulties, queue chosen items, and copy them to a destination course in the
' session's current school year. SetAno must run before SetCursoOrigem and GetCursosDoAno, since
' both read anoLetivo. SetCursoOrigem loads lDisciplinas, which GetDisciplinasDoCurso,
' GetCategoriasDificuldades, AddDificuldade and AllChecked all query. The add and remove methods
' share the lToCopy queue, and Save validates the selections before passing that queue to
' CopiarService.
Imports InovarServices.CategoriasDificuldadesApoioHelper
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Public Class CopyCategoriaEDificuldadesVM
    Dim myAppSession As ApplicationHelper = ApplicationHelper.GetFromApplication
    ''' <summary>
    ''' Year lookup table, built once in the constructor with a placeholder row followed by one row
    ''' per school year of the school.
    ''' </summary>
    Dim dtAno As New DataTable
    Dim anoLetivo As Integer
    Dim fkCursoOrigem As Integer
    Dim fkCursoDestino As Integer
    ''' <summary>
    ''' Stays Nothing until SetCursoOrigem runs, so every method that queries it needs a source
    ''' course set first.
    ''' </summary>
    Dim lDisciplinas As IEnumerable(Of CopiarService.CategoriaDificuldadeDisciplina)
    ''' <summary>
    ''' Holds deep clones of the items to copy; its entries persist across later SetCursoOrigem
    ''' calls.
    ''' </summary>
    Dim lToCopy As New List(Of CopiarService.CategoriaDificuldadeDisciplina)

    Public Sub New()
        dtAno.SetStructure
        ' The placeholder uses value 0, the same value Save treats as "not selected" for the
        ' courses.
        dtAno.Rows.Add(0, "<Ano Letivo>")
        For Each item In New InovarServices.EnsinoBasico.AnoLectivoService().DaListaAnosLectivos(myAppSession.Escola.ID)
            dtAno.Rows.Add(item.Ano, item.AnoLectivoX)
        Next
    End Sub
    Public Sub SetAno(ano As Integer)
        anoLetivo = ano
    End Sub
    Public Sub SetCursoOrigem(fkCurso As Integer)
        fkCursoOrigem = fkCurso
        ' Loads with the year already stored, so a later SetAno call does not reload this list.
        lDisciplinas = CopiarService.GetAllData(fkCursoOrigem, anoLetivo)
    End Sub
    Public Sub SetCursoDestino(fkCurso As Integer)
        fkCursoDestino = fkCurso
    End Sub

    Public Function GetAnosLetivos() As DataTable
        Return dtAno
    End Function

    Public Function GetCursosDoAno() As DataTable
        Dim dtCursos As New DataTable
        dtCursos.SetStructure()
        dtCursos.Rows.Add(0, "<Curso origem>")
        ' Merge appends the course rows after the placeholder because both tables are built by
        ' SetStructure.
        Dim dtCursos2 As DataTable = GetCursosDT(anoLetivo)
        If Not IsNothing(dtCursos2) Then
            dtCursos.Merge(dtCursos2)
        End If
        Return dtCursos
    End Function

    Public Function GetCursosDestino() As DataTable
        Dim dtCursos As New DataTable
        dtCursos.SetStructure()
        dtCursos.Rows.Add(0, "<Curso destino>")
        ' Uses the session's year rather than anoLetivo because Save also copies into the
        ' session's year.
        Dim dtCursos2 As DataTable = GetCursosDT(SessionHelper.GetFromSession.AnoLectivo.Inteiro())
        If Not IsNothing(dtCursos2) Then
            dtCursos.Merge(dtCursos2)
        End If
        Return dtCursos
    End Function

    Public Function GetDisciplinasDoCurso() As Dictionary(Of Tuple(Of Integer, Integer), String)
        Dim dicDisciplinas As New Dictionary(Of Tuple(Of Integer, Integer), String)
        ' Distinct runs over all four projected fields, so one subject and group with two fkTipo
        ' values yields two rows; both write the same key below, and the last one wins.
        Dim qDisciplinas = From d In lDisciplinas Order By d.disciplina Select d.fkDisciplina, d.disciplina, d.fkGrupo, d.fkTipo Distinct
        For Each d In qDisciplinas
            Dim nomeDisciplina As String = d.disciplina
            ' Only the listed groups add a suffix; any other group, 23 included, keeps the plain
            ' name, e.g. group 22 turns "X" into "X (LE 1)".
            Select Case d.fkGrupo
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
            End Select

            ' The key pairs subject and group, so one subject offered under several groups appears
            ' once per group.
            dicDisciplinas(Tuple.Create(d.fkDisciplina, d.fkGrupo)) = nomeDisciplina
        Next

        Return dicDisciplinas
    End Function

    Public Function GetCategoriasDificuldades(fkDisciplina As Integer, fkGrupo As Integer) As IEnumerable(Of CopiarService.CategoriaDificuldadeDisciplina)
        ' Returns a deferred query, so it is re-run against lDisciplinas and fkCursoOrigem each
        ' time it is enumerated.
        Return From d In lDisciplinas Where d.fkCurso = fkCursoOrigem AndAlso d.fkDisciplina = fkDisciplina And d.fkGrupo = fkGrupo
    End Function

    ''' <summary>
    ''' Builds id and label rows for the year's courses and skips Profij courses.
    ''' </summary>
    Private Function GetCursosDT(AnoLectivo As integer) As DataTable
        Dim service As New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
        Dim lCursos As List(Of InovarServices.DALDTOs.DTOCursos) = service.DaListaNivelEnsinoECursos(myAppSession.Escola.ID, True, myAppSession.Escola.Acores, True, AnoLectivo)
        Dim dicCEF As Dictionary(Of Integer, String) = service.DaListaTiposCEFs()
        Dim dtCursos As New DataTable
        dtCursos.SetStructure()
        For Each itCurso In lCursos
            If Not itCurso.Profij Then
                Dim cursoName As String = itCurso.Nome
                ' Courses that are neither CEF nor vocational are labelled by DecretoLei instead
                ' of Nome.
                If Not itCurso.CEF AndAlso Not itCurso.Vocacional Then
                    cursoName = itCurso.DecretoLei
                End If
                Dim cursoNameComplete As String = cursoName
                If dicCEF.ContainsKey(itCurso.FK_NivelEnsino) Then
                    cursoNameComplete &= " (" & dicCEF(itCurso.FK_NivelEnsino) & ")"
                End If
                If itCurso.CEF OrElse itCurso.Vocacional Then
                    ' + binds tighter than &, so the end year is incremented before concatenation:
                    ' start 2020 and end 2022 give " (2020/2023)".
                    cursoNameComplete &= " (" & itCurso.AnoLectivoInicio & "/" & itCurso.AnoLectivoFim + 1 & ")"
                End If

                ' For this level, every earlier label choice is replaced by the plain Nome.
                If itCurso.FK_NivelEnsino = 39 Then
                    cursoName = itCurso.Nome
                    cursoNameComplete = itCurso.Nome
                End If

                dtCursos.Rows.Add(itCurso.PK_Curso, cursoNameComplete)
            End If
        Next
        Return dtCursos
    End Function

    ''' <summary>
    ''' Queues every item of the subject and group that is not already queued.
    ''' </summary>
    Public Sub AddDificuldade(fkDisciplina As Integer, fkGrupo As Integer)
        Dim categoriasDificuldades = GetCategoriasDificuldades(fkDisciplina, fkGrupo)
        For Each item In categoriasDificuldades
            If Not DificuldadeCheck(item) Then
                ' Queues a clone, so the queued item is independent of the object in lDisciplinas.
                lToCopy.Add(item.DeepClone())
            End If
        Next
    End Sub

    Public Sub RemoveDificuldade(fkDisciplina As Integer, fkGrupo As Integer)
        ' Matches on the current source course, so it removes only queued items from that course.
        lToCopy.RemoveAll(Function(x) x.fkCurso = fkCursoOrigem AndAlso x.fkDisciplina = fkDisciplina AndAlso x.fkGrupo = fkGrupo)
    End Sub

    Public Sub AddDificuldade(item As CopiarService.CategoriaDificuldadeDisciplina)
        If Not DificuldadeCheck(item) Then
            lToCopy.Add(item.DeepClone())
        End If
    End Sub

    Public Sub RemoveDificuldade(item As CopiarService.CategoriaDificuldadeDisciplina)
        ' Uses the same match as DificuldadeCheck; when nothing matches, Find returns Nothing and
        ' Remove then does nothing.
        Dim fInList As CopiarService.CategoriaDificuldadeDisciplina = lToCopy.Find(Function(x) x.fkCurso = item.fkCurso AndAlso x.fkDisciplina = item.fkDisciplina AndAlso x.fkGrupo = item.fkGrupo AndAlso String.Equals(x.Categoria, item.Categoria, System.StringComparison.InvariantCultureIgnoreCase) AndAlso String.Equals(x.Dificuldade, item.Dificuldade, System.StringComparison.InvariantCultureIgnoreCase))
        lToCopy.Remove(fInList)
    End Sub

    Public Function AllChecked(fkDisciplina As Integer, fkGrupo As Integer) As Boolean
        ' Counts the subject's items in the source list and in the queue; because no duplicates
        ' are queued, equal counts mean all are queued.
        Dim toCheck As Integer = lDisciplinas.Count(Function(x) x.fkCurso = fkCursoOrigem AndAlso x.fkDisciplina = fkDisciplina AndAlso x.fkGrupo = fkGrupo)
        Dim nCheck As Integer = lToCopy.AsEnumerable().Count(Function(x) x.fkCurso = fkCursoOrigem AndAlso x.fkDisciplina = fkDisciplina AndAlso x.fkGrupo = fkGrupo)
        ' A subject with no items always gives False, e.g. 0 and 0; 3 and 3 gives True.
        Return (toCheck > 0 AndAlso toCheck = nCheck)
    End Function

    Public Function DificuldadeCheck(item As CopiarService.CategoriaDificuldadeDisciplina) As Boolean
        ' Compares course, subject, group, category and difficulty, with category and difficulty ignoring
        ' case under the invariant culture. AddDificuldade uses this check to skip items already
        ' queued, so repeated selection adds no duplicates.
        Return lToCopy.Any(Function(x) x.fkCurso = item.fkCurso AndAlso x.fkDisciplina = item.fkDisciplina AndAlso x.fkGrupo = item.fkGrupo AndAlso String.Equals(x.Categoria, item.Categoria, System.StringComparison.InvariantCultureIgnoreCase) AndAlso String.Equals(x.Dificuldade, item.Dificuldade, System.StringComparison.InvariantCultureIgnoreCase))
    End Function

    ''' <summary>
    ''' Collects one message line per missing selection and returns them without saving; on success
    ''' it returns a notice instead, so callers must read the text to tell the two outcomes apart.
    ''' </summary>
    Public Function Save() As String
        Dim msg As String = ""
        If fkCursoOrigem = 0 Then
            msg &= "Não selecionou um curso de origem." & vbNewLine
        End If
        If fkCursoDestino = 0 Then
            msg &= "Não selecionou um curso de destino." & vbNewLine
        End If
        If lToCopy.Count = 0 Then
            msg &= "Não selecionou qualquer parâmetro." & vbNewLine
        End If
        If Not msg = "" Then
            Return msg
        Else
            CopiarService.SaveCategoriasEDificultadesEntreCursos(fkCursoDestino, SessionHelper.GetFromSession.AnoLectivo.Inteiro, SessionHelper.GetFromSession.User.Nome, lToCopy)
            Return "Tenha em atenção que:" & vbNewLine &
                   "- caso não exista a disciplina no curso destino (disciplina, língua estrangeira e componente) essas categorias e dificuldades serão ignoradas;" & vbNewLine &
                   "- não são copiadas dificuldades para disciplinas com o mesmo nome mas que tenham componente diferente (ex: Português do ensino básico e Português da componente geral do ensino secundário)."
        End If
    End Function
End Class
