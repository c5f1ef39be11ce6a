Imports Gizmox.WebGUI.Forms

Namespace InovarMais.Core.Web

    Partial Public Class MyMsg
        ''' <summary>A choice between two options, each a button with its own text; the chosen one's action runs.</summary>
        Public Shared Sub Op(texto As String, titulo As String, opcao1 As String, opcao2 As String, accao1 As Action, accao2 As Action)
            ' Resposta runs accao1 on Yes and accao2 on No, so the box is built with standard
            ' YesNo buttons and then relabelled, which keeps each text beside its action.
            Dim caixa As New MessageBoxForm(texto, titulo, MessageBoxButtons.YesNo, MessageBoxIcon.Question, Resposta(accao1, accao2))
            RotulaBotoes(caixa, opcao1, opcao2)
            caixa.Show()
        End Sub

        ''' <summary>
        ''' Walks the whole control tree recursively, because the buttons may sit inside nested
        ''' panels. The Yes button gets opcao1 and the No button gets opcao2, matching the actions
        ''' Resposta runs for them.
        ''' </summary>
        Private Shared Sub RotulaBotoes(c As System.Windows.Forms.Control, opcao1 As String, opcao2 As String)
            For Each filho As System.Windows.Forms.Control In c.Controls
                Dim b = TryCast(filho, System.Windows.Forms.Button)
                If b IsNot Nothing AndAlso b.DialogResult = System.Windows.Forms.DialogResult.Yes Then b.Text = opcao1
                If b IsNot Nothing AndAlso b.DialogResult = System.Windows.Forms.DialogResult.No Then b.Text = opcao2
                RotulaBotoes(filho, opcao1, opcao2)
            Next
        End Sub
    End Class

End Namespace
