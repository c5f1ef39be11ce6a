Namespace InovarMais.Core.Extensions.Collections

    ''' <summary>Helpers on lists, called by their class's name.</summary>
    Public NotInheritable Class Lists
        ''' <summary>The distinct values that the selector gives for the items, in their order.</summary>
        Public Shared Function Distinct(Of T, TValor)(l As IEnumerable(Of T), selector As Func(Of T, TValor)) As IEnumerable(Of TValor)
            Return EnumerableExtensions.Distinct(l, selector)
        End Function
    End Class

End Namespace
