Imports InovarDal

Namespace InovarServices

    ''' <summary>The teachers' markings of assessment instruments.</summary>
    Public Class InstrumentosDeAvaliacao
        ''' <summary>Gives the instrument's markings of the school year its new name.</summary>
        Public Shared Sub AtualizaDescricaoInstrumentoNaMarcacao(codigoInstrumento As Integer, nome As String, anoLetivo As Integer)
            BaseDados.Executa("UPDATE MarcacaoInstrumentoAvaliacao SET Instrumento = @p1 WHERE CodigoInstrumento = @p0 AND AnoLectivo = @p2", codigoInstrumento, nome, anoLetivo)
        End Sub
    End Class

End Namespace
