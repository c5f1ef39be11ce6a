Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>
    ''' A teacher's key and name, as DaListaProfessores fills them from Professor rows.
    ''' </summary>
    Public Class DTOProfessor
        Public Property PK_Professor As Integer
        Public Property Nome As String
    End Class

    ''' <summary>A clause of a course's training contract.</summary>
    Public Class DTOContratos
        ''' <summary>
        ''' Holds the clause's ProfContratoCurso key (PK_ContratoCurso), and Contrato below holds
        ''' its Texto column, as DaListaContratosCurso maps them.
        ''' </summary>
        Public Property PK_Tabela As Integer
        Public Property Clausula As String
        Public Property TituloClausula As String
        Public Property Contrato As String
    End Class

End Namespace

Namespace InovarProfissionalDAL.DAL

    Partial Public Class ProfessorService
        Public Function DaListaProfessores(idEscola As Integer) As List(Of DTOProfessor)
            ' Every teacher row comes back, ordered by name, whatever school is passed; a row with
            ' a null Nome would make CStr throw.
            Return BaseDados.Consulta("SELECT PK_Professor, Nome FROM Professor ORDER BY Nome").Rows.Cast(Of DataRow).
                Select(Function(r) New DTOProfessor With {.PK_Professor = CInt(r(0)), .Nome = CStr(r(1))}).ToList()
        End Function

        Public Function GetNomeProfessor(idProfessor As Integer) As String
            Return Texto(BaseDados.Escalar("SELECT Nome FROM Professor WHERE PK_Professor = @p0", idProfessor))
        End Function
    End Class

    ''' <summary>A course, with the years an offer of it runs (its ProfCurso row's; 3 without one).</summary>
    Partial Public Class Curso
        ''' <summary>
        ''' Column-name constants for Curso; Nome matches the Curso column read in the constructor.
        ''' </summary>
        Public Class Columns
            Public Const Nome As String = "Nome"
        End Class

        Public ReadOnly Property Pk_Curso As Integer
        Public ReadOnly Property Nome As String = ""
        ''' <summary>
        ''' These defaults survive when the course row is missing, because the constructor returns
        ''' early; Pk_Curso then stays 0, which callers can test.
        ''' </summary>
        Public ReadOnly Property Duracao As Integer = 3

        Public Sub New(idCurso As Integer)
            ' The LEFT JOIN still finds a course with no ProfCurso row, and IFNULL then yields 3;
            ' for example, course 12 without ProfCurso gives Nome from Curso and Duracao 3.
            Dim dt = BaseDados.Consulta("SELECT c.Nome, IFNULL(p.Duracao, 3) FROM Curso c LEFT JOIN ProfCurso p ON p.FK_Curso = c.PK_Curso WHERE c.PK_Curso = @p0", idCurso)
            If dt.Rows.Count = 0 Then Return
            Pk_Curso = idCurso
            Nome = CStr(dt.Rows(0)(0))
            Duracao = CInt(dt.Rows(0)(1))
        End Sub

        ''' <summary>
        ''' Builds a course from known values without querying, for code in the same assembly.
        ''' </summary>
        Friend Sub New(idCurso As Integer, nome As String, duracao As Integer)
            Pk_Curso = idCurso
            Me.Nome = nome
            Me.Duracao = duracao
        End Sub
    End Class

    Partial Public Class AuxiliosService
        ''' <summary>
        ''' Adds to the class's course the official subjects (by internal code: 1 EMR, 2 Cidadania, 3 PLNM, 4 LGP) it
        ''' lacks, and gives them to the offer's classes.
        ''' </summary>
        Public Sub CheckDisciplinasOficiaisEmFaltaCursos(codigos As List(Of Integer), idTurma As Integer, logUtilizadorIP As Boolean)
            Dim curso = CursoDaTurma(idTurma)
            Dim novas As New List(Of String)
            For Each c In codigos
                ' Codes are stored as text, hence CStr(c); when several subjects share a code, the
                ' lowest key wins, and an unknown code is skipped.
                Dim d = BaseDados.Consulta("SELECT PK_Disciplina, Nome FROM ProfDisciplina WHERE CodigoInterno = @p0 ORDER BY PK_Disciplina LIMIT 1", CStr(c))
                If d.Rows.Count = 0 Then Continue For
                ' Only active matrix rows count, so a subject whose row was deactivated gets a new
                ' row rather than being reactivated.
                If Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfMatrizCurricular WHERE FK_Curso = @p0 AND FK_Disciplina = @p1 AND Activo = 1", curso, d.Rows(0)(0))) > 0 Then Continue For
                ' New official subjects go to component 1 with Ordem 99, so they sort after
                ' entries with lower Ordem.
                BaseDados.Executa("INSERT INTO ProfMatrizCurricular (FK_Curso, FK_Disciplina, FK_ComponenteFormacao, Ordem) VALUES (@p0, @p1, 1, 99)", curso, d.Rows(0)(0))
                novas.Add(CStr(d.Rows(0)(1)))
            Next
            ' Every class of the offer is completed again with its own school year, even when no
            ' subject was added.
            For Each t In TurmasDaOferta(idTurma)
                CompletaOfertaTurma(t, Inteiro(BaseDados.Escalar("SELECT AnoLectivo FROM Turma WHERE PK_Turma = @p0", t)))
            Next
            ' The log is written only when something was added, with names joined, for example
            ' "Cidadania, PLNM".
            If novas.Count > 0 Then Call New LogService().SaveLog("DISCIPLINAS OFICIAIS", "", String.Join(", ", novas), "", Nothing, UtilizadorLog(logUtilizadorIP), idTurma)
        End Sub
    End Class

    Partial Public Class CursoService
        ''' <summary>The course's contract clauses in the school for these school years.</summary>
        Public Function DaListaContratosCurso(idCurso As Integer, anoInicio As Integer, anoFim As Integer, idEscola As Integer) As List(Of DTOContratos)
            ' All four filters must match exactly; ordering by key returns clauses in the order
            ' they were inserted or copied.
            Return BaseDados.Consulta("SELECT PK_ContratoCurso, Clausula, Titulo, Texto FROM ProfContratoCurso WHERE FK_Curso = @p0 AND AnoLectivoInicio = @p1 AND AnoLectivoFim = @p2 AND FK_Escola = @p3 ORDER BY PK_ContratoCurso",
                                      idCurso, anoInicio, anoFim, idEscola).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOContratos With {.PK_Tabela = CInt(r(0)), .Clausula = CStr(r(1)), .TituloClausula = CStr(r(2)), .Contrato = CStr(r(3))}).ToList()
        End Function

        ''' <summary>A contract (course, first and last school year) the course has in the school for other years; empty when none.</summary>
        Public Function VerificaExisteContratoCurso(idCurso As Integer, idEscola As Integer) As List(Of Integer)
            ' The latest contract of this same course in the school, whatever its years.
            Return UltimoContrato("FK_Curso = @p0", idCurso, idEscola)
        End Function

        ''' <summary>The latest contract (course, first and last school year) of another course of the school; empty when none.</summary>
        Public Function VerificaExisteContratoOutroCurso(idCurso As Integer, idEscola As Integer) As List(Of Integer)
            Return UltimoContrato("FK_Curso <> @p0", idCurso, idEscola)
        End Function

        Private Shared Function UltimoContrato(filtro As String, idCurso As Integer, idEscola As Integer) As List(Of Integer)
            ' The filter's @p0 takes the course and @p1 the school; the newest start year wins,
            ' and ties go to the highest key. The result is three values: course, first year, last
            ' year.
            Dim dt = BaseDados.Consulta("SELECT FK_Curso, AnoLectivoInicio, AnoLectivoFim FROM ProfContratoCurso WHERE " & filtro & " AND FK_Escola = @p1 ORDER BY AnoLectivoInicio DESC, PK_ContratoCurso DESC LIMIT 1", idCurso, idEscola)
            ' An empty list, not Nothing, means no contract, so callers test Count.
            If dt.Rows.Count = 0 Then Return New List(Of Integer)
            Return {CInt(dt.Rows(0)(0)), CInt(dt.Rows(0)(1)), CInt(dt.Rows(0)(2))}.ToList()
        End Function

        ''' <summary>Copies a course's contract of some school years to a course for other school years.</summary>
        Public Sub CopiaContratosCursoExistente(idCursoOrigem As Integer, idCursoDestino As Integer, anoInicioOrigem As Integer, anoFimOrigem As Integer, idEscola As Integer,
                                                anoInicioDestino As Integer, anoFimDestino As Integer, logUtilizadorIP As Boolean)
            ' Parameters are origin course @p0, destination @p1, origin years @p2/@p3, school @p4,
            ' and new years @p5/@p6. Each source clause becomes a new row, and ORDER BY keeps the
            ' new keys in source order, so DaListaContratosCurso lists the copy as the original.
            BaseDados.Executa("INSERT INTO ProfContratoCurso (FK_Curso, FK_Escola, Clausula, Titulo, Texto, AnoLectivoInicio, AnoLectivoFim) " &
                              "SELECT @p1, FK_Escola, Clausula, Titulo, Texto, @p5, @p6 FROM ProfContratoCurso WHERE FK_Curso = @p0 AND AnoLectivoInicio = @p2 AND AnoLectivoFim = @p3 AND FK_Escola = @p4 ORDER BY PK_ContratoCurso",
                              idCursoOrigem, idCursoDestino, anoInicioOrigem, anoFimOrigem, idEscola, anoInicioDestino, anoFimDestino)
            ' The log is written even when the origin had no clauses and nothing was copied.
            Call New LogService().SaveLog("COPIOU CONTRATO", "", $"{idCursoOrigem} {anoInicioOrigem}-{anoFimOrigem}", "", Nothing, UtilizadorLog(logUtilizadorIP), idCursoDestino)
        End Sub

        ''' <summary>Saves a clause (a new one for key 0).</summary>
        Public Sub GravaContratoCurso(pk As Integer, idCurso As Integer, idEscola As Integer, clausula As String, titulo As String, texto As String, anoInicio As Integer, anoFim As Integer, logUtilizadorIP As Boolean)
            ' Key 0 inserts and takes the new key from Insere, so the log below refers to the real
            ' row. An update changes only the texts; course, school and years stay.
            If pk = 0 Then
                pk = BaseDados.Insere("INSERT INTO ProfContratoCurso (FK_Curso, FK_Escola, Clausula, Titulo, Texto, AnoLectivoInicio, AnoLectivoFim) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                      idCurso, idEscola, Trim(clausula), Trim(titulo), Trim(texto), anoInicio, anoFim)
            Else
                BaseDados.Executa("UPDATE ProfContratoCurso SET Clausula = @p1, Titulo = @p2, Texto = @p3 WHERE PK_ContratoCurso = @p0", pk, Trim(clausula), Trim(titulo), Trim(texto))
            End If
            ' The logged text is the untrimmed input, unlike the stored values.
            Call New LogService().SaveLog("GRAVOU CLAUSULA CONTRATO", "", clausula & " - " & titulo, "", Nothing, UtilizadorLog(logUtilizadorIP), pk)
        End Sub

        Public Sub ApagaClausulaContratoCurso(pk As Integer)
            ' Deletes the clause with no log entry, unlike the saving methods.
            BaseDados.Executa("DELETE FROM ProfContratoCurso WHERE PK_ContratoCurso = @p0", pk)
        End Sub
    End Class

End Namespace
