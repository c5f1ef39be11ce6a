Imports InovarDal

Namespace InovarServices.DALDTOs

    ''' <summary>A qualitative grade of a teaching level.</summary>
    Partial Public Class DTOTipoAvaliacao
        Public Property PK_TipoAvaliacao As Integer
        Public Property Valor As String
        Public Property Descricao As String
        Public Property NotaPositiva As Boolean
        Public Property Ordem As Integer
        Public Property Activo As Boolean

        Public Sub New(pk As Integer, valor As String, descricao As String, notaPositiva As Boolean, ordem As Integer, activo As Boolean)
            PK_TipoAvaliacao = pk : Me.Valor = valor : Me.Descricao = descricao : Me.NotaPositiva = notaPositiva : Me.Ordem = ordem : Me.Activo = activo
        End Sub
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Partial Public Class CurriculosService
        ''' <summary>The school's qualitative grades of the teaching levels given, active ones and/or inactive ones, by order.</summary>
        Public Function DaListaNotasAvaliacaoQualitativa(idEscola As Integer, niveisEnsino As IEnumerable(Of Integer), activas As Boolean, inactivas As Boolean) As List(Of DALDTOs.DTOTipoAvaliacao)
            Return BaseDados.Consulta("SELECT PK_TipoAvaliacao, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem, Activo FROM NotaAvaliacaoQualitativa WHERE FK_Escola = @p0 " &
                                      "AND ((Activo = 1 AND @p1 = 1) OR (Activo = 0 AND @p2 = 1)) ORDER BY Ordem, PK_TipoAvaliacao", idEscola, activas, inactivas).Rows.Cast(Of DataRow) _
                .Where(Function(r) niveisEnsino.Contains(CInt(r(1)))) _
                .Select(Function(r) New DALDTOs.DTOTipoAvaliacao(CInt(r(0)), CStr(r(2)), CStr(r(3)), CBool(r(4)), CInt(r(5)), CBool(r(6)))).ToList()
        End Function
    End Class

End Namespace
