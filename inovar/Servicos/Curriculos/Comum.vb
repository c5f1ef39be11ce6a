Imports System.ComponentModel
Imports InovarDal
Imports InovarMais.Core.Web

Namespace InovarServices

    ''' <summary>The country the program runs for (setting "Pais"; Portugal by default).</summary>
    Public Class Culture
        Public Enum Country
            Portugal = 0
            Angola = 1
            AO = 1
            Cabo_Verde = 2
            CV = 2
            PK = 3
        End Enum

        Public Shared Function GetCountry() As Country
            Dim pais = System.Configuration.ConfigurationManager.AppSettings("Pais")
            Dim c As Country
            If pais IsNot Nothing AndAlso [Enum].TryParse(pais, True, c) Then Return c
            Return Country.Portugal
        End Function
    End Class

    ''' <summary>The signed-in session's school and school year, for the services.</summary>
    Friend Module Contexto
        Public Function Escola() As Integer
            Return ApplicationHelper.GetFromApplication().Escola.ID
        End Function

        Public Function AnoLectivo() As Integer
            Return SessionHelper.GetFromSession().AnoLectivo.Inteiro
        End Function

        ''' <summary>The years of study of a teaching level, in order.</summary>
        Public Function AnosDoNivel(nivelEnsino As Integer) As List(Of DALDTOs.DTONomeAnoEscolar)
            Return BaseDados.Consulta("SELECT PK_NomeAnoEscolar, FK_NivelEnsino, Ano, Designacao, NomeAbreviadoParaTurma FROM NomeAnoEscolar WHERE FK_NivelEnsino = @p0 ORDER BY Ano, PK_NomeAnoEscolar", nivelEnsino).
                Rows.Cast(Of DataRow).Select(Function(r) New DALDTOs.DTONomeAnoEscolar With {.PK_NomeAnoEscolar = CInt(r(0)), .FK_NivelEnsino = CInt(r(1)), .Ano = CInt(r(2)),
                                                                                    .Designacao = CStr(r(3)), .NomeAbreviadoParaTurma = CStr(r(4))}).ToList()
        End Function

        Public Function NivelDoCurso(pkCurso As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT FK_NivelEnsino FROM Curso WHERE PK_Curso = @p0", pkCurso), 0))
        End Function
    End Module

End Namespace

Namespace InovarServices.EnsinoBasico

    ''' <summary>The components of a CEF course's subjects (the matrix's Categoria holds their description).</summary>
    Public Enum ComponenteCEF
        <Description("Sociocultural")> Sociocultural = 1
        <Description("Científica")> Cientifica = 2
        <Description("Científico-Tecnológica")> CientificoTecnologica = 3
        <Description("Tecnológica")> Tecnologica = 4
        <Description("Artística")> Artistica = 5
        <Description("Prática")> Pratica = 6
        <Description("Orientação e Tutoria")> COTR = 7
        <Description("Leituras Curtas")> LeiturasCurtas = 8
    End Enum

    ''' <summary>The training components of the Formação levels.</summary>
    Public Enum ComponentAngola
        <Description("Formação Geral")> FormacaoGeral = 1
        <Description("Formação Científica")> FormacaoCientifica = 2
        <Description("Formação Técnica, Tecnológica e Prática")> FormacaoTecnica = 3
    End Enum

    ''' <summary>The assessment types (TipoAvaliacao).</summary>
    Public Enum TipoAvaliacao
        Niveis = 1
        Quantitativa = 2
        Qualitativa = 3
        Alineas = 4
        AptoNaoApto = 5
        CabVerde = 6
    End Enum

    Public Class UtilService
        ''' <summary>Lesson periods in so many hours, periods of so many minutes (one decimal).</summary>
        Public Function CalculaTempo(horas As Double, minutosPorTempo As Integer) As Double
            If minutosPorTempo <= 0 Then Return 0
            Return Math.Round(horas * 60 / minutosPorTempo, 1, MidpointRounding.AwayFromZero)
        End Function

        ''' <summary>Lesson periods in so many hours of a course in a school year.</summary>
        Public Function CalculaTempoDoCurso(horas As Double, pkCurso As Integer, anoLectivo As Integer) As Double
            Return CalculaTempo(horas, (New GLOBAL_.EscolaService).DaMinutosCorrespondentesAUmTempoLectivoDoCurso(pkCurso, anoLectivo))
        End Function

        ''' <summary>Who wrote a record, as the records keep it: the user with his machine's address, cut to the field's length.</summary>
        Public Shared Function BuildBySubSonic(utilizador As String, ip As String, Optional tamanho As Integer = 50) As String
            Dim quem = If(String.IsNullOrEmpty(ip), If(utilizador, ""), If(utilizador, "") & " (" & ip & ")")
            Return If(quem.Length > tamanho, quem.Substring(0, tamanho), quem)
        End Function
    End Class

    ''' <summary>CEF courses whose subjects are split in UFCDs / modules.</summary>
    Public Class ServiceCEF
        Public Shared Function GetCursoUsaUFCDs(pkCurso As Integer) As Boolean
            Return CLng(If(BaseDados.Escalar("SELECT UsaUFCDs FROM CursoCurriculo WHERE FK_Curso = @p0", pkCurso), 0L)) <> 0
        End Function

        ''' <summary>Whether the matrix subject has modules (its hours are then theirs).</summary>
        Public Shared Function GetDisciplinaUsaUFCDs(pkMatrizCurricular As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM MatrizModuloVocacional WHERE FK_MatrizCurricular = @p0", pkMatrizCurricular)) > 0
        End Function
    End Class

    ''' <summary>The default modules of a CEF subject (ModuloCEFPorOmissao).</summary>
    Public Class CEFModulosDefaultHelper
        Public Class Modulo
            Public Property Codigo As String
            Public Property Nome As String
            Public Property Carga As Double
        End Class

        Public Function GetListaModulos(fkDisciplina As Integer, ordemNivel As Integer, contemHoras2Ano As Boolean) As List(Of Modulo)
            Return BaseDados.Consulta("SELECT Codigo, Nome, Carga FROM ModuloCEFPorOmissao WHERE FK_Disciplina = @p0 AND OrdemNivel = @p1 AND ContemHoras2Ano = @p2 ORDER BY Ordem, Codigo",
                                      fkDisciplina, ordemNivel, contemHoras2Ano).Rows.Cast(Of DataRow).
                Select(Function(r) New Modulo With {.Codigo = CStr(r(0)), .Nome = CStr(r(1)), .Carga = CDbl(r(2))}).ToList()
        End Function
    End Class

    ''' <summary>The level grades (1 to 5) of a teaching level with their alternative options (notas de fantasia).</summary>
    Public Class NotasFantasiaService
        Public Class Nota
            Public Property Id As Integer
            Public Property NivelEnsino As Integer
            Public Property Nivel As Integer
            Public Property Fantasia As String = ""
            Public Property lOpcoesFantatisa As New List(Of String)
        End Class

        ''' <summary>Levels 1 to 5, each with its stored options (none when it has no row yet: Id 0).</summary>
        Public Shared Function GetNotasFantasia(nivelEnsino As Integer) As List(Of Nota)
            Dim guardadas = BaseDados.Consulta("SELECT PK_NotaFantasia, Nivel, Fantasia FROM NotaFantasia WHERE FK_NivelEnsino = @p0", nivelEnsino).Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CInt(r(1)))
            Dim res As New List(Of Nota)
            For nivel = 1 To 5
                Dim n As New Nota With {.NivelEnsino = nivelEnsino, .Nivel = nivel}
                Dim r As DataRow = Nothing
                If guardadas.TryGetValue(nivel, r) Then
                    n.Id = CInt(r(0))
                    n.Fantasia = CStr(r(2))
                    n.lOpcoesFantatisa = n.Fantasia.Split(","c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").ToList()
                End If
                res.Add(n)
            Next
            Return res
        End Function

        Public Shared Sub SaveNotasFantasia(notas As IEnumerable(Of Nota))
            For Each n In notas
                BaseDados.Executa("INSERT INTO NotaFantasia (FK_NivelEnsino, Nivel, Fantasia) VALUES (@p0, @p1, @p2) " &
                                  "ON CONFLICT (FK_NivelEnsino, Nivel) DO UPDATE SET Fantasia = excluded.Fantasia", n.NivelEnsino, n.Nivel, If(n.Fantasia, ""))
            Next
        End Sub
    End Class

End Namespace

Namespace InovarServices.Acores.Profissionalizante
    Public Class Enums
        ''' <summary>The training components of the Azores' profissionalizante courses.</summary>
        Public Enum Componentes
            <Description("Formação para a Integração")> Integracao = 1
            <Description("Formação Base")> Base = 2
            <Description("Formação Tecnológica")> Tecnologica = 3
        End Enum
    End Class
End Namespace

Namespace InovarServices.GLOBAL_

    Public Class EscolaService
        ''' <summary>
        ''' Minutes of a lesson period of a course in a school year: the school's setting (TempoLectivo) for the
        ''' course's level and that year where there is one, else for any level or year.
        ''' </summary>
        Public Function DaMinutosCorrespondentesAUmTempoLectivoDoCurso(pkCurso As Integer, anoLectivo As Integer) As Integer
            Return CInt(If(BaseDados.Escalar(
                "SELECT t.Minutos FROM TempoLectivo t JOIN Curso c ON c.FK_Escola = t.FK_Escola AND (t.FK_NivelEnsino IS NULL OR t.FK_NivelEnsino = c.FK_NivelEnsino) " &
                "WHERE c.PK_Curso = @p0 AND (t.AnoLectivo IS NULL OR t.AnoLectivo = @p1) ORDER BY t.FK_NivelEnsino IS NULL, t.AnoLectivo IS NULL LIMIT 1", pkCurso, anoLectivo), 0))
        End Function
    End Class

    Public Class UtilService
        ''' <summary>The assessment types of the given ids.</summary>
        Public Function DaListaTipoAvaliacao(ids As IEnumerable(Of Integer)) As List(Of DALDTOs.DTOTipoAvaliacao)
            Return BaseDados.Consulta("SELECT PK_TipoAvaliacao, Valor FROM TipoAvaliacao ORDER BY PK_TipoAvaliacao").Rows.Cast(Of DataRow).
                Where(Function(r) ids.Contains(CInt(r(0)))).Select(Function(r) New DALDTOs.DTOTipoAvaliacao(CInt(r(0)), CStr(r(1)), CStr(r(1)), False, CInt(r(0)), True)).ToList()
        End Function

        ''' <summary>The value as a T, or the default when it is empty or not one.</summary>
        Public Function TryGetValue(Of T)(valor As Object, valorPorOmissao As T) As T
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return valorPorOmissao
            Try
                Return CType(Convert.ChangeType(valor, GetType(T)), T)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException
                Return valorPorOmissao
            End Try
        End Function

        ''' <summary>
        ''' The teaching levels (Azores' ones only for a school there), ordered by id. The level lists of Angola and
        ''' of the other countries are this same list.
        ''' </summary>
        Public Function DaListaNiveisEnsino(ordenado As Boolean, angola As Boolean, outroPais As Boolean) As List(Of DALDTOs.DTONiveisEnsino)
            Return BaseDados.Consulta("SELECT PK_NivelEnsino, Designacao FROM NivelEnsino WHERE Acores = 0 OR @p0 = 1 ORDER BY " & If(ordenado, "PK_NivelEnsino", "Designacao"),
                                      ApplicationHelper.GetFromApplication().Escola.Acores).Rows.Cast(Of DataRow).
                Select(Function(r) New DALDTOs.DTONiveisEnsino With {.PK_NivelEnsino = CInt(r(0)), .Designacao = CStr(r(1))}).ToList()
        End Function

        ''' <summary>The option groups, by id (0: none).</summary>
        Public Function Get_GrupoOpcaoDisciplinar() As Dictionary(Of Integer, String)
            Dim res As New Dictionary(Of Integer, String) From {{0, ""}}
            For Each r As DataRow In BaseDados.Consulta("SELECT PK_GrupoOpcaoDisciplinar, Designacao FROM GrupoOpcaoDisciplinar ORDER BY Designacao").Rows
                res(CInt(r(0))) = CStr(r(1))
            Next
            Return res
        End Function
    End Class

End Namespace

Namespace InovarServices.Formacoes

    Public Class SeriacaoService
        ''' <summary>The catalogue's UFCDs (or UCs) whose code starts with the one given (all of them for "").</summary>
        Public Function LoadCursosUFCD(codigo As String, uc As Boolean) As List(Of DALDTOs.DTOUFCD)
            Return BaseDados.Consulta("SELECT Codigo, Nome, CargaHoraria, PontosDeCredito, UC FROM CatalogoUFCD WHERE UC = @p0 AND Codigo LIKE @p1 || '%' ORDER BY Codigo, Nome",
                                      uc, If(codigo, "").Trim()).Rows.Cast(Of DataRow).
                Select(Function(r) New DALDTOs.DTOUFCD With {.Codigo = CStr(r(0)), .Nome = CStr(r(1)), .CargaHorariaUnidade = CDbl(r(2)), .PontosDeCredito = CDbl(r(3)), .Uc = CLng(r(4)) <> 0}).ToList()
        End Function
    End Class

End Namespace
