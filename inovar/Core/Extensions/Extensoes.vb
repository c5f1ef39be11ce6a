Imports System.Runtime.CompilerServices

Namespace InovarMais.Core.Web.Extensions.UI

    Public Module DataGridViewExtensions
        ''' <summary>Removes every row.</summary>
        <Extension()>
        Public Sub Clear(dg As System.Windows.Forms.DataGridView)
            dg.Rows.Clear()
        End Sub

        <Extension()>
        Public Function LastRow(dg As System.Windows.Forms.DataGridView) As System.Windows.Forms.DataGridViewRow
            ' The last row added: the new-row placeholder of a grid that lets the user add rows is not one.
            Return dg.Rows(dg.Rows.Count - If(dg.Rows.Count > 1 AndAlso dg.Rows(dg.Rows.Count - 1).IsNewRow, 2, 1))
        End Function

        ''' <summary>The Tag of a row (-1: the current row), or Nothing when there is no such row.</summary>
        <Extension()>
        Public Function CurrentTag(Of T)(dg As System.Windows.Forms.DataGridView, linha As Integer) As T
            Dim r = If(linha = -1, dg.CurrentRow, If(linha >= 0 AndAlso linha < dg.Rows.Count, dg.Rows(linha), Nothing))
            If r Is Nothing OrElse Not TypeOf r.Tag Is T Then Return Nothing
            Return DirectCast(r.Tag, T)
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.Collections

    Public Module DictionaryExtensions
        ''' <summary>The value of the key, or the default when the key is not there.</summary>
        <Extension()>
        Public Function [Try](Of TChave, TValor)(d As IDictionary(Of TChave, TValor), chave As TChave, valorPorOmissao As TValor) As TValor
            Dim valor As TValor = Nothing
            Return If(d.TryGetValue(chave, valor), valor, valorPorOmissao)
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.Data

    Public Module DataTableExtensions
        ''' <summary>The distinct whole-number values of a column.</summary>
        <Extension()>
        Public Function Distinct(dt As DataTable, coluna As String) As List(Of Integer)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(coluna))).Distinct().ToList()
        End Function
    End Module

End Namespace
