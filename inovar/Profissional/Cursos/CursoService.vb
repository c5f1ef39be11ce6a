Imports InovarDal

' What the course-creation dialogs (issue 3: JInsereCursoProfissional, JEditarPortariaCursoProfissional and the UFCD
' dialogs JInsereCursoProfissional opens) call of the professional layer, kept minimal: to be aligned with the
' professional courses' own model. A professional course is a Curso of level 46 (its creation settings in
' CursoProfissionalCriacao); a new offer of it has one class per year of its duration.

Namespace InovarProfissionalDAL.DAL

    ''' <summary>A professional course (a Curso of level 46) with its duration in years.</summary>
    Public Class Curso
        Public Class Columns
            Public Const Pk_Curso As String = "Pk_Curso"
            Public Const Nome As String = "Nome"
        End Class

        Public Property Pk_Curso As Integer
        Public Property Nome As String
        Public Property Duracao As Integer
    End Class

    Partial Public Class CursoService

        Public Function GetNomeCurso(pkCurso As Integer) As String
            Return CStr(If(BaseDados.Escalar("SELECT Nome FROM Curso WHERE PK_Curso = @p0", pkCurso), ""))
        End Function

        ''' <summary>The ordinance ("ao abrigo do(a)") of the course's class.</summary>
        Public Function DaPortariaCursoPelaTurma(pkTurma As Integer, pkCurso As Integer) As String
            Return CStr(If(BaseDados.Escalar("SELECT p.Portaria FROM PortariaTurmaProfissional p JOIN Turma t ON t.PK_Turma = p.FK_Turma WHERE p.FK_Turma = @p0 AND t.FK_Curso = @p1", pkTurma, pkCurso), ""))
        End Function

        Public Sub UpdatePortariaCurso(pkCurso As Integer, pkTurma As Integer, portaria As String, ip As String, utilizador As String)
            BaseDados.Executa("INSERT OR REPLACE INTO PortariaTurmaProfissional (FK_Turma, Portaria) SELECT PK_Turma, @p2 FROM Turma WHERE PK_Turma = @p0 AND FK_Curso = @p1", pkTurma, pkCurso, If(portaria, ""))
            LogCurriculos.Regista(utilizador, ip, "Portaria da turma {0} do curso {1}", pkTurma, pkCurso)
        End Sub

        ''' <summary>Whether the school has an offer of the course starting in that school year.</summary>
        Public Function VerificaNovoCursoDisponivelJaExiste(pkCurso As Integer, anoLectivo As Integer, pkEscola As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM OfertaCurso o JOIN Curso c ON c.PK_Curso = o.FK_Curso WHERE o.FK_Curso = @p0 AND c.FK_Escola = @p2 " &
                                          "AND (SELECT MIN(AnoLectivo) FROM Turma WHERE FK_OfertaCurso = o.PK_OfertaCurso) = @p1", pkCurso, anoLectivo, pkEscola)) > 0
        End Function

        ''' <summary>The classes, by year, of the course's latest offer at the school (none when it has none).</summary>
        Public Function VerificaNovoCursoDisponivelJaExisteCopiarEstrutura(pkCurso As Integer, pkEscola As Integer) As List(Of Integer)
            Return BaseDados.Consulta("SELECT t.PK_Turma FROM Turma t WHERE t.FK_Escola = @p1 AND t.FK_OfertaCurso = (SELECT MAX(PK_OfertaCurso) FROM OfertaCurso WHERE FK_Curso = @p0) ORDER BY t.AnoLectivo",
                                      pkCurso, pkEscola).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>
        ''' Opens a new offer of the course starting in the school year: one class a year for its duration (the
        ''' school years added when missing), named by the course's initials, its year and, from the second offer
        ''' of the year on, the offer's number. Returns the classes.
        ''' </summary>
        Public Function GravaNovoCursoDisponivel(pkEscola As Integer, duracao As Integer, pkCurso As Integer, anoLectivo As Integer, utilizador As String) As List(Of Integer)
            Dim numero = CInt(BaseDados.Escalar("SELECT COUNT(*) + 1 FROM OfertaCurso o WHERE o.FK_Curso = @p0 AND (SELECT MIN(AnoLectivo) FROM Turma WHERE FK_OfertaCurso = o.PK_OfertaCurso) = @p1",
                                                pkCurso, anoLectivo))
            Dim oferta = BaseDados.Insere("INSERT INTO OfertaCurso (FK_Curso, NumeroOfertaCurso) VALUES (@p0, @p1)", pkCurso, numero)
            Dim primeiro = Configuracao.PrimeiroAno((New Configuracao(Configuracao.Columns.Fk_Escola, pkEscola)).AnoCurricular123)
            Dim sigla = String.Concat(GetNomeCurso(pkCurso).Split(" "c).Where(Function(p) p.Length > 2).Select(Function(p) Char.ToUpper(p(0))))
            Dim turmas As New List(Of Integer)
            For i = 0 To Math.Max(duracao, 1) - 1
                Dim ano = anoLectivo + i
                BaseDados.Executa("INSERT OR IGNORE INTO AnoLectivo (PK_AnoLectivo, Texto, Inicio, Fim) VALUES (@p0, @p1, @p2, @p3)", ano, ano & "/" & (ano + 1), ano & "-09-01", (ano + 1) & "-08-31")
                turmas.Add(BaseDados.Insere("INSERT INTO Turma (FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                            pkEscola, pkCurso, oferta, ano, primeiro + i, sigla & (i + 1) & If(numero > 1, "-" & numero, "")))
            Next
            LogCurriculos.Regista(utilizador, "", "Abriu a oferta {0} do curso {1} em {2}", oferta, pkCurso, anoLectivo)
            Return turmas
        End Function

        ''' <summary>Opens a new offer of the classes' course with the subjects each of those classes had, year by year.</summary>
        Public Sub GravaNovoCursoDisponivelCopiaEstrutura(pkEscola As Integer, turmasOrigem As List(Of Integer), anoLectivo As Integer, utilizador As String)
            Dim curso = CInt(BaseDados.Escalar("SELECT FK_Curso FROM Turma WHERE PK_Turma = @p0", turmasOrigem(0)))
            Dim novas = GravaNovoCursoDisponivel(pkEscola, turmasOrigem.Count, curso, anoLectivo, utilizador)
            For i = 0 To novas.Count - 1
                BaseDados.Executa("INSERT INTO TurmaDisciplina (FK_Turma, FK_Disciplina, FK_GrupoOpcaoDisciplinar, CargaHoraria) SELECT @p1, FK_Disciplina, FK_GrupoOpcaoDisciplinar, CargaHoraria " &
                                  "FROM TurmaDisciplina WHERE FK_Turma = @p0", turmasOrigem(i), novas(i))
            Next
        End Sub
    End Class

    Partial Public Class TurmaWebService
        Public Function GetAnoLetivoTurma(pkTurma As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT AnoLectivo FROM Turma WHERE PK_Turma = @p0", pkTurma), 0))
        End Function
    End Class

    ''' <summary>The database's version.</summary>
    Public Class ActualizacaoService
        Public Function DaVersaoBaseDadosWebTexto(pkVersao As Integer) As String
            Return CStr(If(BaseDados.Escalar("SELECT Texto FROM VersaoBaseDados WHERE PK_VersaoBaseDados = @p0", pkVersao), ""))
        End Function
    End Class

End Namespace

Namespace InovarServices.Profissional

    Public Class CurriculoService
        ''' <summary>Whether the school has a newer course of the same name (a later structure of it), with that one's name.</summary>
        Public Function CheckExisteCursoMaisRecente(pkCurso As Integer) As Tuple(Of Boolean, String)
            Dim dt = BaseDados.Consulta("SELECT n.Nome, n.DecretoLei FROM Curso c JOIN Curso n ON n.FK_Escola = c.FK_Escola AND n.FK_NivelEnsino = c.FK_NivelEnsino AND LOWER(n.Nome) = LOWER(c.Nome) " &
                                        "AND n.PK_Curso <> c.PK_Curso AND n.AnoLectivoInicio > c.AnoLectivoInicio WHERE c.PK_Curso = @p0 ORDER BY n.AnoLectivoInicio DESC LIMIT 1", pkCurso)
            If dt.Rows.Count = 0 Then Return Tuple.Create(False, "")
            Return Tuple.Create(True, Trim(CStr(dt.Rows(0)(0)) & " " & CStr(dt.Rows(0)(1))))
        End Function
    End Class

    ''' <summary>The professional screens' combos.</summary>
    Public Class UtilsProfissional
        ''' <summary>The school years (by the year they start in), latest first; with vazio, a blank one first.</summary>
        Public Shared Sub PreencheComboAnoLectivo(combo As Gizmox.WebGUI.Forms.ComboBox, vazio As Boolean)
            Dim dt As New DataTable
            dt.Columns.Add("Key", GetType(Integer))
            dt.Columns.Add("Value", GetType(String))
            If vazio Then dt.Rows.Add(0, "")
            For Each r As DataRow In BaseDados.Consulta("SELECT PK_AnoLectivo, Texto FROM AnoLectivo ORDER BY PK_AnoLectivo DESC").Rows
                dt.Rows.Add(CInt(r(0)), CStr(r(1)))
            Next
            combo.DisplayMember = "Value"
            combo.ValueMember = "Key"
            combo.DataSource = dt
        End Sub
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    Public Class ProfissionalCursoService
        ''' <summary>
        ''' The school's professional courses (level 46) to open an offer of, by name: those under the Circular
        ''' n.º 1/ANQEP/2016 or the others, organised by units of competence or not, with the text searched in
        ''' their name.
        ''' </summary>
        Public Function GetCursosProfissionaisParaSelecao(portaria74 As Boolean, ofertaUC As Boolean, pesquisa As String) As List(Of InovarProfissionalDAL.DAL.Curso)
            Return BaseDados.Consulta(
                "SELECT c.PK_Curso, c.Nome, IFNULL(p.Duracao, 3) FROM Curso c LEFT JOIN CursoProfissionalCriacao p ON p.FK_Curso = c.PK_Curso " &
                "WHERE c.FK_Escola = @p0 AND c.FK_NivelEnsino = 46 AND c.Activo = 1 AND IFNULL(p.Portaria74, 0) = @p1 AND IFNULL(p.OfertaUC, 0) = @p2 " &
                "AND LOWER(c.Nome) LIKE '%' || LOWER(@p3) || '%' ORDER BY c.Nome", InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID, portaria74, ofertaUC, If(pesquisa, "").Trim()).
                Rows.Cast(Of DataRow).Select(Function(r) New InovarProfissionalDAL.DAL.Curso With {.Pk_Curso = CInt(r(0)), .Nome = CStr(r(1)), .Duracao = CInt(r(2))}).ToList()
        End Function

        ''' <summary>Whether the course is organised by units of competence (UC).</summary>
        Public Function CheckCursoDoTipoUC(pkCurso As Integer) As Boolean
            Return CLng(If(BaseDados.Escalar("SELECT OfertaUC FROM CursoProfissionalCriacao WHERE FK_Curso = @p0", pkCurso), 0L)) <> 0
        End Function

        ''' <summary>The units of the code (UFCD or UC).</summary>
        Public Function GetUFCDs(codigo As String, uc As Boolean) As List(Of InovarProfissionalDAL.DALDTOs.DTOLinhaUFCD)
            Return (New InovarProfissionalDAL.DAL.CursoUFCDService).GetUFCD(codigo, uc)
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Helpers.Sumarios.Utils
    Public Module ValidacaoSumarios
        ''' <summary>The messages (the keys) of the checks that failed.</summary>
        Public Function BadDataResult(verificacoes As Dictionary(Of String, Boolean)) As List(Of String)
            Return verificacoes.Where(Function(v) v.Value).Select(Function(v) v.Key).ToList()
        End Function
    End Module
End Namespace
