''' <summary>The program's settings (the start's App.config).</summary>
Partial Public Class Vars
    ''' <summary>
    ''' What some schools do their own way, named in the setting "CasosSingulares" (comma-separated):
    ''' TellaLix (courses assessed by parameters), CarregaApenasAlgunsCursosSecundario (only the secondary courses the
    ''' school already has are offered for a new course).
    ''' </summary>
    Partial Public Class SingularCases
        Public Shared Function TellaLix() As Boolean
            Return Definicoes.CasoSingular("TellaLix")
        End Function

        Public Shared Function CarregaApenasAlgunsCursosSecundario() As Boolean
            Return Definicoes.CasoSingular("CarregaApenasAlgunsCursosSecundario")
        End Function
    End Class
End Class
