Namespace InovarMais.Core

    ''' <summary>Whether an operation went through, and the message why not.</summary>
    Public Class ValidationResult
        Public ReadOnly Property IsValid As Boolean
        Public ReadOnly Property Message As String

        ''' <summary>
        ''' The constructor is private, so results come only from ValidResult or NotValidResult, and
        ''' IsValid and Message never change once set.
        ''' </summary>
        Private Sub New(valido As Boolean, mensagem As String)
            IsValid = valido
            Message = mensagem
        End Sub

        Public Shared ReadOnly Property ValidResult As ValidationResult
            Get
                ' Each read builds a new instance, with an empty message.
                Return New ValidationResult(True, "")
            End Get
        End Property

        Public Shared Function NotValidResult(mensagem As String) As ValidationResult
            Return New ValidationResult(False, mensagem)
        End Function
    End Class

End Namespace
