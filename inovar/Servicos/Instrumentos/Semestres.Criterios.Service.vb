Imports InovarDal

Namespace InovarServices.Semestres.Criterios

    ''' <summary>The assessment criteria: what the instruments' screen asks of their instrument rows.</summary>
    Partial Public Class Service
        ''' <summary>Whether criteria of the school year use the instrument.</summary>
        Public Shared Function InstrumentoEmUso(codigoInstrumento As String, anoLetivo As Integer) As Boolean
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentosCriteriosSemestre WHERE CodigoIntrumento = @p0 AND AnoLetivo = @p1", codigoInstrumento, anoLetivo)) > 0
        End Function

        ''' <summary>Gives the instrument its new name in the criteria of the school year that use it.</summary>
        Public Shared Sub AlteraDescricaoInstrumentoNosCriterios(codigoInstrumento As Integer, descricao As String, anoLetivo As Integer)
            BaseDados.Executa("UPDATE InstrumentosCriteriosSemestre SET Instrumento = @p1 WHERE CodigoIntrumento = @p0 AND AnoLetivo = @p2", codigoInstrumento.ToString(), descricao, anoLetivo)
        End Sub
    End Class

End Namespace
