Imports InovarDal
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico.MatrizCurricular.Curso

Namespace InovarServices.EnsinoBasico

    ''' <summary>The classes of the school's courses and the subjects their course's matrix gives them.</summary>
    Public Class TurmaService

        ''' <summary>The years of study of the levels, in order.</summary>
        Public Function DaListaAnosEscolares(niveisEnsino As IEnumerable(Of Integer)) As List(Of DTONomeAnoEscolar)
            Return niveisEnsino.SelectMany(Function(n) AnosDoNivel(n)).ToList()
        End Function

        ''' <summary>The school's classes of a school year whose course's level is of the kind, by year and name.</summary>
        Public Function DaListaTurmas(pkEscola As Integer, anoLectivo As Integer, tipoNivel As NivelEnsino) As List(Of DTOTurmas)
            Return BaseDados.Consulta(
                "SELECT t.PK_Turma, t.Nome, IFNULL(a.Designacao, ''), e.Nome, t.FK_Curso FROM Turma t JOIN Curso c ON c.PK_Curso = t.FK_Curso JOIN NivelEnsino n ON n.PK_NivelEnsino = c.FK_NivelEnsino " &
                "JOIN Escola e ON e.PK_Escola = t.FK_Escola LEFT JOIN NomeAnoEscolar a ON a.FK_NivelEnsino = c.FK_NivelEnsino AND a.Ano = t.Ano " &
                "WHERE t.FK_Escola = @p0 AND t.AnoLectivo = @p1 AND (',' || REPLACE(n.Tipos, ' ', '') || ',') LIKE '%,' || @p2 || ',%' ORDER BY t.Ano, t.Nome",
                pkEscola, anoLectivo, tipoNivel.ToString()).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOTurmas With {.PK_Turma = CInt(r(0)), .NomeTurma = CStr(r(1)), .NomeAnoEscolarFinal = CStr(r(2)), .NomeEscola = CStr(r(3)), .FK_Curso = CInt(r(4))}).ToList()
        End Function

        ''' <summary>The hours the class's course's matrix gives the subject in the class's year of study.</summary>
        Private Const HORAS_DO_ANO_DA_TURMA As String =
            "SELECT IFNULL((SELECT dc.CargaHoraria FROM Turma t JOIN Curso c ON c.PK_Curso = t.FK_Curso JOIN NomeAnoEscolar a ON a.FK_NivelEnsino = c.FK_NivelEnsino AND a.Ano = t.Ano " &
            "JOIN MatrizCurricular m ON m.FK_Curso = t.FK_Curso AND m.FK_Disciplina = @p1 AND m.FK_GrupoOpcaoDisciplinar = @p2 " &
            "JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular AND dc.FK_NomeAnoEscolar = a.PK_NomeAnoEscolar WHERE t.PK_Turma = @p0), 0)"

        ''' <summary>
        ''' Gives the classes the subjects, with the hours of their course's matrix in the class's year; with
        ''' removeOutras, the classes' other subjects are taken away.
        ''' </summary>
        Public Sub GravarNovasDisciplinasNasTurmas(pksTurmas As IEnumerable(Of Integer), disciplinas As IEnumerable(Of DTO.MatrizCurso), removeOutras As Boolean, utilizador As String, ip As String)
            Dim lista = disciplinas.ToList()
            For Each pkTurma In pksTurmas
                For Each d In lista
                    Dim horas = BaseDados.Escalar(HORAS_DO_ANO_DA_TURMA, pkTurma, d.PK_Disciplina, d.PK_GrupoOpcaoDisciplinar)
                    BaseDados.Executa("INSERT INTO TurmaDisciplina (FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar, CargaHoraria) VALUES (@p0, @p1, @p2, @p3) " &
                                      "ON CONFLICT (FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar) DO UPDATE SET CargaHoraria = excluded.CargaHoraria",
                                      pkTurma, d.PK_Disciplina, d.PK_GrupoOpcaoDisciplinar, horas)
                Next
                If removeOutras Then
                    For Each r As DataRow In BaseDados.Consulta("SELECT FK_Disciplina, FK_GrupoOpcaoDisciplinar FROM TurmaDisciplina WHERE FK_Turma = @p0", pkTurma).Rows
                        If Not lista.Any(Function(d) d.PK_Disciplina = CInt(r(0)) AndAlso d.PK_GrupoOpcaoDisciplinar = CInt(r(1))) Then
                            BaseDados.Executa("DELETE FROM TurmaDisciplina WHERE FK_Turma = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2", pkTurma, r(0), r(1))
                        End If
                    Next
                End If
            Next
            LogCurriculos.Regista(utilizador, ip, "Gravou as disciplinas {1} nas turmas {0}", String.Join(",", pksTurmas), String.Join(",", lista.Select(Function(x) x.PK_Disciplina)))
        End Sub

        ''' <summary>Gives each subject of the classes the hours their course's matrix gives it in the class's year.</summary>
        Public Sub GravarCargaHorariaDoCursoNasTurmas(pksTurmas As IEnumerable(Of Integer), utilizador As String, ip As String)
            For Each pkTurma In pksTurmas
                For Each r As DataRow In BaseDados.Consulta("SELECT FK_Disciplina, FK_GrupoOpcaoDisciplinar FROM TurmaDisciplina WHERE FK_Turma = @p0", pkTurma).Rows
                    BaseDados.Executa("UPDATE TurmaDisciplina SET CargaHoraria = (" & HORAS_DO_ANO_DA_TURMA & ") WHERE FK_Turma = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2",
                                      pkTurma, r(0), r(1))
                Next
            Next
            LogCurriculos.Regista(utilizador, ip, "Gravou a carga horária do curso nas turmas {0}", String.Join(",", pksTurmas))
        End Sub
    End Class

    ''' <summary>The students' enrolment in their class and in its subjects.</summary>
    Public Class MatriculaService
        ''' <summary>The key of the student's enrolment in the class (0: none); estado: "" for any.</summary>
        Public Function DaIDMatriculaAluno(idAluno As Integer, idTurma As Integer, estado As String) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT rowid FROM Matricula WHERE FK_Aluno = @p0 AND FK_Turma = @p1", idAluno, idTurma), 0))
        End Function

        ''' <summary>Enrols every student of the classes in the subjects.</summary>
        Public Sub GravarMatriculasDoAnoLectivoNasDisciplinas(pksTurmas As IEnumerable(Of Integer), disciplinas As IEnumerable(Of DTO.MatrizCurso), utilizador As String, ip As String)
            Dim lista = disciplinas.ToList()
            For Each pkTurma In pksTurmas
                For Each d In lista
                    BaseDados.Executa("INSERT OR IGNORE INTO MatriculaDisciplina (FK_Aluno, FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar) " &
                                      "SELECT FK_Aluno, FK_Turma, @p1, @p2 FROM Matricula WHERE FK_Turma = @p0", pkTurma, d.PK_Disciplina, d.PK_GrupoOpcaoDisciplinar)
                Next
            Next
            LogCurriculos.Regista(utilizador, ip, "Matriculou os alunos das turmas {0} nas disciplinas {1}", String.Join(",", pksTurmas), String.Join(",", lista.Select(Function(x) x.PK_Disciplina)))
        End Sub
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico.ProvasEquivFreq

    ''' <summary>The subjects of the official curricula of a level.</summary>
    Public Class ProvasEquivFreqService
        Public Class DisciplinaOficial
            Public Property FK_Disciplina As Integer
            Public Property Nome As String
        End Class

        ''' <summary>
        ''' The subjects of the level's official courses running in the school year, by subject: those of the adult
        ''' education courses (codes 632 to 634), or those of the others.
        ''' </summary>
        Public Shared Function DaDisciplinasOficiaisDoNivel(pkNivelEnsino As Integer, anoLectivo As Integer, educacaoAdultos As Boolean) As Dictionary(Of Integer, DisciplinaOficial)
            Dim res As New Dictionary(Of Integer, DisciplinaOficial)
            For Each r As DataRow In BaseDados.Consulta(
                    "SELECT DISTINCT mo.FK_Disciplina, d.NomeExtenso FROM MatrizCursoOficial mo JOIN CursoOficial o ON o.PK_CursoOficial = mo.FK_CursoOficial JOIN Disciplina d ON d.PK_Disciplina = mo.FK_Disciplina " &
                    "WHERE o.FK_NivelEnsino = @p0 AND (o.AnoLectivoInicio = 0 OR o.AnoLectivoInicio <= @p1) AND (o.AnoLectivoFim = 0 OR o.AnoLectivoFim >= @p1) " &
                    "AND (o.Codigo_Interno IN (632, 633, 634)) = @p2", pkNivelEnsino, anoLectivo, educacaoAdultos).Rows
                res(CInt(r(0))) = New DisciplinaOficial With {.FK_Disciplina = CInt(r(0)), .Nome = CStr(r(1))}
            Next
            Return res
        End Function
    End Class

End Namespace
