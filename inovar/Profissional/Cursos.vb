Imports InovarDal

Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>A professional course offer with its three classes (0 and "" where a year has no class yet).</summary>
    Public Class DTOCursosOferecidos
        Public Property PK_OfertaCurso As Integer
        Public Property FK_Curso As Integer
        Public Property Nome As String
        Public Property NumeroOfertaCurso As Integer
        Public Property PK_Turma1 As Integer
        Public Property PK_Turma2 As Integer
        Public Property PK_Turma3 As Integer
        Public Property Nome_Turma1 As String = ""
        Public Property Nome_Turma2 As String = ""
        Public Property Nome_Turma3 As String = ""
        Public Property Ano1Texto As String = ""
        Public Property Ano2Texto As String = ""
        Public Property Ano3Texto As String = ""
    End Class

End Namespace

Namespace InovarProfissionalDAL.DAL

    ''' <summary>The school's professional configuration (one row per school), read by a column's value.</summary>
    Public Class Configuracao
        Public Class Columns
            Public Const Fk_Escola As String = "Fk_Escola"
        End Class

        Public Property Fk_Escola As Integer
        ''' <summary>Classes' curricular years are numbered 1 to 3 (else 10 to 12).</summary>
        Public Property AnoCurricular123 As Boolean
        Public Property DCPodeMexerAreaAdministrativa As Boolean
        Public Property LogUtilizadorIP As Boolean
        ''' <summary>A subject's modules are listed by their number (else by their code).</summary>
        Public Property OrdemNaturalModulos As Boolean = True
        Public Property CodigoMISI As String = ""

        Public Sub New(coluna As String, valor As Object)
            Dim dt = BaseDados.Consulta("SELECT Fk_Escola, AnoCurricular123, DCPodeMexerAreaAdministrativa, LogUtilizadorIP, OrdemNaturalModulos, CodigoMISI FROM ConfiguracaoProfissional WHERE " & coluna & " = @p0", valor)
            If dt.Rows.Count = 0 Then Return
            Dim r = dt.Rows(0)
            Fk_Escola = CInt(r(0)) : AnoCurricular123 = CBool(r(1)) : DCPodeMexerAreaAdministrativa = CBool(r(2)) : LogUtilizadorIP = CBool(r(3))
            OrdemNaturalModulos = CBool(r(4)) : CodigoMISI = CStr(r(5))
        End Sub

        ''' <summary>The first curricular year's number: 1, or 10.</summary>
        Friend Shared Function PrimeiroAno(anoCurricular123 As Boolean) As Integer
            Return If(anoCurricular123, 1, 10)
        End Function
    End Class

    Public Class CursoService
        ''' <summary>
        ''' The school's professional course offers that run in the school year: those whose first class started
        ''' in that year or in the anosAnteriores years before it.
        ''' </summary>
        Public Function PreencheCursosDisponiveis(anoLetivo As Integer, idEscola As Integer, anosAnteriores As Integer, anoCurricular123 As Boolean) As List(Of DALDTOs.DTOCursosOferecidos)
            Dim primeiro = Configuracao.PrimeiroAno(anoCurricular123)
            Dim dt = BaseDados.Consulta(
                "SELECT o.PK_OfertaCurso, o.FK_Curso, c.Nome, o.NumeroOfertaCurso, t.Ano - @p1, t.PK_Turma, t.Nome, a.Texto, t.AnoLectivo " &
                "FROM OfertaCurso o JOIN Curso c ON c.PK_Curso = o.FK_Curso JOIN Turma t ON t.FK_OfertaCurso = o.PK_OfertaCurso JOIN AnoLectivo a ON a.PK_AnoLectivo = t.AnoLectivo " &
                "WHERE c.FK_Escola = @p0 ORDER BY c.Nome, o.NumeroOfertaCurso", idEscola, primeiro)
            Dim res As New List(Of DALDTOs.DTOCursosOferecidos)
            For Each grupo In dt.Rows.Cast(Of DataRow).GroupBy(Function(r) CInt(r(0)))
                Dim r0 = grupo.First()
                Dim oferta As New DALDTOs.DTOCursosOferecidos With {.PK_OfertaCurso = grupo.Key, .FK_Curso = CInt(r0(1)), .Nome = CStr(r0(2)), .NumeroOfertaCurso = CInt(r0(3))}
                Dim inicio = Integer.MaxValue
                For Each r In grupo
                    Dim ano = CInt(r(4))
                    inicio = Math.Min(inicio, CInt(r(8)) - ano)
                    Select Case ano
                        Case 0 : oferta.PK_Turma1 = CInt(r(5)) : oferta.Nome_Turma1 = CStr(r(6)) : oferta.Ano1Texto = CStr(r(7))
                        Case 1 : oferta.PK_Turma2 = CInt(r(5)) : oferta.Nome_Turma2 = CStr(r(6)) : oferta.Ano2Texto = CStr(r(7))
                        Case 2 : oferta.PK_Turma3 = CInt(r(5)) : oferta.Nome_Turma3 = CStr(r(6)) : oferta.Ano3Texto = CStr(r(7))
                    End Select
                Next
                If inicio <= anoLetivo AndAlso inicio >= anoLetivo - anosAnteriores Then res.Add(oferta)
            Next
            Return res
        End Function
    End Class

    Public Class ProfessorService
        ''' <summary>
        ''' The classes (IDTurma, with their curricular year as 1 to 3 in AnoCurricular) of the offers running in the
        ''' school year whose course the teacher directs that year; apenasAnoLetivo keeps only that year's classes.
        ''' </summary>
        Public Function DaListaTurmasDirectorCurso(idProfessor As Integer, anoLetivo As Integer, apenasAnoLetivo As Boolean, anoCurricular123 As Boolean) As DataSet
            Dim ds As New DataSet
            ds.Tables.Add(BaseDados.Consulta(
                "SELECT t.PK_Turma AS IDTurma, t.Ano - @p3 + 1 AS AnoCurricular FROM Turma t JOIN DiretorCurso d ON d.FK_Curso = t.FK_Curso AND d.AnoLectivo = @p1 " &
                "WHERE d.FK_Professor = @p0 AND t.FK_OfertaCurso IN (SELECT FK_OfertaCurso FROM Turma WHERE AnoLectivo = @p1) AND (@p2 = 0 OR t.AnoLectivo = @p1)",
                idProfessor, anoLetivo, apenasAnoLetivo, Configuracao.PrimeiroAno(anoCurricular123)))
            Return ds
        End Function

        ''' <summary>The professional classes (IDTurma, AnoCurricular 1 to 3) of the school year that the teacher is class director of.</summary>
        Public Function DaListaTurmasDirectorTurmaDT(idProfessor As Integer, anoLetivo As Integer, anoCurricular123 As Boolean) As DataTable
            Return BaseDados.Consulta(
                "SELECT t.PK_Turma AS IDTurma, t.Ano - @p2 + 1 AS AnoCurricular FROM Turma t JOIN DirectorTurma d ON d.FK_Turma = t.PK_Turma " &
                "WHERE d.FK_Professor = @p0 AND t.AnoLectivo = @p1 AND t.FK_OfertaCurso IS NOT NULL",
                idProfessor, anoLetivo, Configuracao.PrimeiroAno(anoCurricular123))
        End Function

        ''' <summary>The professional classes (IDTurma) of the school year in which the teacher is given a module.</summary>
        Public Function DaListaTurmasProfessor(idProfessor As Integer, anoLetivo As Integer) As DataTable
            Return BaseDados.Consulta(
                "SELECT DISTINCT o.FK_Turma AS IDTurma FROM ProfProfessorModulo p JOIN ProfDistribuicaoModulo d ON d.PK_DistribuicaoModulo = p.FK_DistribuicaoModulo " &
                "JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular JOIN Turma t ON t.PK_Turma = o.FK_Turma WHERE p.FK_Professor = @p0 AND t.AnoLectivo = @p1",
                idProfessor, anoLetivo)
        End Function
    End Class

    Public Class TurmaWebService
        Public Function GetTotalAlunosTurma(idTurma As Integer) As Integer
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM Matricula WHERE FK_Turma = @p0", idTurma))
        End Function
    End Class

End Namespace
