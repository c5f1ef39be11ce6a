Imports System.Runtime.CompilerServices

' Extension methods the curriculum screens call on values, collections, strings, enums and tables.

Namespace InovarMais.Core.Extensions.Collections

    Public Module ColeccoesExtensions
        ''' <summary>Whether the value lies between the two limits, both included.</summary>
        <Extension()>
        Public Function IsBetween(Of T As IComparable(Of T))(valor As T, minimo As T, maximo As T) As Boolean
            Return valor.CompareTo(minimo) >= 0 AndAlso valor.CompareTo(maximo) <= 0
        End Function

        ''' <summary>The items with their position (0, 1, ...), in order.</summary>
        <Extension()>
        Public Function WithIndex(Of T)(lista As IEnumerable(Of T)) As List(Of Tuple(Of Integer, T))
            Return lista.Select(Function(x, i) Tuple.Create(i, x)).ToList()
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.StringExt

    Public Module TextoExtensions
        ''' <summary>The text without its accents ("Educação" gives "Educacao").</summary>
        <Extension()>
        Public Function StripAccents(texto As String) As String
            If texto Is Nothing Then Return ""
            Dim sb As New Text.StringBuilder
            For Each c In texto.Normalize(Text.NormalizationForm.FormD)
                If Globalization.CharUnicodeInfo.GetUnicodeCategory(c) <> Globalization.UnicodeCategory.NonSpacingMark Then sb.Append(c)
            Next
            Return sb.ToString().Normalize(Text.NormalizationForm.FormC)
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.Enums

    Public Module EnumExtensions
        ''' <summary>The value's Description attribute, or its name when it has none.</summary>
        <Extension()>
        Public Function GetDescription(valor As [Enum]) As String
            Dim campo = valor.GetType().GetField(valor.ToString())
            Dim d = If(campo Is Nothing, Nothing, DirectCast(Attribute.GetCustomAttribute(campo, GetType(ComponentModel.DescriptionAttribute)), ComponentModel.DescriptionAttribute))
            Return If(d Is Nothing, valor.ToString(), d.Description)
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.Data

    Public Module TabelasExtensions
        ''' <summary>A table with the given columns (name, type).</summary>
        <Extension()>
        Public Function ToDataTable(colunas As IEnumerable(Of Tuple(Of String, Type))) As DataTable
            Dim dt As New DataTable
            For Each c In colunas
                dt.Columns.Add(c.Item1, c.Item2)
            Next
            Return dt
        End Function

        ''' <summary>A Key/Value table of the pairs, in their order.</summary>
        <Extension()>
        Public Function ToDataTable(Of TChave, TValor)(pares As IEnumerable(Of KeyValuePair(Of TChave, TValor))) As DataTable
            Dim dt As New DataTable
            dt.Columns.Add("Key", GetType(TChave))
            dt.Columns.Add("Value", GetType(TValor))
            For Each p In pares
                dt.Rows.Add(p.Key, p.Value)
            Next
            dt.AcceptChanges()
            Return dt
        End Function

        ''' <summary>Shows the table (its default view) sorted by a column.</summary>
        <Extension()>
        Public Sub OrderBy(dt As DataTable, coluna As String, ascendente As Boolean)
            dt.DefaultView.Sort = coluna & If(ascendente, " ASC", " DESC")
        End Sub

        ''' <summary>A column of the row, or the default when the column is missing or empty.</summary>
        <Extension()>
        Public Function [Try](Of T)(linha As DataRowView, coluna As String, valorPorOmissao As T) As T
            If linha Is Nothing OrElse Not linha.Row.Table.Columns.Contains(coluna) Then Return valorPorOmissao
            Dim v = linha(coluna)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return valorPorOmissao
            Return CType(Convert.ChangeType(v, GetType(T)), T)
        End Function
    End Module

End Namespace
