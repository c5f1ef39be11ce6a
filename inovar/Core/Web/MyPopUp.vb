Namespace InovarMais.Core.Web

    Partial Public Class MyMsg
        ''' <summary>One warning with several messages, joined by the separator.</summary>
        Public Shared Sub W(mensagens As IEnumerable(Of String), separador As String)
            W(String.Join(separador, mensagens))
        End Sub
    End Class

    ''' <summary>
    ''' A dialog that hosts a panel (a UserControl) with a save button ("G"): the save action runs on the button and,
    ''' when set so, closes the dialog; the close action runs when the dialog closes. A MsgToDismiss of the session
    ''' closes it. The panel's edits put it in edit mode, while warnings are enabled.
    ''' </summary>
    Public Class MyPopUp
        Inherits FormBase
        Implements Bus.IHandle(Of MsgToDismiss)

        ''' <summary>Closes the session's open pop-ups.</summary>
        Public Class MsgToDismiss
            Inherits Bus.Message
            Public Sub New(sessionId As String)
                MyBase.New(sessionId)
            End Sub
        End Class

        Private ReadOnly _conteudo As System.Windows.Forms.Control
        Private ReadOnly _barra As New Gizmox.WebGUI.Forms.Panel With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom, .Height = 34, .Padding = New System.Windows.Forms.Padding(4)}
        Private ReadOnly _avisos As New Extensions.UI.WarningOnDirty
        Private _gravar As Action
        Private _fechaAoGravar As Boolean
        Private _fechar As Action
        Private _fecharSempre As Boolean
        Private _gravou As Boolean

        Public ReadOnly Property BtGravar As New Gizmox.WebGUI.Forms.Button With {.Text = "G", .Width = 40, .Dock = Gizmox.WebGUI.Forms.DockStyle.Right, .Name = "BtGravar"}

        Public Sub New(conteudo As System.Windows.Forms.Control)
            _conteudo = conteudo
            StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            ClientSize = New Drawing.Size(conteudo.Width, conteudo.Height + _barra.Height)
            conteudo.Dock = System.Windows.Forms.DockStyle.Fill
            BtGravar.Visible = False
            _barra.Controls.Add(BtGravar)
            Controls.Add(conteudo)
            Controls.Add(_barra)
            AddHandler BtGravar.Click, AddressOf Grava
            Bus.Register(Of MsgToDismiss)(Me)
        End Sub

        Public Sub SetTitle(titulo As String)
            Text = titulo
        End Sub

        ''' <summary>The save button's action; fecha closes the dialog after it.</summary>
        Public Sub SetSaveAction(gravar As Action, fecha As Boolean)
            _gravar = gravar
            _fechaAoGravar = fecha
            BtGravar.Visible = gravar IsNot Nothing
        End Sub

        ''' <summary>The action run when the dialog closes; unless sempre, not when it closes after saving.</summary>
        Public Sub SetCloseAction(Optional fechar As Action = Nothing, Optional sempre As Boolean = False)
            _fechar = fechar
            _fecharSempre = sempre
        End Sub

        Public Sub SetWarningsToEnableTo(ativo As Boolean)
            _avisos.SetWarningsToEnableTo(ativo)
        End Sub

        Public Sub SetIsInEditMode(emEdicao As Boolean)
            _avisos.IsInEditMode = emEdicao
        End Sub

        Public ReadOnly Property IsInEditMode As Boolean
            Get
                Return _avisos.IsInEditMode
            End Get
        End Property

        ''' <summary>Who may not save sees no save button.</summary>
        Public Sub SetPermissoes(confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso)
            BtGravar.Visible = _gravar IsNot Nothing AndAlso confp.Gravar
        End Sub

        Private Sub Grava(sender As Object, e As EventArgs)
            _gravar?.Invoke()
            _avisos.SetOriginalWarningControlTemplate()
            If _fechaAoGravar AndAlso Not IsDisposed Then
                _gravou = True
                Close()
            End If
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            _avisos.SetWarningControl(BtGravar)
            _avisos.SetControlsToHandlerWhenDirty(_conteudo)
        End Sub

        Protected Overrides Sub OnFormClosed(e As System.Windows.Forms.FormClosedEventArgs)
            Bus.Unregister(Of MsgToDismiss)(Me)
            MyBase.OnFormClosed(e)
            If _fechar IsNot Nothing AndAlso (_fecharSempre OrElse Not _gravou) Then _fechar()
        End Sub

        Public ReadOnly Property Identity As String Implements Bus.IHandle(Of MsgToDismiss).Identity
            Get
                Return SessionId
            End Get
        End Property

        Public Sub React(message As MsgToDismiss) Implements Bus.IHandle(Of MsgToDismiss).React
            If Not IsDisposed Then Close()
        End Sub
    End Class

End Namespace
