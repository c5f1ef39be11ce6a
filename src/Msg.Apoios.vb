Imports InovarMais.Core.Bus

' The bus messages of the "Apoios" tab.

Namespace Msg
    ''' <summary>A category of difficulties was created for the subject shown (JInserirCategoriaDificuldade).</summary>
    Public Class CriarNovaCategoriaDificuldade
        Inherits Message
        Public ReadOnly Property idcategoria As Integer
        Public ReadOnly Property categoria As String
        Public Sub New(sessionId As String, idCategoria As Integer, categoria As String)
            MyBase.New(sessionId)
            Me.idcategoria = idCategoria
            Me.categoria = categoria
        End Sub
    End Class
End Namespace
