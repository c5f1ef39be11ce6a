Namespace Vars

    ''' <summary>What some schools do their own way.</summary>
    Partial Public Class SingularCases
        ''' <summary>Whether the school organises the school year in semesters.</summary>
        Public Shared Function EscolaUsaSemestres(anoLetivo As Integer) As Boolean
            Return InovarServices.PeriodosConfiguraveis.PeriodosLetivosConfiguraveisService.GetByAnoLetivo(anoLetivo).
                Any(Function(x) x.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Semestral AndAlso x.Disponivel)
        End Function
    End Class

End Namespace
