' Stand-in for i9.Functions (the i9 library): lenient conversions of a cell's value.
Namespace i9

    Public Module Functions

        ''' <summary>The value as text; "" for Nothing or DBNull.</summary>
        Public Function CString(valor As Object) As String
            If valor Is Nothing OrElse valor Is DBNull.Value Then Return ""
            Return valor.ToString()
        End Function

        ''' <summary>The value as a whole number; 0 for Nothing, DBNull or text that is no number.</summary>
        Public Function CInteger(valor As Object) As Integer
            Dim n As Double
            If Double.TryParse(CString(valor), n) Then Return CInt(n)
            Return 0
        End Function

    End Module

End Namespace
