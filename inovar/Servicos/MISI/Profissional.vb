Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

Namespace InovarProfissionalDAL.DAL

    ''' <summary>The professional subjects' MISI codes and parameters.</summary>
    Public Class MISIService
        ''' <summary>MISI's professional subjects, by name.</summary>
        Public Function DaListaDisciplinasProfissionaisMISI() As List(Of DTODisciplinaProfissionalMISI)
            ' Each row of MISIDisciplina flagged Profissional = 1 becomes one DTO, with the code
            ' read as text into Cod_ME. The result is a plain list in name order, so rows that
            ' repeat a code are all kept.
            Return BaseDados.Consulta("SELECT CodDisc, Disciplina FROM MISIDisciplina WHERE Profissional = 1 ORDER BY Disciplina").Rows.Cast(Of DataRow).
                Select(Function(r) New DTODisciplinaProfissionalMISI With {.Cod_ME = CStr(r(0)), .Nome_Disciplina = CStr(r(1))}).ToList()
        End Function

        ''' <summary>The subjects of the school's professional courses, by name, with their MISI code ("0": none) and parameter.</summary>
        Public Function DaTabelaEquivalenciaDisciplinasMISI() As List(Of DTOEquivalenciaDisciplinasMISI)
            ' The LEFT JOIN keeps subjects that have no ProfDisciplinaMISI row; these come back
            ' with code "0", an empty parameter and PassouAPoderMexer false. The EXISTS keeps only
            ' subjects on an active matrix line of a course of the school held by the application
            ' helper. The constructor takes the five columns in select order: key, name, code,
            ' parameter, flag.
            Return BaseDados.Consulta("SELECT d.PK_Disciplina, d.Nome, IFNULL(x.Cod_ME, '0'), IFNULL(x.Parametro, ''), IFNULL(x.PassouAPoderMexer, 0) FROM ProfDisciplina d " &
                                      "LEFT JOIN ProfDisciplinaMISI x ON x.FK_Disciplina = d.PK_Disciplina WHERE EXISTS (SELECT 1 FROM ProfMatrizCurricular m JOIN Curso c ON c.PK_Curso = m.FK_Curso " &
                                      "WHERE m.FK_Disciplina = d.PK_Disciplina AND m.Activo = 1 AND c.FK_Escola = @p0) ORDER BY d.Nome",
                                      InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOEquivalenciaDisciplinasMISI(CInt(r(0)), CStr(r(1)), CStr(r(2)), CStr(r(3)), CBool(r(4)))).ToList()
        End Function

        ''' <summary>
        ''' Each subject is upserted on FK_Disciplina. An existing row gets all three values
        ''' replaced, so a DTO carries its full state, not just the changes. One log entry is then
        ''' written for the whole list.
        ''' </summary>
        Public Sub GravaEquivalenciaDisciplinasMISI(lista As List(Of DTOEquivalenciaDisciplinasMISI), logUtilizadorIP As Boolean)
            For Each d In lista
                ' Parametro is passed exactly as the DTO holds it, with no trimming or defaulting.
                BaseDados.Executa("INSERT INTO ProfDisciplinaMISI (FK_Disciplina, Cod_ME, Parametro, PassouAPoderMexer) VALUES (@p0, @p1, @p2, @p3) " &
                                  "ON CONFLICT (FK_Disciplina) DO UPDATE SET Cod_ME = @p1, Parametro = @p2, PassouAPoderMexer = @p3", d.PK_Disciplina, d.Cod_ME, d.Parametro_DisciplinaMISI, d._PassouAPoderMexer)
            Next
            ' The detail lists "key code" pairs, for example "12 0, 15 340" for two subjects. The
            ' IP field is left empty and the user comes from UtilizadorLog.
            Call New LogService().SaveLog("CORRESPONDENCIAS MISI PROFISSIONAL", "", String.Join(", ", lista.Select(Function(x) x.PK_Disciplina & " " & x.Cod_ME)), "", Nothing, UtilizadorLog(logUtilizadorIP), 0)
        End Sub
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    ''' <summary>The professional classes' students' MISI parameters, per subject of the class.</summary>
    Public Class ProfissionalMisiService
        ''' <summary>The class's students with their parameter in its subject (the class's line idOfertaCurricular of the course's subject idMatriz).</summary>
        Public Function GetListaAlunosDisciplinasMISI_Matriculados(idTurma As Integer, idOfertaCurricular As Integer, idMatriz As Integer) As List(Of DALDTOs.DTODisciplinaTurmaMISIAluno)
            ' Students without a ProfMISIAluno row for this offer line still appear, with key 0
            ' and an empty parameter. When the offer line does not belong to class idTurma with
            ' matrix line idMatriz, the EXISTS is false on every row and the list is empty.
            ' Numero_Processo takes the student key, just as FK_Aluno does.
            Return BaseDados.Consulta("SELECT IFNULL(p.PK_MISIAluno, 0), a.PK_Aluno, a.Nome, IFNULL(p.Parametro, '') FROM Matricula m JOIN Aluno a ON a.PK_Aluno = m.FK_Aluno " &
                                      "LEFT JOIN ProfMISIAluno p ON p.FK_Aluno = m.FK_Aluno AND p.FK_OfertaCurricular = @p1 WHERE m.FK_Turma = @p0 " &
                                      "AND EXISTS (SELECT 1 FROM ProfOfertaCurricular o WHERE o.PK_OfertaCurricular = @p1 AND o.FK_Turma = @p0 AND o.FK_MatrizCurricular = @p2) ORDER BY a.Nome",
                                      idTurma, idOfertaCurricular, idMatriz).Rows.Cast(Of DataRow).
                Select(Function(r) New DALDTOs.DTODisciplinaTurmaMISIAluno With {.PK_DisciplinaTurmaMISIAluno = CInt(r(0)), .FK_Aluno = CInt(r(1)), .Numero_Processo = CInt(r(1)),
                                                                                 .Nome_Aluno = CStr(r(2)), .Nome_Parametro = CStr(r(3))}).ToList()
        End Function

        ''' <summary>
        ''' Each student is upserted on (offer line, student), and a missing parameter is stored as
        ''' an empty string. The keys of new rows are not read back, so DTOs saved here keep
        ''' PK_DisciplinaTurmaMISIAluno 0 until the list is read again.
        ''' </summary>
        Public Sub SaveListaAlunosDisciplinasMISI(idTurma As Integer, idOfertaCurricular As Integer, idMatriz As Integer, alunos As List(Of DALDTOs.DTODisciplinaTurmaMISIAluno), utilizador As String)
            For Each a In alunos
                BaseDados.Executa("INSERT INTO ProfMISIAluno (FK_OfertaCurricular, FK_Aluno, Parametro, Utilizador) VALUES (@p0, @p1, @p2, @p3) " &
                                  "ON CONFLICT (FK_OfertaCurricular, FK_Aluno) DO UPDATE SET Parametro = @p2, Utilizador = @p3", idOfertaCurricular, a.FK_Aluno, If(a.Nome_Parametro, ""), utilizador)
            Next
        End Sub

        Public Sub DeleteAlunoDisciplinaMISI(idMISIAluno As Integer)
            ' Takes the key that GetListaAlunosDisciplinasMISI_Matriculados returns for a saved
            ' row.
            BaseDados.Executa("DELETE FROM ProfMISIAluno WHERE PK_MISIAluno = @p0", idMISIAluno)
        End Sub
    End Class

    Public Class ProfissionalTurmaService
        ''' <summary>
        ''' The school's professional classes of the school year that have the subject: the class (PK_Turma1), the
        ''' course's subject (Ano2Texto) and the class's line of it (Ano3Texto), named by class and course;
        ''' incluirSemAlunos also lists the classes with no students.
        ''' </summary>
        Public Function GetListaTurmasDaDisciplina(anoLectivo As Integer, idEscola As Integer, idDisciplina As Integer, incluirSemAlunos As Boolean) As List(Of InovarProfissionalDAL.DALDTOs.DTOCursosOferecidos)
            ' A class comes back once for each offer line of the subject it has. The matrix line
            ' key and the offer line key are returned as text in Ano2Texto and Ano3Texto. A class
            ' with no offer gets PK_OfertaCurso 0. When incluirSemAlunos is true, @p3 = 1 skips
            ' the enrolment check.
            Return BaseDados.Consulta("SELECT t.PK_Turma, m.PK_MatrizCurricular, o.PK_OfertaCurricular, t.Nome || ' - ' || c.Nome, c.PK_Curso, IFNULL(t.FK_OfertaCurso, 0) FROM Turma t " &
                                      "JOIN ProfOfertaCurricular o ON o.FK_Turma = t.PK_Turma JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = o.FK_MatrizCurricular JOIN Curso c ON c.PK_Curso = t.FK_Curso " &
                                      "WHERE t.AnoLectivo = @p0 AND t.FK_Escola = @p1 AND m.FK_Disciplina = @p2 AND (@p3 = 1 OR EXISTS (SELECT 1 FROM Matricula x WHERE x.FK_Turma = t.PK_Turma)) ORDER BY t.Nome",
                                      anoLectivo, idEscola, idDisciplina, incluirSemAlunos).Rows.Cast(Of DataRow).
                Select(Function(r) New InovarProfissionalDAL.DALDTOs.DTOCursosOferecidos With {.PK_Turma1 = CInt(r(0)), .Ano2Texto = CStr(r(1)), .Ano3Texto = CStr(r(2)), .Nome = CStr(r(3)),
                                                                                                .FK_Curso = CInt(r(4)), .PK_OfertaCurso = CInt(r(5))}).ToList()
        End Function
    End Class

End Namespace
