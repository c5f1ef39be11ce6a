Namespace InovarMais.Core.Web

    ''' <summary>The program's questions whose answers call back with typed arguments (T1 for yes, T2 for no).</summary>
    Public Class MyMsg(Of T1, T2)
        Public Shared Sub YN(texto As String, sim As Action(Of T1), argumento As T1)
            MyMsg.YN(texto, Sub() sim(argumento))
        End Sub
    End Class

End Namespace
