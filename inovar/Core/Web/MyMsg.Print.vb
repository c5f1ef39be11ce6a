Imports Gizmox.WebGUI.Forms

Namespace InovarMais.Core.Web

    Partial Public Class MyMsg
        ''' <summary>Shows a text for the user to read (a list, a report), with no question.</summary>
        Public Shared Sub Print(texto As String)
            MessageBox.Show(texto, TITULO, MessageBoxButtons.OK, MessageBoxIcon.Information, Nothing)
        End Sub
    End Class

End Namespace
