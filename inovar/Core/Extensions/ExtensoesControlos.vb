Imports System.Runtime.CompilerServices
Imports SWF = System.Windows.Forms

Namespace InovarMais.Core.Web.Style
    Public Module StyleExtensions
        ''' <summary>Applies the control's skin (Styler.ForceApply).</summary>
        <Extension()>
        Public Sub ForceApply(c As SWF.Control)
            ' Lets a control call ForceApply as its own method; Styler.ForceApply has an empty
            ' body, so nothing is applied.
            Styler.ForceApply(c)
        End Sub
    End Module
End Namespace
