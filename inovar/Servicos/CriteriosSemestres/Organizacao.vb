Imports InovarDal

Namespace InovarDal.IdentOrmModel

    Partial Public Class Organizacao
        ''' <summary>The organisation's periods (set by the screens from OrganizacaoFactory).</summary>
        Public Property Periodos As New List(Of PeriodoOrganizacao)
    End Class

    ''' <summary>A period of an organisation of the school year: its dates, and whether it is an interim one.</summary>
    Public Class PeriodoOrganizacao
        ''' <summary>
        ''' The period's key; GetPeriodoById looks a period up by it.
        ''' </summary>
        Public Property Id As Integer
        Public Property IDOrganizacao As Integer
        Public Property Designacao As String = ""
        Public Property DesignacaoCurta As String = ""
        ''' <summary>
        ''' Parsed from the stored text with the invariant culture. Text that cannot be parsed makes
        ''' the whole read throw.
        ''' </summary>
        Public Property Inicio As Date
        Public Property Fim As Date
        ''' <summary>
        ''' GetPeriodos and GetPeriodosSemIntercalares use this flag to leave interim periods out.
        ''' </summary>
        Public Property Intercalar As Boolean
    End Class

End Namespace

Namespace InovarDal.DataAcessFactorys

    ''' <summary>The organisations of the school years in periods (Organizacao) and their periods (PeriodoOrganizacao).</summary>
    Public Class OrganizacaoFactory

        ''' <summary>
        ''' When no row matches, this returns a placeholder with the requested Id, an empty
        ''' Designacao and default Tipo and Disponivel, not Nothing. A null check therefore never
        ''' detects a missing organisation. Tipo is the stored integer cast to the enum.
        ''' </summary>
        Public Shared Function GetById(idOrganizacao As Integer) As IdentOrmModel.Organizacao
            Return BaseDados.Consulta("SELECT PK_Organizacao, Designacao, Tipo, Disponivel FROM Organizacao WHERE PK_Organizacao = @p0", idOrganizacao).Rows.Cast(Of DataRow).
                Select(Function(r) New IdentOrmModel.Organizacao With {.Id = CInt(r(0)), .Designacao = CStr(r(1)), .Tipo = CType(CInt(r(2)), IdentOrmModel.Organizacao.TipoOrganizacao), .Disponivel = CBool(r(3))}).
                DefaultIfEmpty(New IdentOrmModel.Organizacao With {.Id = idOrganizacao, .Designacao = ""}).First()
        End Function

        ''' <summary>
        ''' The trailing space lets Le append a WHERE clause. Its column order fixes the indexes Le
        ''' reads.
        ''' </summary>
        Private Const Colunas As String = "SELECT PK_Periodo, FK_Organizacao, Designacao, DesignacaoCurta, Inicio, Fim, Intercalar FROM PeriodoOrganizacao "

        ''' <summary>
        ''' Adds no ORDER BY of its own; callers put one in sql when order matters.
        ''' </summary>
        Private Shared Function Le(sql As String, ParamArray p As Object()) As List(Of IdentOrmModel.PeriodoOrganizacao)
            Return BaseDados.Consulta(Colunas & sql, p).Rows.Cast(Of DataRow).Select(Function(r) New IdentOrmModel.PeriodoOrganizacao With {
                .Id = CInt(r(0)), .IDOrganizacao = CInt(r(1)), .Designacao = CStr(r(2)), .DesignacaoCurta = CStr(r(3)),
                .Inicio = Date.Parse(CStr(r(4)), Globalization.CultureInfo.InvariantCulture), .Fim = Date.Parse(CStr(r(5)), Globalization.CultureInfo.InvariantCulture),
                .Intercalar = CBool(r(6))}).ToList()
        End Function

        ''' <summary>The periods of the organisations, by their start; with the interim ones or without them.</summary>
        Public Shared Function GetPeriodos(idsOrganizacao As List(Of Integer), comIntercalares As Boolean) As List(Of IdentOrmModel.PeriodoOrganizacao)
            ' Reads each organisation's periods with a separate query, then sorts them all by
            ' start. Periods of different organisations interleave, and an id listed twice yields
            ' its periods twice.
            Return idsOrganizacao.SelectMany(Function(id) GetPeriodoByIdOrganizacao(id)).Where(Function(x) comIntercalares OrElse Not x.Intercalar).OrderBy(Function(x) x.Inicio).ToList()
        End Function

        Public Shared Function GetPeriodoById(idPeriodo As Integer) As IdentOrmModel.PeriodoOrganizacao
            ' Returns Nothing when no period has that key.
            Return Le("WHERE PK_Periodo = @p0", idPeriodo).FirstOrDefault()
        End Function

        Public Shared Function GetPeriodoByIdOrganizacao(idOrganizacao As Integer) As List(Of IdentOrmModel.PeriodoOrganizacao)
            Return Le("WHERE FK_Organizacao = @p0 ORDER BY Inicio", idOrganizacao)
        End Function

        Public Shared Function GetPeriodosSemIntercalares(idOrganizacao As Integer) As List(Of IdentOrmModel.PeriodoOrganizacao)
            ' Filters out the interim periods in memory, after the ordered read.
            Return GetPeriodoByIdOrganizacao(idOrganizacao).Where(Function(x) Not x.Intercalar).ToList()
        End Function

        ''' <summary>The organisation of the same kind in another school year (0 when it has none).</summary>
        Public Shared Function GetIdDoMesmoTipoDeOutroAno(idOrganizacao As Integer, anoLetivo As Integer) As Integer
            ' Finds an organisation of the same Tipo as idOrganizacao in the given year,
            ' preferring available ones (Disponivel descending) and then the lowest key. Escalar's
            ' value is used, and Nothing becomes 0. Given the organisation's own year, the result
            ' can be the organisation itself.
            Return CInt(If(BaseDados.Escalar("SELECT o.PK_Organizacao FROM Organizacao o JOIN Organizacao a ON a.Tipo = o.Tipo WHERE a.PK_Organizacao = @p0 AND o.AnoLectivo = @p1 " &
                                             "ORDER BY o.Disponivel DESC, o.PK_Organizacao", idOrganizacao, anoLetivo), 0))
        End Function
    End Class

End Namespace
