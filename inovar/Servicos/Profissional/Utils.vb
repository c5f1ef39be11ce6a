Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web

Namespace InovarServices

    ''' <summary>Conversions, input rules and checks that the screens share.</summary>
    Partial Public Class Utils
        ''' <summary>Whole numbers only.</summary>
        Public Shared ReadOnly Property PositiveInteger As New TextBoxValidation("^[0-9]*$")

        ''' <summary>A number with up to two decimals (comma or point), or nothing.</summary>
        Public Shared ReadOnly Property PositiveDecimalVazio As New TextBoxValidation("^([0-9]+([.,][0-9]{0,2})?)?$")

        ''' <summary>The user's name for the logs, with the address of his machine when given.</summary>
        Public Shared Function ConstroiNomeUtilizadorParaLOGS(Optional ip As String = "") As String
            Dim nome = SessionHelper.GetFromSession().User.Username
            Return If(String.IsNullOrEmpty(ip), nome, nome & " (" & ip & ")")
        End Function

        ''' <summary>
        ''' Shows the messages (the keys) whose value is True, one a line, and says whether there was any.
        ''' </summary>
        Public Shared Function BadDataOn(badData As Dictionary(Of String, Boolean)) As Boolean
            Dim erros = GLOBAL_.Helpers.Sumarios.Utils.BadDataResult(badData)
            If erros.Count = 0 Then Return False
            MyMsg.W(String.Join(Environment.NewLine, erros), "Validação")
            Return True
        End Function

        ''' <summary>A number written with a decimal comma or point; what is not a number reads as 0.</summary>
        Public Shared Function CDouble(valor As Object) As Double
            Return CDoublePontosParaVirgula(If(valor, "").ToString())
        End Function

        ''' <summary>A number rounded to a whole one; what is not a number reads as 0.</summary>
        Public Shared Function CInteger(valor As Object) As Integer
            Return CInt(Math.Round(CDouble(valor)))
        End Function

        ''' <summary>A text; nothing reads as "".</summary>
        Public Shared Function CString(valor As Object) As String
            Return If(valor Is Nothing OrElse TypeOf valor Is DBNull, "", valor.ToString())
        End Function

        ''' <summary>True, False, or a number (not 0 is true); nothing reads as False.</summary>
        Public Shared Function CBoolean(valor As Object) As Boolean
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return False
            Dim b As Boolean
            If Boolean.TryParse(CStr(valor), b) Then Return b
            Return CDouble(valor) <> 0
        End Function

        Public Shared Function CDoublePontosParaVirgula(texto As String) As Double
            Dim v As Double
            If Not Double.TryParse(If(texto, "").Trim().Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then Return 0
            Return v
        End Function

        ''' <summary>A date written dd-mm-aaaa.</summary>
        Public Shared Function CDateMinha(texto As String) As Date
            Return Date.ParseExact(texto.Trim(), {"dd-MM-yyyy", "d-M-yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None)
        End Function

        Public Shared Function FormatarTexto2CasaDecimais(valor As Decimal) As String
            Return valor.ToString("0.00")
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Helpers.Sumarios

    Partial Public Class Utils
        ''' <summary>The messages (the keys) whose value is True.</summary>
        Public Shared Function BadDataResult(badData As Dictionary(Of String, Boolean)) As List(Of String)
            Return badData.Where(Function(x) x.Value).Select(Function(x) x.Key).ToList()
        End Function
    End Class

End Namespace
