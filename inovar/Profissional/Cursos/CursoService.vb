Imports InovarDal

' What the course-creation dialogs (JInsereCursoProfissional, JEditarPortariaCursoProfissional) call of the
' professional layer beyond the course matrix's own services (Profissional/Matriz): the courses to open an offer of,
' an offer opened with the structure of the latest one, a Dec.-Lei 91/2013 course's school version, and the ordinance
' of an offer's class. A course's kind, duration and referential are its ProfCurso row.

Namespace InovarProfissionalDAL.DAL

    Partial Public Class CursoService

        Public Function GetNomeCurso(idCurso As Integer) As String
            Return Texto(BaseDados.Escalar("SELECT Nome FROM Curso WHERE PK_Curso = @p0", idCurso))
        End Function

        ''' <summary>The ordinance ("ao abrigo do(a)") of the course's class.</summary>
        Public Function DaPortariaCursoPelaTurma(idTurma As Integer, idCurso As Integer) As String
            Return Texto(BaseDados.Escalar("SELECT p.Portaria FROM PortariaTurmaProfissional p JOIN Turma t ON t.PK_Turma = p.FK_Turma WHERE p.FK_Turma = @p0 AND t.FK_Curso = @p1", idTurma, idCurso))
        End Function

        Public Sub UpdatePortariaCurso(idCurso As Integer, idTurma As Integer, portaria As String, ip As String, utilizador As String)
            Dim anterior = DaPortariaCursoPelaTurma(idTurma, idCurso)
            BaseDados.Executa("INSERT OR REPLACE INTO PortariaTurmaProfissional (FK_Turma, Portaria) SELECT PK_Turma, @p2 FROM Turma WHERE PK_Turma = @p0 AND FK_Curso = @p1", idTurma, idCurso, If(portaria, ""))
            Call New LogService().SaveLog("ALTEROU PORTARIA TURMA", ip, If(portaria, ""), anterior, Nothing, utilizador, idTurma)
        End Sub

        ''' <summary>Whether the school has an offer of the course starting in that school year.</summary>
        Public Function VerificaNovoCursoDisponivelJaExiste(idCurso As Integer, anoLetivo As Integer, idEscola As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM OfertaCurso o JOIN Curso c ON c.PK_Curso = o.FK_Curso WHERE o.FK_Curso = @p0 AND c.FK_Escola = @p2 " &
                                             "AND (SELECT MIN(AnoLectivo) FROM Turma WHERE FK_OfertaCurso = o.PK_OfertaCurso) = @p1", idCurso, anoLetivo, idEscola)) > 0
        End Function

        ''' <summary>The classes, by year, of the course's latest offer at the school (none when it has none).</summary>
        Public Function VerificaNovoCursoDisponivelJaExisteCopiarEstrutura(idCurso As Integer, idEscola As Integer) As List(Of Integer)
            Return BaseDados.Consulta("SELECT t.PK_Turma FROM Turma t WHERE t.FK_Escola = @p1 AND t.FK_OfertaCurso = (SELECT MAX(PK_OfertaCurso) FROM OfertaCurso WHERE FK_Curso = @p0) ORDER BY t.AnoLectivo",
                                      idCurso, idEscola).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>
        ''' Opens a new offer of the classes' course, year by year with the subjects and modules each of those classes
        ''' has, in their order and with their hours, lesson periods, precedence and use in the subject's average.
        ''' </summary>
        Public Sub GravaNovoCursoDisponivelCopiaEstrutura(idEscola As Integer, turmasOrigem As List(Of Integer), anoLetivo As Integer, utilizador As String)
            Dim novas = GravaNovoCursoDisponivel(idEscola, turmasOrigem.Count, CursoDaTurma(turmasOrigem(0)), anoLetivo, utilizador)
            For i = 0 To novas.Count - 1
                For Each o As DataRow In BaseDados.Consulta("SELECT PK_OfertaCurricular, FK_MatrizCurricular FROM ProfOfertaCurricular WHERE FK_Turma = @p0", turmasOrigem(i)).Rows
                    Dim oferta = OfertaCurricular(novas(i), CInt(o(1)))
                    For Each d As DataRow In BaseDados.Consulta("SELECT FK_Modulo, Ordem, Horas, Tempos, Precedencia, UsarParaMedia FROM ProfDistribuicaoModulo WHERE FK_OfertaCurricular = @p0", o(0)).Rows
                        BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET Ordem = @p1, Horas = @p2, Tempos = @p3, Precedencia = @p4, UsarParaMedia = @p5 WHERE PK_DistribuicaoModulo = @p0",
                                          Distribuicao(oferta, CInt(d(0))), d(1), d(2), d(3), d(4), d(5))
                    Next
                Next
            Next
        End Sub
    End Class

    Partial Public Class CursoUFCDService
        ''' <summary>Whether the course is an official Dec.-Lei 91/2013 course (the one a school makes its own version of).</summary>
        Public Function CheckCursoDecLei91_2013_Oficial(idCurso As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM Curso WHERE PK_Curso = @p0 AND DecretoLei LIKE '%91/2013%' AND CursoOficial = 1", idCurso)) > 0
        End Function

        ''' <summary>The school's own version of the official Dec.-Lei 91/2013 course (only an active one with apenasActivos), 0 for none.</summary>
        Public Function GetIDCursoNaoOficial(idCurso As Integer, apenasActivos As Boolean) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT MAX(c.PK_Curso) FROM ProfCurso p JOIN Curso c ON c.PK_Curso = p.FK_Curso WHERE p.FK_CursoOficial = @p0 AND (@p1 = 0 OR c.Activo = 1)",
                                             idCurso, apenasActivos))
        End Function

        ''' <summary>Whether the course's UFCD were made (offered to its technological subjects).</summary>
        Public Function CheckUFCDsExistem(idCurso As Integer) As Boolean
            Return CheckUFCDsExistem_V2(idCurso)
        End Function
    End Class

End Namespace

Namespace InovarServices.Profissional

    Public Class CurriculoService
        ''' <summary>Whether the school has a newer course of the same name (a later structure of it), with that one's name.</summary>
        Public Function CheckExisteCursoMaisRecente(idCurso As Integer) As Tuple(Of Boolean, String)
            Dim dt = BaseDados.Consulta("SELECT n.Nome, n.DecretoLei FROM Curso c JOIN Curso n ON n.FK_Escola = c.FK_Escola AND n.FK_NivelEnsino = c.FK_NivelEnsino AND LOWER(n.Nome) = LOWER(c.Nome) " &
                                        "AND n.PK_Curso <> c.PK_Curso AND n.AnoLectivoInicio > c.AnoLectivoInicio WHERE c.PK_Curso = @p0 ORDER BY n.AnoLectivoInicio DESC LIMIT 1", idCurso)
            If dt.Rows.Count = 0 Then Return Tuple.Create(False, "")
            Return Tuple.Create(True, Trim(CStr(dt.Rows(0)(0)) & " " & CStr(dt.Rows(0)(1))))
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    Partial Public Class ProfissionalCursoService
        ''' <summary>
        ''' The school's active professional courses (level 46) to open an offer of, by name: those under the Circular
        ''' n.º 1/ANQEP/2016 or the others, organised by units of competence or not, with the text searched in their name.
        ''' </summary>
        Public Function GetCursosProfissionaisParaSelecao(portaria74 As Boolean, ofertaUC As Boolean, pesquisa As String) As List(Of InovarProfissionalDAL.DAL.Curso)
            Return BaseDados.Consulta(
                "SELECT c.PK_Curso, c.Nome, IFNULL(p.Duracao, 3) FROM Curso c LEFT JOIN ProfCurso p ON p.FK_Curso = c.PK_Curso " &
                "WHERE c.FK_Escola = @p0 AND c.FK_NivelEnsino = 46 AND c.Activo = 1 AND IFNULL(p.Portaria74, 0) = @p1 AND IFNULL(p.OfertaUC, 0) = @p2 " &
                "AND LOWER(c.Nome) LIKE '%' || LOWER(@p3) || '%' ORDER BY c.Nome", InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID, portaria74, ofertaUC, If(pesquisa, "").Trim()).
                Rows.Cast(Of DataRow).Select(Function(r) New InovarProfissionalDAL.DAL.Curso(CInt(r(0)), CStr(r(1)), CInt(r(2)))).ToList()
        End Function
    End Class

End Namespace
