Imports System.Runtime.CompilerServices
Imports SWF = System.Windows.Forms

Namespace InovarMais.Core.Extensions

    Public Module Dates
        ''' <summary>The date as dd-mm-aaaa; semData when there is none.</summary>
        Public Function To_ddmmyyyy_ZeroPadded(data As Date?, Optional semData As String = "") As String
            Return If(data.HasValue, data.Value.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture), semData)
        End Function
    End Module

End Namespace


Namespace InovarMais.Core.Extensions.Data

    Public Module DataRows
        ''' <summary>The row's value in the column as T; valorPorOmissao when the column is missing or the value empty.</summary>
        <Extension()>
        Public Function [Try](Of T)(linha As DataRow, coluna As Integer, valorPorOmissao As T) As T
            If linha Is Nothing OrElse coluna < 0 OrElse coluna >= linha.Table.Columns.Count OrElse linha.IsNull(coluna) Then Return valorPorOmissao
            Return CType(Convert.ChangeType(linha(coluna), GetType(T)), T)
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Module General
        ''' <summary>Gives a control the focus (as called from inside a form, on the form).</summary>
        <Extension()>
        Public Sub FocusSure(origem As SWF.Control, c As SWF.Control)
            FocusSure(c)
        End Sub
    End Module

End Namespace

Namespace InovarServices

    Partial Public Class Utils
        ''' <summary>A number with up to two decimals (comma or point).</summary>
        Public Shared ReadOnly Property PositiveDecimal As New Gizmox.WebGUI.Forms.TextBoxValidation("^[0-9]+([.,][0-9]{0,2})?$")

        ''' <summary>A whole number; valorPorOmissao when the value is none.</summary>
        Public Shared Function CInteger(valor As Object, Optional valorPorOmissao As Integer = 0) As Integer
            Dim v As Double
            If Double.TryParse(If(valor, "").ToString().Trim().Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Return CInt(v)
            Return valorPorOmissao
        End Function
    End Class

End Namespace

