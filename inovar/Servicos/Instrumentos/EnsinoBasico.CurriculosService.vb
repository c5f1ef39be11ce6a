Imports InovarDal

Namespace InovarServices.EnsinoBasico

    Partial Public Class CurriculosService
        ''' <summary>The school's qualitative grades of the teaching levels given, active ones and/or inactive ones, by order.</summary>
        Public Function DaListaNotasAvaliacaoQualitativa(idEscola As Integer, niveisEnsino As IEnumerable(Of Integer), activas As Boolean, inactivas As Boolean) As List(Of DALDTOs.DTOTipoAvaliacao)
            ' The active/inactive choice is made in SQL: both flags False yield no rows, both True
            ' yield every grade of the school. The level filter runs in memory on the returned
            ' rows, so the SQL order (Ordem, then key as tiebreak) is kept; FK_NivelEnsino is read
            ' only for that filter.
            Return BaseDados.Consulta("SELECT PK_TipoAvaliacao, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem, Activo FROM NotaQualitativa WHERE FK_Escola = @p0 " &
                                      "AND ((Activo = 1 AND @p1 = 1) OR (Activo = 0 AND @p2 = 1)) ORDER BY Ordem, PK_TipoAvaliacao", idEscola, activas, inactivas).Rows.Cast(Of DataRow) _
                .Where(Function(r) niveisEnsino.Contains(CInt(r(1)))) _
                .Select(Function(r) New DALDTOs.DTOTipoAvaliacao(CInt(r(0)), CStr(r(2)), CStr(r(3)), CBool(r(4)), CInt(r(5)), CBool(r(6)))).ToList()
        End Function
    End Class

End Namespace
