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
    End Class

End Namespace
