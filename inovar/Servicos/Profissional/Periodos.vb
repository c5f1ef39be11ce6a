Imports InovarDal

Namespace InovarDal.IdentOrmModel

    ''' <summary>A way the school year is organised in periods, and whether the school uses it that year.</summary>
    Public Class Organizacao
        ''' <summary>
        ''' The kind of organisation, by its number of periods; the screens name the kinds in several ways, each name keeping
        ''' the periods its screen gives it.
        ''' </summary>
        Public Enum TipoOrganizacao
            Semestral = 2
            NivelEscola_2P = 2
            Secundario = 2
            Trimestral = 3
            Escola = 3
            Periodo = 3
            Primario = 3
            NivelEscola_3P = 4
            Terciario = 4
        End Enum

        Public Property Id As Integer
        Public Property Designacao As String
        Public Property Tipo As TipoOrganizacao
        Public Property Disponivel As Boolean
    End Class

End Namespace

Namespace InovarServices.PeriodosConfiguraveis

    Public Class PeriodosLetivosConfiguraveisService
        ''' <summary>The ways the school year can be organised in periods.</summary>
        Public Shared Function GetByAnoLetivo(anoLetivo As Integer) As List(Of IdentOrmModel.Organizacao)
            Return BaseDados.Consulta("SELECT PK_Organizacao, Designacao, Tipo, Disponivel FROM Organizacao WHERE AnoLectivo = @p0 ORDER BY PK_Organizacao", anoLetivo).Rows.Cast(Of DataRow).
                Select(Function(r) New IdentOrmModel.Organizacao With {.Id = CInt(r(0)), .Designacao = CStr(r(1)), .Tipo = CType(CInt(r(2)), IdentOrmModel.Organizacao.TipoOrganizacao), .Disponivel = CBool(r(3))}).ToList()
        End Function
    End Class

End Namespace

Namespace InovarMais.Core.Extensions.Data

    Public Module DataRowExtensions
        ''' <summary>A column's value, or the default when it is empty or doesn't convert.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function [Try](Of T)(linha As DataRow, coluna As String, valorPorOmissao As T) As T
            Return New InovarServices.GLOBAL_.UtilService().TryGetValue(linha(coluna), valorPorOmissao)
        End Function
    End Module

End Namespace
