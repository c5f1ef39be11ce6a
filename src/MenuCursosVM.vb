' Builds the rows of the course grid: regular courses from the curriculum service and, where the
' school has the professional subsystem, professional offers from the professional data layer.
' Each course becomes a Curso stored in its grid row's Tag, so GetCurso can read the selected row
' back from the grid. SetCursos filters the regular courses by the save right or by course
' direction, then asks GetCursosProfissional for the offers. Both list builders read the school
' and school year from the application and session helpers, which must already be set.
Imports InovarServices.EnsinoBasico
Imports InovarServices.DALDTOs
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Extensions.Data
Public Class MenuCursosVM
    ''' <summary>
    ''' One grid row's course: a regular course sets IsRegular and the upper properties, while a
    ''' professional offer sets the class, school year and offer fields below the comment.
    ''' </summary>
    Public Class Curso
        Public Property CursoId As Integer
        Public Property Nome As String
        Public Property ContagemTurmas As Integer
        Public Property ContagemAlunos As Integer
        Public Property CodigoInterno As Integer
        Public Property IsRegular As Boolean
        Public Property NivelEnsinoId As Integer
        Public Property DesignacaoNivelEnsino As String
        Public Property DecretoLei As String
        Public Property CursoOficial As Boolean
        'Profissional
        Public Property Turma As String
        Public Property AnoInicioAnoTermo As String
        Public Property Turma1Id As Integer
        Public Property Turma2Id As Integer
        Public Property Turma3Id As Integer
        Public Property AnoLetivo1 As String
        Public Property AnoLetivo2 As String
        Public Property AnoLetivo3 As String
        Public Property OfertaCurso As Integer
        Public Property PretyName As String
    End Class
    ''' <summary>
    ''' Regular rows are added before professional rows. When podeEditar is false, a regular course
    ''' is kept only if the given teacher directs it in the session's year and school.
    ''' </summary>
    Public Sub SetCursos(ByRef dg As DataGridView, podeEditar As Boolean, UsaProfissional As Boolean, idProfessorHeaderSession As Integer)
        dg.Clear()

        Dim s = New InovarServices.GLOBAL_.ExportacaoMISIService()

        Dim sh = SessionHelper.GetFromSession()
        Dim anoLectivo = sh.AnoLectivo.Inteiro

        Dim ah = ApplicationHelper.GetFromApplication()
        Dim idEscola = ah.Escola.ID

        Dim directoresDeCurso = InovarServices.DiretoresDeCurso.GetCursosComDiretor(anoLectivo, idEscola)

        For Each cur In GetCursosRegular()
            If podeEditar OrElse directoresDeCurso.Any(Function(x) x.IDDiretorDeCurso = idProfessorHeaderSession AndAlso _
                                                       x.IDCurso = cur.CursoId) Then
                dg.Rows.Add(cur.PretyName, cur.ContagemTurmas, cur.ContagemAlunos)
                dg.LastRow().Tag = cur
            End If
        Next

        If UsaProfissional Then
            ' Every offer is listed only for a user who may save here and lacks the services
            ' profile; otherwise GetCursosProfissional filters the offers by the user's roles.
            For Each cur In GetCursosProfissional(podeEditar AndAlso Not sh.User.Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Servicos), 0)
                ' The row text is the name, then the span of years in parentheses, then » and the
                ' class of the selected year.
                dg.Rows.Add(cur.Nome & " (" & cur.AnoInicioAnoTermo & ") » " & cur.Turma, cur.ContagemTurmas, cur.ContagemAlunos)
                dg.LastRow().Tag = cur
            Next
        End If

        ' Long course names wrap, and the rows are resized to fit them.
        dg.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dg.AutoResizeRows()
    End Sub
    Public Function GetCurso(dg As DataGridView) As Curso
        Return dg.CurrentTag(Of Curso)(-1)
    End Function
    Public Function GetCurso(dg As DataGridView, row As Integer) As Curso
        Return dg.CurrentTag(Of Curso)(row)
    End Function
    ''' <summary>
    ''' Maps each level kind to whether the course's level is of that kind. A new service is made
    ''' and queried on each call, which is why the screen's NiveisDe keeps the result for the
    ''' selected course.
    ''' </summary>
    Public Function GetNiveis(item As Curso) As Dictionary(Of NivelEnsino, Boolean)
        Dim ts = New TurmaServiceNovoLayout()
        Return ts.VerificaNivel(item.NivelEnsinoId)
    End Function
#Region "Card Curso"
    ''' <summary>
    ''' Lists the school's courses with their levels for the session's year and joins the class and
    ''' student totals per course.
    ''' </summary>
    Shared Function GetCursosRegular() As List(Of Curso)
        Dim res = New List(Of Curso)

        Dim ah = ApplicationHelper.GetFromApplication()
        Dim sh = SessionHelper.GetFromSession()

        Dim svc = New CurriculosServiceNovoLayout()
        Dim lista = svc.DaListaNivelEnsinoECursos(ah.Escola.ID, True, ah.Escola.Acores, True, sh.AnoLectivo.Inteiro)
        Dim totaisCurso = svc.DaTurmasEAlunosPorCurso(lista, sh.AnoLectivo.Inteiro)

        Dim dicNiveis = svc.DaListaTiposCEFs()

        ' With pode True, the test reads as "neither administrator nor services". A course
        ' director then keeps only the courses they direct; class directors and teachers keep them
        ' all. The course director case is checked first.
        Dim pode = True
        If pode <> sh.User.E_Administrador AndAlso pode <> sh.User.E_Servicos Then
            If pode = sh.User.E_DirectorCurso(False) Then
                lista.RemoveAll(Function(x) x.FK_DirectorCurso <> sh.User.IDProfessor)
            ElseIf pode = sh.User.E_DirectorTurma(False) Then
                'Apresenta Todos
            ElseIf pode = sh.User.E_Professor Then
                'Toodos
            End If
        End If

        For Each item In lista

            ' Courses flagged Profij are left out of the regular list.
            If item.Profij Then Continue For
            Dim isArtistico = InovarServices.CursoArtisticoHelper.isArtistico(item.Codigo_Interno)

            'Prety
            Dim pr = item.Nome
            ' CEF, vocational and artistic courses show their name; the others show their
            ' decree-law.
            If Not item.CEF AndAlso Not item.Vocacional AndAlso isArtistico = False Then pr = item.DecretoLei

            Dim pr2 = pr
            If dicNiveis.ContainsKey(item.FK_NivelEnsino) Then pr2 &= " (" & dicNiveis(item.FK_NivelEnsino) & ")"
            ' Because & binds more loosely than +, AnoLectivoFim + 1 is added as a number before
            ' it is joined: a start S and an end E show as "(S/E+1)".
            If item.CEF OrElse item.Vocacional Then pr2 &= " (" & item.AnoLectivoInicio & "/" & item.AnoLectivoFim + 1 & ")"

            Dim def As New Tuple(Of Integer, Integer)(0, 0)
            ' A course with no totals gets 0 classes and 0 students.
            Dim totais = totaisCurso.Try(item.PK_Curso, def)
            ' Level 39 keeps the plain name for both texts, dropping the decree-law and the
            ' suffixes added above.
            If item.FK_NivelEnsino = 39 Then
                pr = item.Nome
                pr2 = item.Nome
            End If
            res.Add(New Curso With {.CursoId = item.PK_Curso, .Nome = pr, .PretyName = pr2, _
                       .ContagemTurmas = totais.Item1, .ContagemAlunos = totais.Item2, .IsRegular = True, _
                       .NivelEnsinoId = item.FK_NivelEnsino, .DesignacaoNivelEnsino = item.DesignacaoNivelEnsino, .DecretoLei = item.DecretoLei, .CursoOficial = item.CursoOficial, .CodigoInterno = item.Codigo_Interno})
        Next

        Return res
    End Function
    ''' <summary>
    ''' Returns an empty list without the professional subsystem. An anoLetivo of 0 means the
    ''' session's professional school year.
    ''' </summary>
    Public Shared Function GetCursosProfissional(mostraTodosCursos As Boolean, Optional anoLetivo As Integer = 0) As List(Of Curso)
        Dim res = New List(Of Curso)

        If InovarServices.SubSistema.TemProfissional(False) = False Then
            Return res
        End If

        Dim s = New InovarProfissionalDAL.DAL.CursoService()

        Dim ps = New InovarProfissionalDAL.DAL.ProfessorService()
        Dim tws = New InovarProfissionalDAL.DAL.TurmaWebService()

        Dim sh As SessionHelper = SessionHelper.GetFromSession()
        Dim ah As ApplicationHelper = ApplicationHelper.GetFromApplication()

        If anoLetivo = 0 Then anoLetivo = sh.AnoLectivoProfissional.AnoLectivoInteiro

        Dim config As New InovarProfissionalDAL.DAL.Configuracao(InovarProfissionalDAL.DAL.Configuracao.Columns.Fk_Escola, ah.Escola.ID)
        Dim ss As List(Of InovarProfissionalDAL.DALDTOs.DTOCursosOferecidos) = s.PreencheCursosDisponiveis(anoLetivo, ah.Escola.ID, 2, config.AnoCurricular123)

        ' Filled only for a non-administrator when not every offer is shown. A class may be added
        ' by more than one role, which is harmless because it is only searched with Contains.
        Dim listIdTurmaResponsavel As New List(Of Integer)

        'Para professores e directores de turma, só vemos as turmas que pertencem a este professor.

        If sh.User.E_Administrador = False AndAlso mostraTodosCursos = False Then
            If sh.User.E_DirectorCursoProfissional(False) Then
                Dim dt_dt = ps.DaListaTurmasDirectorCurso(sh.User.IDProfessor, anoLetivo, False, config.AnoCurricular123).Tables(0)
                listIdTurmaResponsavel.AddRange(dt_dt.Distinct("IDTurma"))
            End If
            If sh.User.E_DirectorTurmaProfissional(False) Then
                Dim dt_dt = ps.DaListaTurmasDirectorTurmaDT(sh.User.IDProfessor, anoLetivo, config.AnoCurricular123)
                listIdTurmaResponsavel.AddRange(dt_dt.Distinct("IDTurma"))
            End If
            If sh.User.E_Professor Then
                listIdTurmaResponsavel.AddRange(ps.DaListaTurmasProfessor(sh.User.IDProfessor, anoLetivo).Distinct("IDTurma"))
            End If
        End If


        For Each item In ss

            Dim usa As Boolean = False

            ' The first true case wins. A teacher with no director role sees the courses of the
            ' classes he teaches modules in.
            Select Case True
                Case sh.User.E_Administrador OrElse mostraTodosCursos
                    usa = True

                Case sh.User.E_DirectorCursoProfissional(False) OrElse sh.User.E_DirectorTurmaProfissional(False) OrElse sh.User.E_Professor
                    ' An offer is shown when any of its three classes is one the user is
                    ' responsible for.
                    If listIdTurmaResponsavel.Contains(item.PK_Turma1) Or listIdTurmaResponsavel.Contains(item.PK_Turma2) Or listIdTurmaResponsavel.Contains(item.PK_Turma3) Then
                        usa = True
                    End If

                ' A user with none of these roles sees every offer.
                Case Else
                    usa = True
            End Select

            If usa = True Then
                'Ano Inicio / Anao Termo
                'Calculo de apresentação
                Dim AnoInicioAnoTermo = ""
                ' With no third year the span is the first four characters of year 1 followed by
                ' "/". Otherwise the end is year 3's first four characters plus one, so years
                ' beginning A and B give "A/B+1" with the sum computed.
                If item.Ano3Texto = "" Then
                    AnoInicioAnoTermo = Mid(item.Ano1Texto, 1, 4) & "/"
                Else
                    AnoInicioAnoTermo = Mid(item.Ano1Texto, 1, 4) & "/" & CInt(Mid(item.Ano3Texto, 1, 4)) + 1
                End If

                'Calculo de turma a mostrar com base no ano lectivo que tenho seleccionado
                Dim AnoLectivoSelecionado As Integer = 0
                Dim Turma As String = ""

                ' The class shown is the one whose year text equals the session's professional
                ' year. If none matches, Turma stays empty and the student count is read for class
                ' id 0.
                Select Case True
                    Case item.Ano1Texto = sh.AnoLectivoProfissional.AnoLectivoTexto
                        Turma = item.Nome_Turma1
                        AnoLectivoSelecionado = item.PK_Turma1
                    Case item.Ano2Texto = sh.AnoLectivoProfissional.AnoLectivoTexto
                        Turma = item.Nome_Turma2
                        AnoLectivoSelecionado = item.PK_Turma2
                    Case item.Ano3Texto = sh.AnoLectivoProfissional.AnoLectivoTexto
                        Turma = item.Nome_Turma3
                        AnoLectivoSelecionado = item.PK_Turma3
                End Select

                ' An offer always counts as one class, and its student count is that of the class
                ' picked above.
                res.Add(New Curso With {.CursoId = item.FK_Curso, .Nome = item.Nome, .AnoInicioAnoTermo = AnoInicioAnoTermo, .Turma = Turma, _
                           .NivelEnsinoId = 46, .Turma1Id = item.PK_Turma1, .Turma2Id = item.PK_Turma2, .Turma3Id = item.PK_Turma3, .OfertaCurso = item.PK_OfertaCurso, .ContagemTurmas = 1,
                           .ContagemAlunos = tws.GetTotalAlunosTurma(AnoLectivoSelecionado), .AnoLetivo1 = item.Ano1Texto, .AnoLetivo2 = item.Ano2Texto, _
                           .AnoLetivo3 = item.Ano3Texto})
            End If
        Next

        Return res
    End Function

#End Region

End Class
