Imports InovarDal

Namespace InovarServices

    ''' <summary>How the school year's instruments may be used.</summary>
    Public Class UtilizacaoInstrumentosDeAvaliacao

        Public Class Utilizacao
            ''' <summary>Marks of instruments may be recorded for past periods.</summary>
            Public Property PodeAlterarPeriodosAnteriores As Boolean
        End Class

        ''' <summary>The year's setting; Nothing while none was saved.</summary>
        Public Shared Function [Get](anoLetivo As Integer) As Utilizacao
            Dim v = BaseDados.Escalar("SELECT PodeAlterarPeriodosAnteriores FROM UtilizacaoInstrumentosAvaliacao WHERE AnoLectivo = @p0", anoLetivo)
            If v Is Nothing Then Return Nothing
            Return New Utilizacao With {.PodeAlterarPeriodosAnteriores = CBool(v)}
        End Function

        Public Shared Sub Save(utilizacao As Utilizacao, anoLetivo As Integer)
            BaseDados.Executa("INSERT OR REPLACE INTO UtilizacaoInstrumentosAvaliacao (AnoLectivo, PodeAlterarPeriodosAnteriores) VALUES (@p0, @p1)",
                              anoLetivo, utilizacao.PodeAlterarPeriodosAnteriores)
        End Sub
    End Class

End Namespace
