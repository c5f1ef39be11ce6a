Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Class WarningOnDirty
        Private _aoMudarEstado As Action

        ''' <summary>The screen's own action, called each time the edit mode (IsInEditMode) turns on or off.</summary>
        Public Sub SetExternalActionToDirtyChanged(accao As Action)
            _aoMudarEstado = accao
        End Sub
    End Class

End Namespace
