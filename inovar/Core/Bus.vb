Namespace InovarMais.Core.Bus

    ''' <summary>
    ''' A handler of one kind of bus message. Identity is the session the handler belongs to: a message reaches
    ''' only the handlers of its own session.
    ''' </summary>
    Public Interface IHandle(Of T)
        ReadOnly Property Identity As String
        Sub React(message As T)
    End Interface

    ''' <summary>
    ''' Base of every bus message: the session that published it and the objects that already handled it.
    ''' </summary>
    Public MustInherit Class Message
        Public ReadOnly Property SessionId As String
        Private ReadOnly _chamadoPor As New HashSet(Of String)

        Protected Sub New(sessionId As String)
            Me.SessionId = sessionId
        End Sub

        ''' <summary>True when objId already handled this message; the first call records it.</summary>
        Public Function AlreadyCalledBy(objId As String) As Boolean
            Return Not _chamadoPor.Add(objId)
        End Function
    End Class

    ''' <summary>
    ''' The bus: handlers register for a message type, and a published message reaches the handlers
    ''' registered for its exact type whose Identity is the message's session.
    ''' </summary>
    Public Module Barramento
        Private ReadOnly _handlers As New Dictionary(Of Type, List(Of WeakReference))

        Public Sub Register(Of T)(handler As IHandle(Of T))
            SyncLock _handlers
                Dim lista As List(Of WeakReference) = Nothing
                If Not _handlers.TryGetValue(GetType(T), lista) Then
                    lista = New List(Of WeakReference)
                    _handlers(GetType(T)) = lista
                End If
                lista.RemoveAll(Function(w) Not w.IsAlive OrElse w.Target Is handler)
                lista.Add(New WeakReference(handler))
            End SyncLock
        End Sub

        Public Sub Unregister(Of T)(handler As IHandle(Of T))
            SyncLock _handlers
                If _handlers.ContainsKey(GetType(T)) Then _handlers(GetType(T)).RemoveAll(Function(w) Not w.IsAlive OrElse w.Target Is handler)
            End SyncLock
        End Sub

        Public Sub Publish(Of T)(message As T)
            Dim alvos As List(Of IHandle(Of T))
            SyncLock _handlers
                Dim lista As List(Of WeakReference) = Nothing
                If Not _handlers.TryGetValue(GetType(T), lista) Then Return
                lista.RemoveAll(Function(w) Not w.IsAlive)
                alvos = lista.Select(Function(w) DirectCast(w.Target, IHandle(Of T))).Where(Function(h) h IsNot Nothing).ToList()
            End SyncLock
            Dim sessao = TryCast(message, Message)?.SessionId
            For Each h In alvos
                If TypeOf h Is System.Windows.Forms.Control AndAlso DirectCast(h, Object).IsDisposed Then Continue For
                If sessao Is Nothing OrElse h.Identity = sessao Then h.React(message)
            Next
        End Sub
    End Module

End Namespace
