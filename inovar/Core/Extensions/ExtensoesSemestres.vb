Imports System.Runtime.CompilerServices

Namespace InovarMais.Core.Extensions

    Public Module DataNulaExtensions
        ''' <summary>The date as dd-mm-aaaa; semData when there is none.</summary>
        <Extension()>
        Public Function To_ddmmyyyy_ZeroPadded(data As Date?, Optional semData As String = "") As String
            Return Dates.To_ddmmyyyy_ZeroPadded(data, semData)
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.StringExt

    Public Module TextoNuloExtensions
        ''' <summary>The text, or "" when there is none.</summary>
        <Extension()>
        Public Function UnNullifyString(texto As String) As String
            Return If(texto, "")
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Web

    Partial Public Class AnoLectivo
        ''' <summary>The start of the school year's first period (the year's start).</summary>
        Public ReadOnly Property Inicio1PGlobal As Date
            Get
                Return Inicio
            End Get
        End Property

        ''' <summary>The end of the school year's third period (the year's end).</summary>
        Public ReadOnly Property Fim3PGlobal As Date
            Get
                Return Fim
            End Get
        End Property
    End Class


End Namespace

Namespace InovarMais.Core.Web.Extensions.UI

    ''' <summary>The grids' selection, called by the module's name.</summary>
    Public Module DataGrids
        ''' <summary>Selects the row and makes its first visible cell the current one.</summary>
        Public Sub SelectAndSetCurrentRow(dg As System.Windows.Forms.DataGridView, linha As Integer)
            If linha < 0 OrElse linha >= dg.Rows.Count Then Exit Sub
            dg.ClearSelection()
            dg.Rows(linha).Selected = True
            Dim celula = dg.Rows(linha).Cells.Cast(Of System.Windows.Forms.DataGridViewCell).FirstOrDefault(Function(c) c.Visible)
            If celula IsNot Nothing Then dg.CurrentCell = celula
        End Sub
    End Module

End Namespace

Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Class UiExtensions
        Public Shared Function SkipCellClick(dg As System.Windows.Forms.DataGridView, e As System.Windows.Forms.DataGridViewCellEventArgs) As Boolean
            Return DataGridViewExtensions.SkipCellClick(dg, e)
        End Function
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Partial Public Class UtilsNewLayout
        ''' <summary>Whether the date lies between the limits (inclusive).</summary>
        Public Shared Function DataEntreLimites(data As Date, inicio As Date, fim As Date) As Boolean
            Return data.Date >= inicio.Date AndAlso data.Date <= fim.Date
        End Function
    End Class

End Namespace
