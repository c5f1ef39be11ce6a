Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

Namespace InovarProfissionalDAL.DAL

    Partial Public Class CursoService

        ''' <summary>
        ''' The active subjects of the classes' course, by component and order, with their hours in each year's class.
        ''' </summary>
        Public Function PreencheDisciplinasCursoDisponivel(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer) As List(Of DTODisciplinasCurso)
            Dim curso = CursoDaTurma({idTurma1, idTurma2, idTurma3}.FirstOrDefault(Function(t) t <> 0))
            Const horas As String = "(SELECT COALESCE(SUM(d.Horas), 0) FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular " &
                                    "WHERE o.FK_MatrizCurricular = m.PK_MatrizCurricular AND o.FK_Turma = {0})"
            Dim dt = BaseDados.Consulta(
                "SELECT m.PK_MatrizCurricular, m.FK_Disciplina, d.Nome, d.CodigoInterno, m.HorasFixas, " &
                String.Format(horas, "@p1") & ", " & String.Format(horas, "@p2") & ", " & String.Format(horas, "@p3") & " " &
                "FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.FK_Curso = @p0 AND m.Activo = 1 " &
                "ORDER BY m.FK_ComponenteFormacao, m.Ordem, d.Nome", curso, idTurma1, idTurma2, idTurma3)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) New DTODisciplinasCurso With {
                .IDMatrizCurricular = CInt(r(0)), .Fk_Disciplina = CInt(r(1)), .NomeExtenso = CStr(r(2)), ._CodigoInternoDisciplina = CStr(r(3)),
                .HorasFixas = Real(r(4)), .Horas1Ano = Real(r(5)), .Horas2Ano = Real(r(6)), .Horas3Ano = Real(r(7)),
                .HorasTotal = Real(r(5)) + Real(r(6)) + Real(r(7))}).ToList()
        End Function

        ''' <summary>The official subject with this internal code (0: none).</summary>
        Public Function GetPKDisciplinaPeloCodigoInterno(codigoInterno As String) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT MIN(PK_Disciplina) FROM ProfDisciplina WHERE CodigoInterno = @p0", codigoInterno))
        End Function

        ''' <summary>The class's row of the subject (its curricular offer), created when missing.</summary>
        Public Function DaIDOfertaCurricularPelaMatrizCurricular(idMatriz As Integer, idTurma As Integer) As Integer
            Return OfertaCurricular(idTurma, idMatriz)
        End Function

        Public Function DaIDComponenteFormacaoPelaMatrizCurricular(idMatriz As Integer) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT FK_ComponenteFormacao FROM ProfMatrizCurricular WHERE PK_MatrizCurricular = @p0", idMatriz))
        End Function

        Public Function GetInfoDisciplina(idDisciplina As Integer) As DTODisciplina
            Dim dt = BaseDados.Consulta("SELECT PK_Disciplina, Nome, Sigla FROM ProfDisciplina WHERE PK_Disciplina = @p0", idDisciplina)
            If dt.Rows.Count = 0 Then Return Nothing
            Return New DTODisciplina With {._PKDisciplina = CInt(dt.Rows(0)(0)), ._NomeDisciplina = CStr(dt.Rows(0)(1)), ._SiglaDisciplina = CStr(dt.Rows(0)(2))}
        End Function

        ''' <summary>Another subject that has this abbreviation (Nothing when none).</summary>
        Public Function CheckDisciplinaComMesmaSigla(idDisciplina As Integer, sigla As String) As DTODisciplina
            Dim id = Inteiro(BaseDados.Escalar("SELECT MIN(PK_Disciplina) FROM ProfDisciplina WHERE PK_Disciplina <> @p0 AND UPPER(TRIM(Sigla)) = UPPER(TRIM(@p1))", idDisciplina, sigla))
            Return If(id = 0, Nothing, GetInfoDisciplina(id))
        End Function

        Public Sub UpdateSiglaDisciplina(disciplina As DTODisciplina, ip As String, utilizador As String)
            Dim anterior = BaseDados.Escalar("SELECT Sigla FROM ProfDisciplina WHERE PK_Disciplina = @p0", disciplina._PKDisciplina)
            BaseDados.Executa("UPDATE ProfDisciplina SET Sigla = @p1 WHERE PK_Disciplina = @p0", disciplina._PKDisciplina, disciplina._SiglaDisciplina)
            Call New LogService().SaveLog("ALTEROU ABREVIATURA DISCIPLINA", ip, disciplina._SiglaDisciplina, Texto(anterior), Nothing, utilizador, disciplina._PKDisciplina)
        End Sub

        ''' <summary>Sets a course subject's reference hours.</summary>
        Public Sub UpdateCargaHorariaMatrizCurricular(idMatriz As Integer, horas As Double, utilizador As String)
            Dim anterior = BaseDados.Escalar("SELECT HorasFixas FROM ProfMatrizCurricular WHERE PK_MatrizCurricular = @p0", idMatriz)
            BaseDados.Executa("UPDATE ProfMatrizCurricular SET HorasFixas = @p1 WHERE PK_MatrizCurricular = @p0", idMatriz, horas)
            Call New LogService().SaveLog("ALTEROU CARGA HORARIA DISCIPLINA", "", CStr(horas), CStr(Real(anterior)), Nothing, utilizador, idMatriz)
        End Sub

        ''' <summary>
        ''' Opens a new offer of the course in the school: one class a year for duracao years from anoLetivoInicio, each
        ''' with the course's subjects and modules (the school years added when missing). Returns the classes, by year.
        ''' </summary>
        Public Function GravaNovoCursoDisponivel(idEscola As Integer, duracao As Integer, idCurso As Integer, anoLetivoInicio As Integer, utilizador As String) As List(Of Integer)
            Dim nome = CStr(BaseDados.Escalar("SELECT Nome FROM Curso WHERE PK_Curso = @p0", idCurso))
            Dim numero = Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM OfertaCurso WHERE FK_Curso = @p0", idCurso)) + 1
            Dim oferta = BaseDados.Insere("INSERT INTO OfertaCurso (FK_Curso, NumeroOfertaCurso) VALUES (@p0, @p1)", idCurso, numero)
            Dim primeiro = Configuracao.PrimeiroAno(New Configuracao(Configuracao.Columns.Fk_Escola, idEscola).AnoCurricular123)
            ' A class is named by the course's initials, the offer's number and its year: TI1, TI2, ... (TI2.1 for a second offer).
            Dim sigla = String.Concat(nome.Split(" "c).Where(Function(p) p.Length > 2).Select(Function(p) Char.ToUpper(p(0))))
            Dim turmas As New List(Of Integer)
            For i = 0 To duracao - 1
                Dim ano = anoLetivoInicio + i
                BaseDados.Executa("INSERT OR IGNORE INTO AnoLectivo (PK_AnoLectivo, Texto, Inicio, Fim) VALUES (@p0, @p1, @p2, @p3)", ano, ano & "/" & (ano + 1), ano & "-09-01", (ano + 1) & "-08-31")
                Dim turma = BaseDados.Insere("INSERT INTO Turma (FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                             idEscola, idCurso, oferta, anoLetivoInicio + i, primeiro + i, sigla & (i + 1) & If(numero > 1, "." & numero, ""))
                CompletaOfertaTurma(turma, anoLetivoInicio + i)
                turmas.Add(turma)
            Next
            Call New LogService().SaveLog("NOVO CURSO DISPONIVEL", "", nome & " " & anoLetivoInicio, "", Nothing, utilizador, oferta)
            Return turmas
        End Function
    End Class

    Public Class CursoServiceNew
        ''' <summary>
        ''' Whether the class follows every active subject of its course with every module (idModulo, or any for 0), but
        ''' the subject idDisciplinaExcluida, whose modules are created apart. A class of 0 (none yet) lacks nothing.
        ''' </summary>
        Public Function CheckTurmaExisteNaOfertaCurricular(idTurma As Integer, idDisciplinaExcluida As Integer, idModulo As Integer) As Boolean
            If idTurma = 0 Then Return True
            Return Inteiro(BaseDados.Escalar(
                "SELECT COUNT(*) FROM ProfMatrizCurricular m JOIN Turma t ON t.FK_Curso = m.FK_Curso LEFT JOIN ProfMatrizModulo mm ON mm.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                "LEFT JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo " &
                "WHERE t.PK_Turma = @p0 AND m.Activo = 1 AND m.FK_Disciplina <> @p1 AND (@p2 = 0 OR mm.FK_Modulo = @p2) AND (mo.PK_Modulo IS NULL OR mo.AnoLetivoFim = 0 OR mo.AnoLetivoFim >= t.AnoLectivo) AND NOT EXISTS " &
                "(SELECT 1 FROM ProfOfertaCurricular o LEFT JOIN ProfDistribuicaoModulo d ON d.FK_OfertaCurricular = o.PK_OfertaCurricular AND d.FK_Modulo = mm.FK_Modulo " &
                "WHERE o.FK_Turma = t.PK_Turma AND o.FK_MatrizCurricular = m.PK_MatrizCurricular AND (mm.FK_Modulo IS NULL OR d.PK_DistribuicaoModulo IS NOT NULL))",
                idTurma, idDisciplinaExcluida, idModulo)) = 0
        End Function
    End Class

    Public Class AuxiliosService
        ''' <summary>
        ''' Gives a class that lacks them its course's subjects and modules in force in its school year: the new class
        ''' (idTurmaNova, which follows idTurmaReferencia), or idTurmaReferencia itself when there is no new one.
        ''' </summary>
        Public Sub CreateTurmaNaoExisteNaOfertaCurso(idTurmaReferencia As Integer, anoLetivo As Integer, idTurmaNova As Integer)
            CompletaOfertaTurma(If(idTurmaNova <> 0, idTurmaNova, idTurmaReferencia), anoLetivo)
        End Sub

        ''' <summary>
        ''' Gives the Portuguese subject (578) of the class's course, in the offer's classes, the catalogue's Portuguese
        ''' modules: those of the 2016/2017 programme (programa2016) or the earlier ones; substituir removes the other
        ''' set where no class has records on it.
        ''' </summary>
        Public Sub AtualizaModulosPortuguesCursosApos2016(idTurma As Integer, ip As String, utilizador As String, substituir As Boolean, programa2016 As Boolean)
            Dim matriz = Inteiro(BaseDados.Escalar("SELECT PK_MatrizCurricular FROM ProfMatrizCurricular WHERE FK_Curso = @p0 AND FK_Disciplina = 578 AND Activo = 1", CursoDaTurma(idTurma)))
            If matriz = 0 Then Return
            Dim turmas = TurmasDaOferta(idTurma)
            For Each m In ModuloService.ModulosPortugues(programa2016)
                LigaModulo(matriz, m, UltimoNumero(matriz) + 1)
                For Each t In turmas
                    Distribuicao(OfertaCurricular(t, matriz), m)
                Next
            Next
            If substituir Then
                For Each m In ModuloService.ModulosPortugues(Not programa2016)
                    Dim pks = LinhasDoModulo(matriz, m).Select(Function(r) CInt(r(0))).ToList()
                    If pks.All(Function(pk) Registos(pk) = "") Then ApagaDistribuicoes(pks)
                Next
            End If
            Call New LogService().SaveLog("MODULOS PORTUGUES", ip, If(programa2016, "Programa 2016/2017", "Programa anterior a 2016/2017"), "", Nothing, utilizador, idTurma)
        End Sub
    End Class

    Partial Public Class TurmaService
        ''' <summary>Whether the teacher directs the class's course in its school year (and course directors may change it).</summary>
        Public Function VerificaDirectorCursoDaTurma(idTurma As Integer, idProfessor As Integer, dcPodeMexerAreaAdministrativa As Boolean) As Boolean
            Return dcPodeMexerAreaAdministrativa AndAlso Inteiro(BaseDados.Escalar(
                "SELECT COUNT(*) FROM Turma t JOIN DiretorCurso d ON d.FK_Curso = t.FK_Curso AND d.AnoLectivo = t.AnoLectivo WHERE t.PK_Turma = @p0 AND d.FK_Professor = @p1",
                idTurma, idProfessor)) > 0
        End Function

        Public Function VerificaTurmaJaComMatriculas(idTurma As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM Matricula WHERE FK_Turma = @p0", idTurma)) > 0
        End Function
    End Class

    Partial Public Class TurmaWebService
        ''' <summary>The class's school year (0: no such class).</summary>
        Public Function GetAnoLetivoTurma(idTurma As Integer) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT AnoLectivo FROM Turma WHERE PK_Turma = @p0", idTurma))
        End Function

        ''' <summary>The name of the director of the class's course in its school year ("" when none); abreviado: first and last names.</summary>
        Public Function DaNomeDirectorCursoTurma(idTurma As Integer, abreviado As Boolean) As String
            Dim nome = Texto(BaseDados.Escalar("SELECT p.Nome FROM Turma t JOIN DiretorCurso d ON d.FK_Curso = t.FK_Curso AND d.AnoLectivo = t.AnoLectivo " &
                                               "JOIN Professor p ON p.PK_Professor = d.FK_Professor WHERE t.PK_Turma = @p0", idTurma)).Trim()
            Dim nomes = nome.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            If abreviado AndAlso nomes.Length > 2 Then Return nomes.First() & " " & nomes.Last()
            Return nome
        End Function
    End Class

    ''' <summary>A class, with the director of its course in its school year (Fk_ProfessorDirectorCurso).</summary>
    Public Class Turma
        Public ReadOnly Property PK_Turma As Integer
        Public ReadOnly Property FK_Curso As Integer
        Public ReadOnly Property AnoLectivo As Integer
        Public ReadOnly Property Nome As String
        Public ReadOnly Property IsNew As Boolean = True
        Private _director As Integer

        Public Sub New(idTurma As Integer)
            Dim dt = BaseDados.Consulta("SELECT t.PK_Turma, t.FK_Curso, t.AnoLectivo, t.Nome, d.FK_Professor FROM Turma t LEFT JOIN DiretorCurso d ON d.FK_Curso = t.FK_Curso AND d.AnoLectivo = t.AnoLectivo WHERE t.PK_Turma = @p0", idTurma)
            If dt.Rows.Count = 0 Then Return
            Dim r = dt.Rows(0)
            PK_Turma = CInt(r(0)) : FK_Curso = CInt(r(1)) : AnoLectivo = CInt(r(2)) : Nome = CStr(r(3)) : IsNew = False
            _director = Inteiro(r(4))
            Fk_ProfessorDirectorCursoHasValue = _director <> 0
        End Sub

        Public Property Fk_ProfessorDirectorCurso As Integer
            Get
                Return _director
            End Get
            Set(value As Integer)
                _director = value
                Fk_ProfessorDirectorCursoHasValue = True
            End Set
        End Property

        Public Property Fk_ProfessorDirectorCursoHasValue As Boolean

        ''' <summary>Records (or, with no value or teacher 0, removes) the director of the class's course in its school year.</summary>
        Public Sub Save()
            If Fk_ProfessorDirectorCursoHasValue AndAlso _director <> 0 Then
                BaseDados.Executa("INSERT OR REPLACE INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (@p0, @p1, @p2)", FK_Curso, _director, AnoLectivo)
            Else
                BaseDados.Executa("DELETE FROM DiretorCurso WHERE FK_Curso = @p0 AND AnoLectivo = @p1", FK_Curso, AnoLectivo)
            End If
        End Sub
    End Class

    Partial Public Class UtilService
        ''' <summary>A lesson period's length in hours (45 minutes: 0.75) per school year, for the school.</summary>
        Public Function ConstroiValorFormulaParaMinutosTempoLectivo(idEscola As Integer, codigoMISI As String) As Dictionary(Of Integer, Double)
            Return BaseDados.Consulta("SELECT AnoLectivo, Minutos FROM ProfTempoLectivo WHERE FK_Escola = @p0 AND CodigoMISI = @p1", idEscola, If(codigoMISI, "")).
                Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(0)), Function(r) CInt(r(1)) / 60)
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    Partial Public Class ProfissionalCursoService
        ''' <summary>The catalogue's UFCD (or UC) with this code.</summary>
        Public Function GetUFCDs(codigo As String, doTipoUC As Boolean) As List(Of InovarProfissionalDAL.DALDTOs.DTOLinhaUFCD)
            Return New InovarProfissionalDAL.DAL.CursoUFCDService().GetUFCD(codigo, doTipoUC)
        End Function

        ''' <summary>Whether the course (or, for course 0, the class's course) is organised by units of competence.</summary>
        Public Function CheckCursoDoTipoUC(idCurso As Integer, Optional idTurma As Integer = 0) As Boolean
            If idCurso = 0 Then idCurso = InovarProfissionalDAL.DAL.ProfDados.CursoDaTurma(idTurma)
            Return InovarProfissionalDAL.DAL.ProfDados.Inteiro(InovarDal.BaseDados.Escalar("SELECT OfertaUC FROM ProfCurso WHERE FK_Curso = @p0", idCurso)) <> 0
        End Function
    End Class

End Namespace
