Namespace InovarServices

    Partial Public Class Utils
        ''' <summary>Whole numbers of any length, or nothing.</summary>
        Public Shared Function PositiveIntegerComVazios() As Gizmox.WebGUI.Forms.TextBoxValidation
            Return New Gizmox.WebGUI.Forms.TextBoxValidation("^\d*$")
        End Function
    End Class

End Namespace
