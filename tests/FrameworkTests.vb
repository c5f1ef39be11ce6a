Imports InovarMais.Core.Bus
Imports InovarMais.Core.Web.Extensions.UI

''' <summary>
''' Ouvinte counts what reaches it with different weights: 1 for each Mensagem and 100 for each
''' OutraMensagem. The total therefore shows both which kind of message arrived and how often. Its
''' Identity is its Sessao, so a listener for session "b" must get nothing published for "a".
''' </summary>
Public Class FrameworkTests

    Private Class Mensagem
        Inherits Message
        Public Sub New(sessao As String)
            MyBase.New(sessao)
        End Sub
    End Class

    Private Class OutraMensagem
        Inherits Message
        Public Sub New(sessao As String)
            MyBase.New(sessao)
        End Sub
    End Class

    Private Class Ouvinte
        Implements IHandle(Of Mensagem), IHandle(Of OutraMensagem)
        Public Sessao As String
        Public Recebidas As Integer
        Public ReadOnly Property Identity As String Implements IHandle(Of Mensagem).Identity, IHandle(Of OutraMensagem).Identity
            Get
                Return Sessao
            End Get
        End Property
        Public Sub React(m As Mensagem) Implements IHandle(Of Mensagem).React
            Recebidas += 1
        End Sub
        Public Sub React(m As OutraMensagem) Implements IHandle(Of OutraMensagem).React
            Recebidas += 100
        End Sub
    End Class

    <Fact>
    Public Sub OBusSoChegaAQuemSeRegistouParaAMensagemNaSuaSessao()
        Dim registado As New Ouvinte With {.Sessao = "a"}
        Dim outraSessao As New Ouvinte With {.Sessao = "b"}
        Register(Of Mensagem)(registado)
        ' Registering the same listener twice must still deliver only once; the assert below
        ' expects 1, not 2.
        Register(Of Mensagem)(registado)
        Register(Of Mensagem)(outraSessao)
        Publish(New Mensagem("a"))
        ' registado is registered only for Mensagem, so this publish must not add 100 to its
        ' count.
        Publish(New OutraMensagem("a"))
        Assert.Equal(1, registado.Recebidas)
        Assert.Equal(0, outraSessao.Recebidas)
        Unregister(Of Mensagem)(registado)
        ' Once unregistered, the listener must get nothing more, so the count stays at 1.
        Publish(New Mensagem("a"))
        Assert.Equal(1, registado.Recebidas)
    End Sub

    <Fact>
    Public Sub OAvisoDeAlteracoesAtivaOBotaoGravarQuandoUmControloMuda()
        Dim painel As New Gizmox.WebGUI.Forms.Panel
        Dim texto As New Gizmox.WebGUI.Forms.TextBox
        painel.Controls.Add(texto)
        Dim gravar As New Gizmox.WebGUI.Forms.Button
        Dim aviso As New WarningOnDirty
        ' The button is the warning control. Once the panel's controls are hooked, it starts
        ' disabled.
        aviso.SetWarningControl(gravar, True)
        aviso.SetControlsToHandlerWhenDirty(painel)
        Assert.False(gravar.Enabled)

        ' While warnings are off, a change (such as the screen filling its own fields) must not
        ' enable saving.
        aviso.SetWarningsToEnableTo(False)
        texto.Text = "preenchido pelo ecrã"
        Assert.False(gravar.Enabled)

        aviso.SetWarningsToEnableTo(True)
        texto.Text = "alterado"
        Assert.True(gravar.Enabled)
        Assert.True(aviso.IsInEditMode)

        ' Restoring the original template disables the button again, even though the screen had
        ' been marked dirty.
        aviso.SetOriginalWarningControlTemplate()
        Assert.False(gravar.Enabled)
    End Sub

End Class
