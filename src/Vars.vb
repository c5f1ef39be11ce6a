Namespace Vars

    ''' <summary>
    ''' What some schools do their own way, named in the setting "CasosSingulares" (comma-separated):
    ''' TellaLix (courses assessed by parameters), CarregaApenasAlgunsCursosSecundario (only the secondary courses the
    ''' school already has are offered for a new course); and whether the school organises the year in semesters.
    ''' </summary>
    Public Class SingularCases
        Public Shared Function TellaLix() As Boolean
            Return Definicoes.CasoSingular("TellaLix")
        End Function

        Public Shared Function CarregaApenasAlgunsCursosSecundario() As Boolean
            Return Definicoes.CasoSingular("CarregaApenasAlgunsCursosSecundario")
        End Function

        ''' <summary>Whether the school organises the school year in semesters (2 periods, or 4: two semesters of two).</summary>
        Public Shared Function EscolaUsaSemestres(anoLetivo As Integer) As Boolean
            Return InovarServices.PeriodosConfiguraveis.PeriodosLetivosConfiguraveisService.GetByAnoLetivo(anoLetivo).
                Any(Function(x) (x.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Semestral OrElse x.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Terciario) AndAlso x.Disponivel)
        End Function
    End Class

End Namespace
