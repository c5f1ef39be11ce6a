Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Class WarningOnDirty
        ''' <summary>Watches controls created after the screen loaded (and every control inside them).</summary>
        Public Sub AddControlsToHandlerWhenDirty(ParamArray controlos As Object())
            SetControlsToHandlerWhenDirty(controlos)
        End Sub
    End Class

End Namespace
