Imports Gizmox.WebGUI.Forms

Namespace InovarMais.Core.Web

    ''' <summary>
    ''' The program's message boxes. They return at once: the user's answer comes back through the callbacks.
    ''' </summary>
    Public Class MyMsg
        ''' <summary>
        ''' Default title for W, Print and the YN overloads that take no title.
        ''' </summary>
        Private Const TITULO As String = "Aviso"

        ''' <summary>
        ''' Passes Nothing as the handler, so nothing runs when the user closes the warning.
        ''' </summary>
        Public Shared Sub W(texto As String, Optional titulo As String = TITULO)
            MessageBox.Show(texto, titulo, MessageBoxButtons.OK, MessageBoxIcon.Warning, Nothing)
        End Sub

        ''' <summary>What a box's answer runs: sim on Yes, nao on No, nothing otherwise.</summary>
        Private Shared Function Resposta(sim As Action, nao As Action) As EventHandler
            ' The handler reads the answer from the closing form's DialogResult. Any result other
            ' than Yes or No runs nothing, and a Nothing action is skipped.
            Return Sub(sender, e)
                       Dim r = DirectCast(sender, System.Windows.Forms.Form).DialogResult
                       If r = System.Windows.Forms.DialogResult.Yes Then
                           sim?.Invoke()
                       ElseIf r = System.Windows.Forms.DialogResult.No Then
                           nao?.Invoke()
                       End If
                   End Sub
        End Function

        ''' <summary>
        ''' Shared path of every YN overload. It returns at once, and the chosen action runs later
        ''' from the handler.
        ''' </summary>
        Private Shared Sub Pergunta(texto As String, titulo As String, sim As Action, nao As Action)
            MessageBox.Show(texto, titulo, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Resposta(sim, nao))
        End Sub

        ''' <summary>
        ''' Without a nao action, answering No does nothing.
        ''' </summary>
        Public Shared Sub YN(texto As String, sim As Action)
            Pergunta(texto, TITULO, sim, Nothing)
        End Sub

        Public Shared Sub YN(texto As String, titulo As String, sim As Action)
            Pergunta(texto, titulo, sim, Nothing)
        End Sub

        Public Shared Sub YN(texto As String, sim As Action, nao As Action)
            Pergunta(texto, TITULO, sim, nao)
        End Sub

        ''' <summary>
        ''' The argument is captured in a closure now and passed to sim only if the user answers
        ''' Yes.
        ''' </summary>
        Public Shared Sub YN(texto As String, sim As Action(Of Object), argumento As Object)
            Pergunta(texto, TITULO, Sub() sim(argumento), Nothing)
        End Sub

        ''' <summary>
        ''' Each answer gets its own argument: Yes calls sim(argumentoSim), and No calls
        ''' nao(argumentoNao).
        ''' </summary>
        Public Shared Sub YN(texto As String, sim As Action(Of Object), argumentoSim As Object, nao As Action(Of Object), argumentoNao As Object)
            Pergunta(texto, TITULO, Sub() sim(argumentoSim), Sub() nao(argumentoNao))
        End Sub
    End Class

End Namespace
