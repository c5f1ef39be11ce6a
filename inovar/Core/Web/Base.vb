Namespace InovarMais.Core.Web

    ''' <summary>Base of the program's screens and panels: the session they belong to, for the bus.</summary>
    Public Class UserControlBase
        Inherits Gizmox.WebGUI.Forms.UserControl

        ''' <summary>Identifies this object among the handlers of one message.</summary>
        Public ReadOnly Property ObjId As String = Guid.NewGuid().ToString()

        Public ReadOnly Property SessionId As String
            Get
                Return SessionHelper.GetFromSession()?.SessionId
            End Get
        End Property

        ''' <summary>True in the designer, where there is no session.</summary>
        Public ReadOnly Property IsInDesignMode As Boolean
            Get
                Return DesignMode OrElse SessionHelper.GetFromSession() Is Nothing
            End Get
        End Property

        Private _continuacao As Action

        ''' <summary>Runs a long task; its continuation runs once the task says it finished (SetAsyncTaskAsFinished).</summary>
        Public Sub StartAsyncTask(trabalho As Action, continuacao As Action, tempoLimiteSegundos As Integer, mensagem As String, origem As Object)
            _continuacao = continuacao
            trabalho()
        End Sub

        Public Sub SetAsyncTaskAsFinished()
            Dim c = _continuacao
            _continuacao = Nothing
            c?.Invoke()
        End Sub

        ''' <summary>Hands a file to the user.</summary>
        Public Sub SendFile(conteudo As Byte(), nome As String, tipo As InovarMais.Core.Shared.DownloadContentType)
            Ficheiros.SendFile(conteudo, nome, tipo)
        End Sub
    End Class

    ''' <summary>Base of the program's dialogs.</summary>
    Public Class FormBase
        Inherits Gizmox.WebGUI.Forms.Form

        Public ReadOnly Property ObjId As String = Guid.NewGuid().ToString()

        Public ReadOnly Property SessionId As String
            Get
                Return SessionHelper.GetFromSession()?.SessionId
            End Get
        End Property

        Public ReadOnly Property IsInDesignMode As Boolean
            Get
                Return DesignMode OrElse SessionHelper.GetFromSession() Is Nothing
            End Get
        End Property

        Public Sub SendFile(conteudo As Byte(), nome As String, tipo As InovarMais.Core.Shared.DownloadContentType)
            Ficheiros.SendFile(conteudo, nome, tipo)
        End Sub
    End Class

End Namespace
