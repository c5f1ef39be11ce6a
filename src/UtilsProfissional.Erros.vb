''' <summary>Helpers of the professional course screens.</summary>
Partial Public Class UtilsProfissional
    ''' <summary>Shows the error a long task (run behind a progress bar) ended with.</summary>
    Public Shared Sub OpenPopupErrosProgressBar(erro As String)
        MyMsg.W("Ocorreu um erro:" & Environment.NewLine & Environment.NewLine & erro, "Erro")
    End Sub
End Class
