Imports InovarDal
Imports InovarDal.DALENSINOBASICO
Imports InovarDal.DALIDENT

Namespace InovarServices.EnsinoSecundario

    ''' <summary>A subject of a secondary student's record with the exams he takes in it.</summary>
    Public Class HabilitacoesSecundarioNota
        Public Property Pk_HabilitacoesSecundarioNotas As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Fk_TipoDisciplina As Integer
        Public Property NomeDisciplina As String
        Public Property Exame11Ano As Boolean
        Public Property Exame12Ano As Boolean
    End Class

    Public Class SecundarioService
    End Class

    Public Class MatriculaServiceNew
        ''' <summary>A student's class in a school year.</summary>
        Public Class TurmaPrincipal
            Public Property Pk_Turma As Integer
            Public Property Nome As String
            Public Property AnoLectivo As Integer
        End Class

        ''' <summary>The student's class of the school year (the first by name when he is in several), Nothing for none.</summary>
        Public Function DaTurmaPrincipalDoAlunoAnoLectivo(pkAluno As Integer, anoLectivo As Integer) As TurmaPrincipal
            Dim dt = BaseDados.Consulta("SELECT t.PK_Turma, t.Nome, t.AnoLectivo FROM Matricula m JOIN Turma t ON t.PK_Turma = m.FK_Turma WHERE m.FK_Aluno = @p0 AND t.AnoLectivo = @p1 ORDER BY t.Nome LIMIT 1",
                                        pkAluno, anoLectivo)
            If dt.Rows.Count = 0 Then Return Nothing
            Return New TurmaPrincipal With {.Pk_Turma = CInt(dt.Rows(0)(0)), .Nome = CStr(dt.Rows(0)(1)), .AnoLectivo = CInt(dt.Rows(0)(2))}
        End Function
    End Class

    ''' <summary>
    ''' The secondary course of the Despacho n.º 9128/2024 (course code 9128): its curriculum (subjects, language
    ''' group, component and years 10.º to 12.º) and its students' enrolment in its subjects, class by class.
    ''' </summary>
    Public Class Cursos9128
        Public Const CODIGO As Integer = 9128
        ''' <summary>The years of study 10.º, 11.º and 12.º (NomeAnoEscolar).</summary>
        Public Shared ReadOnly Anos As Integer() = {14, 15, 16}

        Public Class CursoDTO
            Public Property C As New Curso With {.Fk_NivelEnsino = 5, .Codigo_Interno = CODIGO}
            Public Property Disciplinas As New List(Of DisciplinaDTO)

            Public Class DisciplinaDTO
                Public Property MatrizCurricular As New MatrizCurricular
                Public Property Disciplina As New Disciplina
                Public Property Componente As New CorrespondenciaTipoDisciplinasSecundario
                Public Property tem10 As Boolean
                Public Property tem11 As Boolean
                Public Property tem12 As Boolean
            End Class
        End Class

        ''' <summary>A class of the course that offers a subject in a year of study.</summary>
        Public Class OfertaTurmaDTO
            Public Property IdOC As Integer
            Public Property IdTurma As Integer
            Public Property Turma As String
            Public Property IdDisciplina As Integer
            Public Property IdGrupo As Integer
            Public Property IdTipo As Integer
        End Class

        ''' <summary>The school's 9128 course running in the school year (0 for none).</summary>
        Private Shared Function PkCurso(anoLectivo As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT PK_Curso FROM Curso WHERE FK_Escola = @p0 AND Codigo_Interno = @p1 AND (AnoLectivoInicio = 0 OR AnoLectivoInicio <= @p2) " &
                                             "AND (AnoLectivoFim = 0 OR AnoLectivoFim >= @p2) ORDER BY PK_Curso LIMIT 1", Escola(), CODIGO, anoLectivo), 0))
        End Function

        ''' <summary>The course of the school year with its subjects (a new one, named as the official course, when it has none).</summary>
        Public Shared Function GetCurso(anoLectivo As Integer) As CursoDTO
            Dim res As New CursoDTO
            Dim pk = PkCurso(anoLectivo)
            If pk = 0 Then
                res.C.Nome = CStr(If(BaseDados.Escalar("SELECT Nome FROM CursoOficial WHERE Codigo_Interno = @p0", CODIGO), ""))
                Return res
            End If
            res.C = Curso.Le(pk, anoLectivo)
            For Each m In MatrizCurricular.DoCurso(pk)
                Dim anos = BaseDados.Consulta("SELECT FK_NomeAnoEscolar FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = @p0", m.Pk_MatrizCurricular).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
                Dim tipo = BaseDados.Escalar("SELECT FK_TipoDisciplina FROM CorrespondenciaTipoDisciplinasSecundario WHERE FK_MatrizCurricular = @p0", m.Pk_MatrizCurricular)
                res.Disciplinas.Add(New CursoDTO.DisciplinaDTO With {.MatrizCurricular = m, .Disciplina = Disciplina.Le(m.Fk_Disciplina),
                    .Componente = If(tipo Is Nothing, Nothing, New CorrespondenciaTipoDisciplinasSecundario With {.Fk_MatrizCurricular = m.Pk_MatrizCurricular, .Fk_TipoDisciplina = CInt(tipo)}),
                    .tem10 = anos.Contains(14), .tem11 = anos.Contains(15), .tem12 = anos.Contains(16)})
            Next
            Return res
        End Function

        Public Shared Function GetGruposOpcaoDisciplinar() As List(Of Tuple(Of Integer, String))
            Return BaseDados.Consulta("SELECT PK_GrupoOpcaoDisciplinar, Designacao FROM GrupoOpcaoDisciplinar ORDER BY PK_GrupoOpcaoDisciplinar").Rows.Cast(Of DataRow).
                Select(Function(r) Tuple.Create(CInt(r(0)), CStr(r(1)))).ToList()
        End Function

        Public Shared Function GetTiposDisciplina() As List(Of Tuple(Of Integer, String))
            Return BaseDados.Consulta("SELECT PK_TipoDisciplina, Designacao FROM TipoDisciplina ORDER BY PK_TipoDisciplina").Rows.Cast(Of DataRow).
                Select(Function(r) Tuple.Create(CInt(r(0)), CStr(r(1)))).ToList()
        End Function

        ''' <summary>The subjects of the official 9128 course.</summary>
        Public Shared Function GetListaIdDisciplinasCursoOficial() As List(Of Integer)
            Return BaseDados.Consulta("SELECT DISTINCT mo.FK_Disciplina FROM MatrizCursoOficial mo JOIN CursoOficial o ON o.PK_CursoOficial = mo.FK_CursoOficial WHERE o.Codigo_Interno = @p0", CODIGO).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>The foreign languages: the official course's subjects that take a language group.</summary>
        Public Shared Function GetIdsDisciplinasLE() As List(Of Integer)
            Return BaseDados.Consulta("SELECT DISTINCT mo.FK_Disciplina FROM MatrizCursoOficial mo JOIN CursoOficial o ON o.PK_CursoOficial = mo.FK_CursoOficial " &
                                      "WHERE o.Codigo_Interno = @p0 AND mo.FK_GrupoOpcaoDisciplinar <> 0", CODIGO).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>Whether a student takes the matrix subject in a class of the course (in that year of study; 0: any).</summary>
        Public Shared Function CheckDisciplinaEmUso(pkMatrizCurricular As Integer, Optional anoEscolar As Integer = 0) As Boolean
            Return CLng(BaseDados.Escalar(
                "SELECT COUNT(*) FROM MatriculaDisciplina md JOIN Turma t ON t.PK_Turma = md.FK_Turma JOIN MatrizCurricular m ON m.FK_Curso = t.FK_Curso AND m.FK_Disciplina = md.FK_Disciplina " &
                "AND m.FK_GrupoOpcaoDisciplinar = md.FK_GrupoOpcaoDisciplinar JOIN Curso c ON c.PK_Curso = t.FK_Curso JOIN NomeAnoEscolar a ON a.FK_NivelEnsino = c.FK_NivelEnsino AND a.Ano = t.Ano " &
                "WHERE m.PK_MatrizCurricular = @p0 AND (@p1 = 0 OR a.PK_NomeAnoEscolar = @p1)", pkMatrizCurricular, anoEscolar)) > 0
        End Function

        Public Shared Sub DeleteMatrizCurricular(pkMatrizCurricular As Integer)
            BaseDados.Executa("DELETE FROM MatrizCurricular WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular)
        End Sub

        ''' <summary>
        ''' Saves the course (created in the session's year when it is new, or the school's 9128 course of that year
        ''' when one exists by then) with its name, and its subjects: each with its language group, order, component
        ''' and the years it has hours in (a year unticked loses its distribution).
        ''' </summary>
        Public Shared Sub Save(curso As CursoDTO)
            Dim ano = AnoLectivo()
            If curso.C.IsNew Then curso.C.Pk_Curso = PkCurso(ano)
            If curso.C.IsNew Then
                curso.C.Pk_Curso = BaseDados.Insere("INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, CursoOficial) VALUES (@p0, 5, @p1, @p1, @p2, @p3, 1)",
                                                    Escola(), curso.C.Nome, CODIGO, ano)
            Else
                BaseDados.Executa("UPDATE Curso SET Nome = @p1 WHERE PK_Curso = @p0", curso.C.Pk_Curso, curso.C.Nome)
            End If
            For Each d In curso.Disciplinas
                Dim m = d.MatrizCurricular
                m.Fk_Curso = curso.C.Pk_Curso
                m.Fk_Disciplina = d.Disciplina.Pk_Disciplina
                If m.IsNew Then
                    m.Pk_MatrizCurricular = BaseDados.Insere("INSERT INTO MatrizCurricular (FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Ordem, NomeReduzido, Sigla) " &
                                                             "SELECT @p0, PK_Disciplina, @p2, @p3, NomeReduzido, Sigla FROM Disciplina WHERE PK_Disciplina = @p1",
                                                             m.Fk_Curso, m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar, m.Ordem)
                Else
                    BaseDados.Executa("UPDATE MatrizCurricular SET FK_Disciplina = @p1, FK_GrupoOpcaoDisciplinar = @p2, Ordem = @p3 WHERE PK_MatrizCurricular = @p0",
                                      m.Pk_MatrizCurricular, m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar, m.Ordem)
                End If
                For Each t In {Tuple.Create(14, d.tem10), Tuple.Create(15, d.tem11), Tuple.Create(16, d.tem12)}
                    If t.Item2 Then
                        BaseDados.Executa("INSERT OR IGNORE INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar) VALUES (@p0, @p1)", m.Pk_MatrizCurricular, t.Item1)
                    Else
                        BaseDados.Executa("DELETE FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = @p0 AND FK_NomeAnoEscolar = @p1", m.Pk_MatrizCurricular, t.Item1)
                    End If
                Next
                If d.Componente IsNot Nothing AndAlso d.Componente.Fk_TipoDisciplina > 0 Then
                    d.Componente.Fk_MatrizCurricular = m.Pk_MatrizCurricular
                    BaseDados.Executa("INSERT OR REPLACE INTO CorrespondenciaTipoDisciplinasSecundario (FK_MatrizCurricular, FK_TipoDisciplina) VALUES (@p0, @p1)", m.Pk_MatrizCurricular, d.Componente.Fk_TipoDisciplina)
                End If
            Next
            LogCurriculos.Regista(SessionHelperUser(), "", "Gravou o curso 9128 {0}", curso.C.Pk_Curso)
        End Sub

        Private Shared Function SessionHelperUser() As String
            Return InovarMais.Core.Web.SessionHelper.GetFromSession().User.Nome
        End Function

        ''' <summary>The classes of the course in the school year and year of study, with the subjects each offers.</summary>
        Public Shared Function GetTurmas(anoLectivo As Integer, anoEscolar As Integer) As List(Of OfertaTurmaDTO)
            Return BaseDados.Consulta(
                "SELECT td.rowid, t.PK_Turma, t.Nome, td.FK_Disciplina, td.FK_GrupoOpcaoDisciplinar, IFNULL(ct.FK_TipoDisciplina, 0) FROM TurmaDisciplina td JOIN Turma t ON t.PK_Turma = td.FK_Turma " &
                "JOIN Curso c ON c.PK_Curso = t.FK_Curso JOIN NomeAnoEscolar a ON a.FK_NivelEnsino = c.FK_NivelEnsino AND a.Ano = t.Ano " &
                "LEFT JOIN MatrizCurricular m ON m.FK_Curso = c.PK_Curso AND m.FK_Disciplina = td.FK_Disciplina AND m.FK_GrupoOpcaoDisciplinar = td.FK_GrupoOpcaoDisciplinar " &
                "LEFT JOIN CorrespondenciaTipoDisciplinasSecundario ct ON ct.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                "WHERE c.Codigo_Interno = @p0 AND c.FK_Escola = @p1 AND t.AnoLectivo = @p2 AND a.PK_NomeAnoEscolar = @p3 ORDER BY t.Nome", CODIGO, Escola(), anoLectivo, anoEscolar).
                Rows.Cast(Of DataRow).Select(Function(r) New OfertaTurmaDTO With {.IdOC = CInt(r(0)), .IdTurma = CInt(r(1)), .Turma = CStr(r(2)), .IdDisciplina = CInt(r(3)),
                                                                                .IdGrupo = CInt(r(4)), .IdTipo = CInt(r(5))}).ToList()
        End Function

        ''' <summary>Saves the exams the student takes in his subjects (the year is the school year of his class).</summary>
        Public Shared Sub GuardaExames(notas As IEnumerable(Of HabilitacoesSecundarioNota), anoLectivo As Integer)
            For Each n In notas
                BaseDados.Executa("UPDATE HabilitacoesSecundarioNotas SET Exame11Ano = @p1, Exame12Ano = @p2 WHERE PK_HabilitacoesSecundarioNotas = @p0", n.Pk_HabilitacoesSecundarioNotas, n.Exame11Ano, n.Exame12Ano)
            Next
            LogCurriculos.Regista(SessionHelperUser(), "", "Gravou os exames de {0} disciplinas em {1}", notas.Count(), anoLectivo)
        End Sub

        ''' <summary>
        ''' A student's enrolment in the 9128 course's subjects in a school year, from the class he is enrolled for
        ''' (its year of study is the year he enrols in).
        ''' </summary>
        Public Shared Function GetMatricula(pkAluno As Integer, anoLectivo As Integer, pkTurma As Integer) As MatriculaDTO
            Dim t = BaseDados.Consulta("SELECT t.FK_Curso, IFNULL(a.PK_NomeAnoEscolar, 14) FROM Turma t JOIN Curso c ON c.PK_Curso = t.FK_Curso " &
                                       "LEFT JOIN NomeAnoEscolar a ON a.FK_NivelEnsino = c.FK_NivelEnsino AND a.Ano = t.Ano WHERE t.PK_Turma = @p0", pkTurma)
            Dim pkCurso = If(t.Rows.Count = 0, Cursos9128.PkCurso(anoLectivo), CInt(t.Rows(0)(0)))
            Dim res As New MatriculaDTO With {.PkAluno = pkAluno, .AnoLectivo = anoLectivo, .PkTurma = pkTurma, .PkCurso = pkCurso, .AnoAMatricular = If(t.Rows.Count = 0, 14, CInt(t.Rows(0)(1)))}
            Dim pkHab = BaseDados.Escalar("SELECT PK_HabilitacoesSecundario FROM HabilitacoesSecundario WHERE FK_Aluno = @p0 AND FK_Curso = @p1", pkAluno, pkCurso)
            Dim notas = If(pkHab Is Nothing, New List(Of HabilitacoesSecundarioNotas), HabilitacoesSecundarioNotas.DoRegisto(CInt(pkHab)))
            Dim inscricoes = BaseDados.Consulta("SELECT md.FK_Turma, md.FK_Disciplina, md.FK_GrupoOpcaoDisciplinar, md.Modalidade, md.FK_SituacaoMatricula FROM MatriculaDisciplina md " &
                                                "JOIN Turma t ON t.PK_Turma = md.FK_Turma WHERE md.FK_Aluno = @p0 AND t.AnoLectivo = @p1", pkAluno, anoLectivo).Rows.Cast(Of DataRow).ToList()
            For Each d In GetCurso(anoLectivo).Disciplinas.Where(Function(x) x.MatrizCurricular.Fk_Curso = pkCurso OrElse pkCurso = 0)
                Dim m = d.MatrizCurricular
                Dim dto As New MatriculaDTO.DisciplinaDTO With {.Matriz = m, .Disciplina = d.Disciplina, .IdTipo = If(d.Componente Is Nothing, 0, d.Componente.Fk_TipoDisciplina),
                    .Anos = {If(d.tem10, 14, 0), If(d.tem11, 15, 0), If(d.tem12, 16, 0)}.Where(Function(a) a > 0).ToList(),
                    .H = notas.FirstOrDefault(Function(n) n.Fk_Disciplina = m.Fk_Disciplina AndAlso n.Fk_GrupoOpcaoDisciplinar = m.Fk_GrupoOpcaoDisciplinar)}
                dto.Grupo = CStr(If(BaseDados.Escalar("SELECT Designacao FROM GrupoOpcaoDisciplinar WHERE PK_GrupoOpcaoDisciplinar = @p0", m.Fk_GrupoOpcaoDisciplinar), ""))
                dto.Componente = CStr(If(BaseDados.Escalar("SELECT Designacao FROM TipoDisciplina WHERE PK_TipoDisciplina = @p0", dto.IdTipo), ""))
                dto.DefineAno(res.AnoAMatricular)
                Dim i = inscricoes.FirstOrDefault(Function(r) CInt(r(1)) = m.Fk_Disciplina AndAlso CInt(r(2)) = m.Fk_GrupoOpcaoDisciplinar)
                If i IsNot Nothing Then
                    dto.L = New MatriculaDisciplina With {.Fk_Aluno = pkAluno, .Fk_Turma = CInt(i(0)), .Fk_Disciplina = m.Fk_Disciplina, .Fk_GrupoOpcaoDisciplinar = m.Fk_GrupoOpcaoDisciplinar,
                                                          .Modalidade = CStr(i(3)), .Fk_SituacaoMatricula = CInt(i(4)), .IsNew = False}
                    dto.Turma = New Turma(CInt(i(0)))
                    dto.X = dto.L.Modalidade = "X" : dto.M = dto.L.Modalidade = "M" : dto.CC = dto.L.Modalidade = "CC"
                End If
                res.Disciplinas.Add(dto)
            Next
            Return res
        End Function

        ''' <summary>A student's enrolment in the course's subjects in a school year.</summary>
        Public Class MatriculaDTO
            Public Property PkAluno As Integer
            Public Property PkCurso As Integer
            Public Property PkTurma As Integer
            Public Property AnoLectivo As Integer
            ''' <summary>The year of study the student enrols in (14, 15, 16: 10.º, 11.º, 12.º).</summary>
            Public Property AnoAMatricular As Integer
            Public Property Disciplinas As New List(Of DisciplinaDTO)

            ''' <summary>
            ''' A subject with the student's grades in it (H), his enrolment in it this year (L) and the class he takes it
            ''' in; X, M and CC say how he takes it now.
            ''' </summary>
            Public Class DisciplinaDTO
                Public Property Matriz As MatrizCurricular
                Public Property Disciplina As Disciplina
                Public Property IdTipo As Integer
                Public Property Componente As String = ""
                Public Property Grupo As String = ""
                ''' <summary>The years of study (14 to 16) the course gives the subject.</summary>
                Public Property Anos As New List(Of Integer)
                Public Property H As HabilitacoesSecundarioNotas
                Public Property L As New MatriculaDisciplina
                Public Property Turma As New Turma
                Public Property X As Boolean
                Public Property M As Boolean
                Public Property CC As Boolean
                Private _ano As Integer

                ''' <summary>The course's distribution of the subject in the year it is enrolled in; Nothing when the course doesn't give it then.</summary>
                Public ReadOnly Property OfertaCurricular As Object
                    Get
                        If Not Anos.Contains(_ano) Then Return Nothing
                        Return BaseDados.Escalar("SELECT PK_DistribuicaoCurricular FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = @p0 AND FK_NomeAnoEscolar = @p1", Matriz.Pk_MatrizCurricular, _ano)
                    End Get
                End Property

                ''' <summary>
                ''' The year the subject is enrolled in, for a student enrolling in that year: the earliest year up to it
                ''' that the course gives the subject in and the student has no grade for; that year when there is none.
                ''' </summary>
                Friend Sub DefineAno(anoAMatricular As Integer)
                    _ano = Anos.Where(Function(a) a <= anoAMatricular AndAlso GetNotaHab(a) = "").DefaultIfEmpty(anoAMatricular).Min()
                End Sub

                Public Function GetAnoAMatricular() As Integer
                    Return _ano
                End Function

                Public Function GetAnoAMatricular(anoAMatricular As Integer) As Integer
                    DefineAno(anoAMatricular)
                    Return _ano
                End Function

                Public Function GetComponente() As String
                    Return Componente
                End Function

                Public Function GetGrupo() As String
                    Return If(Grupo = "", "", " (" & Grupo & ")")
                End Function

                ''' <summary>The grade of a year of study (14 to 16), "" for none.</summary>
                Public Function GetNotaHab(anoEscolar As Integer) As String
                    If H Is Nothing Then Return ""
                    Select Case anoEscolar
                        Case 14 : Return H.Nota10
                        Case 15 : Return H.Nota11
                        Case 16 : Return H.Nota12
                    End Select
                    Return ""
                End Function

                ''' <summary>The grades for the grid: 10.º, 11.º, 12.º, CIF, exam and final.</summary>
                Public Function GetValuesHabilitacoesForGrid() As Object()
                    If H Is Nothing Then Return {"", "", "", "", "", ""}
                    Return {H.Nota10, H.Nota11, H.Nota12, H.CIF, H.Exame, H.NotaFinal}
                End Function

                ''' <summary>The class of the offer (a class's subject) is where the student takes the subject.</summary>
                Public Sub SetNewTurma(idOfertaTurma As Integer)
                    Turma = New Turma(CInt(If(BaseDados.Escalar("SELECT FK_Turma FROM TurmaDisciplina WHERE rowid = @p0", idOfertaTurma), 0)))
                End Sub
            End Class

            ''' <summary>
            ''' Saves how the student takes each subject this year (in the class chosen, else his own): subjects he takes
            ''' get a grade record in his course record; a subject he no longer takes loses its enrolment this year.
            ''' </summary>
            Public Sub Save(utilizador As String)
                BaseDados.Executa("INSERT OR IGNORE INTO HabilitacoesSecundario (FK_Aluno, FK_Curso) VALUES (@p0, @p1)", PkAluno, PkCurso)
                Dim pkHab = CInt(BaseDados.Escalar("SELECT PK_HabilitacoesSecundario FROM HabilitacoesSecundario WHERE FK_Aluno = @p0 AND FK_Curso = @p1", PkAluno, PkCurso))
                For Each d In Disciplinas
                    Dim m = d.Matriz
                    BaseDados.Executa("DELETE FROM MatriculaDisciplina WHERE FK_Aluno = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2 " &
                                      "AND FK_Turma IN (SELECT PK_Turma FROM Turma WHERE AnoLectivo = @p3)", PkAluno, m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar, AnoLectivo)
                    If Not (d.X OrElse d.M OrElse d.CC) Then Continue For
                    BaseDados.Executa("INSERT INTO MatriculaDisciplina (FK_Aluno, FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Modalidade) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                      PkAluno, If(d.Turma.IsNew, PkTurma, d.Turma.Pk_Turma), m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar, If(d.M, "M", If(d.CC, "CC", "X")))
                    BaseDados.Executa("INSERT OR IGNORE INTO HabilitacoesSecundarioNotas (FK_HabilitacoesSecundario, FK_Disciplina, FK_GrupoOpcaoDisciplinar) VALUES (@p0, @p1, @p2)",
                                      pkHab, m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar)
                Next
                LogCurriculos.Regista(utilizador, "", "Matriculou o aluno {0} nas disciplinas do curso 9128 em {1}", PkAluno, AnoLectivo)
            End Sub
        End Class
    End Class

End Namespace

Namespace InovarServices

    ''' <summary>The secondary students' final grades.</summary>
    Public Class AvaliacaoSecundario
        ''' <summary>
        ''' Works out the grades of the student of the enrolment (in the class's course): each subject's internal final
        ''' grade (CIF) is the rounded mean of its year grades, and its final grade the CIF or, where the student takes
        ''' its exam (and his exams count), 75 % of the CIF and 25 % of the exam, rounded.
        ''' </summary>
        Public Sub CalculaEGuardaNotasMatricula(pkMatricula As Integer, pkTurma As Integer, utilizador As String, ip As String)
            Dim dt = BaseDados.Consulta("SELECT h.PK_HabilitacoesSecundario, h.IgnorarExames FROM Matricula m JOIN Turma t ON t.PK_Turma = m.FK_Turma " &
                                        "JOIN HabilitacoesSecundario h ON h.FK_Aluno = m.FK_Aluno AND h.FK_Curso = t.FK_Curso WHERE m.rowid = @p0 AND t.PK_Turma = @p1", pkMatricula, pkTurma)
            If dt.Rows.Count = 0 Then Return
            Dim ignorarExames = CLng(dt.Rows(0)(1)) <> 0
            For Each n In HabilitacoesSecundarioNotas.DoRegisto(CInt(dt.Rows(0)(0)))
                Dim anuais = {n.Nota10, n.Nota11, n.Nota12}.Where(Function(x) IsNumeric(x)).Select(Function(x) CDbl(x)).ToList()
                Dim cif = If(anuais.Any(), Math.Round(anuais.Average(), MidpointRounding.AwayFromZero), -1)
                Dim final = cif
                If cif >= 0 AndAlso Not ignorarExames AndAlso (n.Exame11Ano OrElse n.Exame12Ano) AndAlso IsNumeric(n.Exame) Then
                    final = Math.Round(0.75 * cif + 0.25 * CDbl(n.Exame), MidpointRounding.AwayFromZero)
                End If
                BaseDados.Executa("UPDATE HabilitacoesSecundarioNotas SET CIF = @p1, NotaFinal = @p2 WHERE PK_HabilitacoesSecundarioNotas = @p0",
                                  n.Pk_HabilitacoesSecundarioNotas, If(cif < 0, "", CStr(cif)), If(final < 0, "", CStr(final)))
            Next
            LogCurriculos.Regista(utilizador, ip, "Calculou as notas da matrícula {0} na turma {1}", pkMatricula, pkTurma)
        End Sub
    End Class

End Namespace
