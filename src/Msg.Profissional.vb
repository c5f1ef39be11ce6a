Imports InovarMais.Core.Bus

Namespace Msg
    ''' <summary>The grade intervals of the statistics were changed.</summary>
    Public Class AlterouClassesNotas
        Inherits Message
        Public ReadOnly Property Classes As List(Of ClassesNotas)
        Public Sub New(sessionId As String, classes As List(Of ClassesNotas))
            MyBase.New(sessionId)
            Me.Classes = classes
        End Sub
    End Class
End Namespace
