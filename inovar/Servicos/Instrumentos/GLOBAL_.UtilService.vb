Namespace InovarServices.GLOBAL_

    Partial Public Class UtilService
        ''' <summary>The whole numbers from x to y, both included.</summary>
        Public Function ForXtoY(x As Integer, y As Integer) As List(Of Integer)
            Return If(y < x, New List(Of Integer), Enumerable.Range(x, y - x + 1).ToList())
        End Function
    End Class

End Namespace
