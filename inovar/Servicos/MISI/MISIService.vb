Imports InovarDal
Imports InovarServices.DALDTOs

Namespace InovarServices.GLOBAL_

    ''' <summary>
    ''' The correspondence of the classes' subjects to MISI's subjects (the ministry's export): each subject's MISI code,
    ''' parameter and export flag, the students' parameters, and the class's ME contract type.
    ''' </summary>
    Public Class MISIService

        ''' <summary>MISI's subjects (but the professional ones), by code.</summary>
        Public Function DaListaDisciplinasMISI() As Dictionary(Of String, DTODisciplinaMISI)
            Return BaseDados.Consulta("SELECT CodDisc, Disciplina FROM MISIDisciplina WHERE Profissional = 0 ORDER BY Disciplina").Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CStr(r(0)), Function(r) New DTODisciplinaMISI With {.CodDisc = CStr(r(0)), .Disciplina = CStr(r(1))})
        End Function

        ''' <summary>MISI's professional subjects: code and name.</summary>
        Public Function DaListaDisciplinasProfissionaisMISI() As Dictionary(Of String, String)
            Return BaseDados.Consulta("SELECT CodDisc, Disciplina FROM MISIDisciplina WHERE Profissional = 1 ORDER BY Disciplina").Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CStr(r(0)), Function(r) CStr(r(1)))
        End Function

        ''' <summary>The class's subjects with their MISI correspondence, in the order the class has them (origem: the screen that asks).</summary>
        Public Function DaTabelaEquivalenciaDisciplinasMISI(idTurma As Integer, origem As String) As List(Of DTOEquivalenciaDisciplinasMISI)
            Return BaseDados.Consulta("SELECT PK_DisciplinaTurmaMISI, FK_Disciplina, FK_MatrizCurricular, NomeExtenso, FK_GrupoOpcaoDisciplinar, Cod_Misi, Parametro, Exportar " &
                                      "FROM MISIDisciplinaTurma WHERE FK_Turma = @p0 ORDER BY PK_DisciplinaTurmaMISI", idTurma).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOEquivalenciaDisciplinasMISI With {
                    .PK_DisciplinaTurmaMISI = CInt(r(0)), .PK_Disciplina = CInt(r(1)), .FK_MatrizCurricular = CInt(r(2)), .NomeExtenso = CStr(r(3)),
                    .FK_GrupoOpcaoDisciplinar = CInt(r(4)), .Cod_Misi = CInt(r(5)), .ParametroDisciplina = CStr(r(6)), .ExportarDisciplina_MISI = CBool(r(7))}).ToList()
        End Function

        ''' <summary>
        ''' Saves the subjects' correspondences: a class's subjects, or (profissional) the professional subjects. With
        ''' aplicarOutrasTurmas, the subjects in alteradas (by subject) get the same MISI code in the school year's other
        ''' classes, and with aplicarParametros the same parameter too.
        ''' </summary>
        Public Sub GravaEquivalenciaDisciplinasMISI(lista As List(Of DTOEquivalenciaDisciplinasMISI), profissional As Boolean, alteradas As Dictionary(Of Integer, String),
                                                    aplicarOutrasTurmas As Boolean, aplicarParametros As Boolean, utilizador As String, ip As String)
            For Each d In lista
                If profissional Then
                    BaseDados.Executa("INSERT INTO ProfDisciplinaMISI (FK_Disciplina, Cod_ME, Parametro) VALUES (@p0, @p1, @p2) " &
                                      "ON CONFLICT (FK_Disciplina) DO UPDATE SET Cod_ME = @p1, Parametro = @p2", d.PK_Disciplina, CStr(d.Cod_Misi), If(d.ParametroDisciplina, ""))
                    Continue For
                End If
                BaseDados.Executa("UPDATE MISIDisciplinaTurma SET Cod_Misi = @p1, Parametro = @p2, Exportar = @p3 WHERE PK_DisciplinaTurmaMISI = @p0",
                                  d.PK_DisciplinaTurmaMISI, d.Cod_Misi, If(d.ParametroDisciplina, ""), d.ExportarDisciplina_MISI)
                If aplicarOutrasTurmas AndAlso alteradas.ContainsKey(d.PK_Disciplina) Then
                    BaseDados.Executa("UPDATE MISIDisciplinaTurma SET Cod_Misi = @p1, Parametro = CASE WHEN @p3 THEN @p2 ELSE Parametro END " &
                                      "WHERE FK_Disciplina = @p4 AND PK_DisciplinaTurmaMISI <> @p0 AND FK_Turma IN (SELECT t.PK_Turma FROM Turma t JOIN Turma o ON o.AnoLectivo = t.AnoLectivo AND o.FK_Escola = t.FK_Escola " &
                                      "JOIN MISIDisciplinaTurma x ON x.FK_Turma = o.PK_Turma WHERE x.PK_DisciplinaTurmaMISI = @p0)",
                                      d.PK_DisciplinaTurmaMISI, d.Cod_Misi, If(d.ParametroDisciplina, ""), aplicarParametros, d.PK_Disciplina)
                End If
            Next
            Call New InovarProfissionalDAL.DAL.LogService().SaveLog("CORRESPONDENCIAS MISI", ip, String.Join(", ", lista.Select(Function(x) x.NomeExtenso & " " & x.Cod_Misi)),
                                                                     If(aplicarOutrasTurmas, "Aplicada às outras turmas", ""), Nothing, utilizador, 0)
        End Sub

        ''' <summary>
        ''' The school year's classes (of the teaching levels from nivelEnsino on) that have a subject with no MISI code.
        ''' </summary>
        Public Function DaListaTurmasSemCodigosDisciplinaMISI(idEscola As Integer, anoLectivo As Integer, nivelEnsino As Integer) As List(Of DTOTurmas)
            Return BaseDados.Consulta("SELECT t.PK_Turma, t.Nome, t.Ano, e.Nome FROM Turma t JOIN Escola e ON e.PK_Escola = t.FK_Escola JOIN Curso c ON c.PK_Curso = t.FK_Curso " &
                                      "WHERE t.FK_Escola = @p0 AND t.AnoLectivo = @p1 AND c.FK_NivelEnsino >= @p2 AND EXISTS (SELECT 1 FROM MISIDisciplinaTurma d WHERE d.FK_Turma = t.PK_Turma AND d.Cod_Misi = 0) " &
                                      "ORDER BY t.Ano, t.Nome", idEscola, anoLectivo, nivelEnsino).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOTurmas With {.PK_Turma = CInt(r(0)), .NomeTurma = CStr(r(1)), .NomeAnoEscolarFinal = CInt(r(2)) & ".º ano", .NomeEscola = CStr(r(3))}).ToList()
        End Function

        ''' <summary>The ME contract type of the class's students (the one most of them have; 0 when none).</summary>
        Public Function DaTipoContratoMETurma(idTurma As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT FK_TipoContratoME FROM MISIContratoMEAluno WHERE FK_Turma = @p0 GROUP BY FK_TipoContratoME ORDER BY COUNT(*) DESC LIMIT 1", idTurma), 0))
        End Function

        ''' <summary>Gives every student of the class the ME contract type.</summary>
        Public Sub ColocaTipoContratoMETodosAlunosDaTurma(idTurma As Integer, idTipoContrato As Integer, utilizador As String, ip As String)
            BaseDados.Executa("INSERT OR REPLACE INTO MISIContratoMEAluno (FK_Aluno, FK_Turma, FK_TipoContratoME, Utilizador, IP) SELECT FK_Aluno, FK_Turma, @p1, @p2, @p3 FROM Matricula WHERE FK_Turma = @p0",
                              idTurma, idTipoContrato, utilizador, ip)
        End Sub

        ''' <summary>
        ''' The students of the class (all of them follow its subjects), with the parameter each has in the class's
        ''' subject idDisciplinaTurmaMISI (the subject and its curriculum line name it too).
        ''' </summary>
        Public Function DaListaAlunosDisciplinasMISI_Matriculados(idDisciplinaTurmaMISI As Integer, idTurma As Integer, idDisciplina As Integer, idMatrizCurricular As Integer) As List(Of DTODisciplinaTurmaMISIAluno)
            Return BaseDados.Consulta("SELECT IFNULL(p.PK_DisciplinaTurmaMISIAluno, 0), a.PK_Aluno, a.Nome, IFNULL(p.Parametro, ''), IFNULL(p.DisciplinaIgefe, '') FROM Matricula m JOIN Aluno a ON a.PK_Aluno = m.FK_Aluno " &
                                      "LEFT JOIN MISIDisciplinaTurmaAluno p ON p.FK_Aluno = m.FK_Aluno AND p.FK_DisciplinaTurmaMISI = @p0 WHERE m.FK_Turma = @p1 ORDER BY a.Nome",
                                      idDisciplinaTurmaMISI, idTurma).Rows.Cast(Of DataRow).
                Select(Function(r) New DTODisciplinaTurmaMISIAluno With {.PK_DisciplinaTurmaMISIAluno = CInt(r(0)), .FK_Aluno = CInt(r(1)), .Numero_Processo = CInt(r(1)),
                                                                        .Nome_Aluno = CStr(r(2)), .Nome_Parametro = CStr(r(3)), .DisciplinaIgefe = CStr(r(4))}).ToList()
        End Function

        ''' <summary>Saves the students' parameters in the class's subject (utilizador: who, for the record).</summary>
        Public Sub GravaListaAlunosDisciplinasMISI(idDisciplinaTurmaMISI As Integer, alunos As List(Of DTODisciplinaTurmaMISIAluno), utilizador As String)
            For Each a In alunos
                BaseDados.Executa("INSERT INTO MISIDisciplinaTurmaAluno (FK_DisciplinaTurmaMISI, FK_Aluno, Parametro, DisciplinaIgefe, Utilizador) VALUES (@p0, @p1, @p2, @p3, @p4) " &
                                  "ON CONFLICT (FK_DisciplinaTurmaMISI, FK_Aluno) DO UPDATE SET Parametro = @p2, DisciplinaIgefe = @p3, Utilizador = @p4",
                                  idDisciplinaTurmaMISI, a.FK_Aluno, If(a.Nome_Parametro, ""), If(a.DisciplinaIgefe, ""), utilizador)
                a.PK_DisciplinaTurmaMISIAluno = CInt(BaseDados.Escalar("SELECT PK_DisciplinaTurmaMISIAluno FROM MISIDisciplinaTurmaAluno WHERE FK_DisciplinaTurmaMISI = @p0 AND FK_Aluno = @p1", idDisciplinaTurmaMISI, a.FK_Aluno))
            Next
        End Sub

        Public Sub ApagaAlunoDisciplinaMISI(idDisciplinaTurmaMISIAluno As Integer)
            BaseDados.Executa("DELETE FROM MISIDisciplinaTurmaAluno WHERE PK_DisciplinaTurmaMISIAluno = @p0", idDisciplinaTurmaMISIAluno)
        End Sub
    End Class

    Partial Public Class UtilService
        ''' <summary>The ME contract types (ID, Descricao), by description.</summary>
        Public Function DaListaValoresContratoME(apenasActivos As Boolean) As DataTable
            Return BaseDados.Consulta("SELECT ID, Descricao FROM MISITipoContratoME WHERE (@p0 = 0 OR Activo = 1) ORDER BY Descricao", apenasActivos)
        End Function

        ''' <summary>The training area of the class's secondary vocational course (0: none).</summary>
        Public Function GetAreaFormacaoVocSecundario(idTurma As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT FK_Area FROM TurmaAreaFormacaoVocSec WHERE FK_Turma = @p0", idTurma), 0))
        End Function

        Public Sub SetAreaFormacaoVocSecundario(idTurma As Integer, idArea As Integer, utilizador As String)
            BaseDados.Executa("INSERT OR REPLACE INTO TurmaAreaFormacaoVocSec (FK_Turma, FK_Area, Utilizador) VALUES (@p0, @p1, @p2)", idTurma, idArea, utilizador)
        End Sub
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.MISI

    ''' <summary>The arts courses MISI knows, and the one a class's students of articulated or integrated teaching follow.</summary>
    Public Class CursoArtistico
        Public Class CursoArtisticoDetalhes
            Public Property CodCurso As Integer
            Public Property Curso As String
        End Class

        ''' <summary>The courses of the school year.</summary>
        Public Function GetCursos(anoLectivo As Integer) As List(Of CursoArtisticoDetalhes)
            Return BaseDados.Consulta("SELECT CodCurso, Curso FROM MISICursoArtistico WHERE (AnoLectivoInicio = 0 OR AnoLectivoInicio <= @p0) AND (AnoLectivoFim = 0 OR AnoLectivoFim >= @p0)", anoLectivo).
                Rows.Cast(Of DataRow).Select(Function(r) New CursoArtisticoDetalhes With {.CodCurso = CInt(r(0)), .Curso = CStr(r(1))}).ToList()
        End Function

        ''' <summary>The class's course (Nothing when none, or removed).</summary>
        Public Function GetCursoDaTurma(idTurma As Integer) As CursoArtisticoDetalhes
            Dim dt = BaseDados.Consulta("SELECT c.CodCurso, c.Curso FROM MISICursoArtisticoTurma t JOIN MISICursoArtistico c ON c.CodCurso = t.CodCurso WHERE t.FK_Turma = @p0 AND t.Apagado = 0", idTurma)
            If dt.Rows.Count = 0 Then Return Nothing
            Return New CursoArtisticoDetalhes With {.CodCurso = CInt(dt.Rows(0)(0)), .Curso = CStr(dt.Rows(0)(1))}
        End Function

        Public Sub SetCurso(codCurso As Integer, idTurma As Integer, utilizador As String, ip As String)
            BaseDados.Executa("INSERT OR REPLACE INTO MISICursoArtisticoTurma (FK_Turma, CodCurso, Apagado, Utilizador, IP) VALUES (@p0, @p1, 0, @p2, @p3)", idTurma, codCurso, utilizador, ip)
        End Sub

        ''' <summary>Marks the class's course removed.</summary>
        Public Sub SetCursoComoApagado(idTurma As Integer, utilizador As String, ip As String)
            BaseDados.Executa("UPDATE MISICursoArtisticoTurma SET Apagado = 1, Utilizador = @p1, IP = @p2 WHERE FK_Turma = @p0", idTurma, utilizador, ip)
        End Sub
    End Class

End Namespace
