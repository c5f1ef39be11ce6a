Imports System.Runtime.CompilerServices

Namespace InovarMais.Core.Extensions.Collections

    Partial Public Module EnumerableExtensions
        ''' <summary>
        ''' The source is copied into a list before the first call, so the action may add to or
        ''' remove from the source collection without breaking the enumeration.
        ''' </summary>
        <Extension()>
        Public Sub ForEach(Of T)(l As IEnumerable(Of T), accao As Action(Of T))
            For Each x In l.ToList()
                accao(x)
            Next
        End Sub

        ''' <summary>The distinct values that the selector gives for the items, in their order.</summary>
        <Extension()>
        Public Function Distinct(Of T, TValor)(l As IEnumerable(Of T), selector As Func(Of T, TValor)) As IEnumerable(Of TValor)
            Return l.Select(selector).Distinct()
        End Function

        ''' <summary>
        ''' Compares with the values' default equality: 3.IsIn(1, 2, 3) is True, and a call with no
        ''' values is always False.
        ''' </summary>
        <Extension()>
        Public Function IsIn(Of T)(valor As T, ParamArray valores As T()) As Boolean
            Return valores.Contains(valor)
        End Function
    End Module

End Namespace
