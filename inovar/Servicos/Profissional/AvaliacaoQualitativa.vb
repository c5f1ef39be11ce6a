Imports InovarDal

Namespace InovarServices.DALDTOs

    ''' <summary>A qualitative grade: abbreviation (Valor), description, whether positive, order, active.</summary>
    Public Class DTOTipoAvaliacao
        Public Property PK_TipoAvaliacao As Integer
        Public Property Valor As String
        Public Property Descricao As String
        Public Property NotaPositiva As Boolean
        Public Property Ordem As Integer
        Public Property Activo As Boolean

        Public Sub New(pkTipoAvaliacao As Integer, valor As String, descricao As String, notaPositiva As Boolean, ordem As Integer, activo As Boolean)
            PK_TipoAvaliacao = pkTipoAvaliacao : Me.Valor = valor : Me.Descricao = descricao : Me.NotaPositiva = notaPositiva : Me.Ordem = ordem : Me.Activo = activo
        End Sub
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Partial Public Class CurriculosService
        ''' <summary>The level's qualitative grades in the school, by order (apenasActivas: only the active ones).</summary>
        Public Function DaListaNotasAvaliacaoQualitativa(idEscola As Integer, idNivelEnsino As Integer, ordenaPorOrdem As Boolean, apenasActivas As Boolean) As List(Of DALDTOs.DTOTipoAvaliacao)
            Return BaseDados.Consulta("SELECT PK_TipoAvaliacao, Valor, Descricao, NotaPositiva, Ordem, Activo FROM NotaQualitativa WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 AND (@p2 = 0 OR Activo = 1) ORDER BY " &
                                      If(ordenaPorOrdem, "Ordem, PK_TipoAvaliacao", "Valor"), idEscola, idNivelEnsino, apenasActivas).Rows.Cast(Of DataRow).
                Select(Function(r) New DALDTOs.DTOTipoAvaliacao(CInt(r(0)), CStr(r(1)), CStr(r(2)), CBool(r(3)), CInt(r(4)), CBool(r(5)))).ToList()
        End Function

        Public Sub GravaEstadoDaNotaQualitativa(idTipoAvaliacao As Integer, activo As Boolean, utilizador As String, ip As String)
            BaseDados.Executa("UPDATE NotaQualitativa SET Activo = @p1 WHERE PK_TipoAvaliacao = @p0", idTipoAvaliacao, activo)
            Call New InovarProfissionalDAL.DAL.LogService().SaveLog(If(activo, "ATIVOU", "DESATIVOU") & " NOTA QUALITATIVA", ip, CStr(idTipoAvaliacao), "", Nothing, utilizador, idTipoAvaliacao)
        End Sub

        ''' <summary>Saves the level's grades (new ones, key 0, are added and get their key).</summary>
        Public Sub GravaNotasAvaliacaoQualitativa(notas As List(Of DALDTOs.DTOTipoAvaliacao), idEscola As Integer, idNivelEnsino As Integer, utilizador As String)
            For Each n In notas
                If n.PK_TipoAvaliacao = 0 Then
                    n.PK_TipoAvaliacao = BaseDados.Insere("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem, Activo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                                          idEscola, idNivelEnsino, n.Valor, n.Descricao, n.NotaPositiva, n.Ordem, n.Activo)
                Else
                    BaseDados.Executa("UPDATE NotaQualitativa SET Valor = @p1, Descricao = @p2, NotaPositiva = @p3, Ordem = @p4, Activo = @p5 WHERE PK_TipoAvaliacao = @p0",
                                      n.PK_TipoAvaliacao, n.Valor, n.Descricao, n.NotaPositiva, n.Ordem, n.Activo)
                End If
            Next
            Call New InovarProfissionalDAL.DAL.LogService().SaveLog("GRAVOU NOTAS QUALITATIVAS", "", String.Join(", ", notas.Select(Function(x) x.Valor)), "", Nothing, utilizador, idNivelEnsino)
        End Sub

        Public Sub ApagaNotaAvaliacaoQualitativa(idTipoAvaliacao As Integer, idNivelEnsino As Integer)
            BaseDados.Executa("DELETE FROM NotaQualitativa WHERE PK_TipoAvaliacao = @p0 AND FK_NivelEnsino = @p1", idTipoAvaliacao, idNivelEnsino)
        End Sub
    End Class

    ''' <summary>The grades each level of a teaching level may be written as.</summary>
    Public Class NotasFantasiaService
        Public Class Nota
            Public Property Id As Integer
            Public Property Nivel As String
            Public Property Fantasia As String
            Public Property lOpcoesFantatisa As New List(Of String)
        End Class

        Public Shared Function GetNotasFantasia(idNivelEnsino As Integer) As List(Of Nota)
            Return BaseDados.Consulta("SELECT PK_NotaFantasia, Nivel, Fantasia FROM NotaFantasiaNivel WHERE FK_NivelEnsino = @p0 ORDER BY PK_NotaFantasia", idNivelEnsino).Rows.Cast(Of DataRow).
                Select(Function(r) New Nota With {.Id = CInt(r(0)), .Nivel = CStr(r(1)), .Fantasia = CStr(r(2)),
                                                  .lOpcoesFantatisa = CStr(r(2)).Split({","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim()).ToList()}).ToList()
        End Function

        Public Shared Sub SaveNotasFantasia(notas As List(Of Nota))
            For Each n In notas
                BaseDados.Executa("UPDATE NotaFantasiaNivel SET Fantasia = @p1 WHERE PK_NotaFantasia = @p0", n.Id, String.Join(",", n.lOpcoesFantatisa))
            Next
        End Sub
    End Class

End Namespace

Namespace InovarServices.GLOBAL_

    Partial Public Class UtilService
        ''' <summary>A value as T, or the default when it is empty or doesn't convert.</summary>
        Public Function TryGetValue(Of T)(valor As Object, valorPorOmissao As T) As T
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return valorPorOmissao
            Try
                Return CType(Convert.ChangeType(valor, GetType(T)), T)
            Catch ex As Exception When TypeOf ex Is InvalidCastException OrElse TypeOf ex Is FormatException
                Return valorPorOmissao
            End Try
        End Function
    End Class

End Namespace

Namespace InovarMais.Core.Extensions

    Public Module Conversoes
        ''' <summary>A whole number; what is not one reads as 0.</summary>
        Public Function CInteger(valor As Object) As Integer
            Dim v As Integer
            Return If(Integer.TryParse(CString(valor).Trim(), v), v, 0)
        End Function

        ''' <summary>A text; nothing reads as "".</summary>
        Public Function CString(valor As Object) As String
            Return If(valor Is Nothing OrElse TypeOf valor Is DBNull, "", valor.ToString())
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.Data

    Public Module DataTableEstrutura
        ''' <summary>Gives an empty table the columns Key and Value of these types.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetStructure(Of TChave, TValor)(tabela As DataTable)
            tabela.Columns.Add("Key", GetType(TChave))
            tabela.Columns.Add("Value", GetType(TValor))
        End Sub
    End Module

End Namespace
