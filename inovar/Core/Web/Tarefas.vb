Namespace InovarMais.Core.Web

    ''' <summary>
    ''' A long task with its progress message. In this desktop program the work runs on the caller's thread and
    ''' the continuation runs when it ends.
    ''' </summary>
    Public Class ASyncTask
        Public ReadOnly Property TempoLimiteSegundos As Integer
        Public ReadOnly Property Mensagem As String

        Public Sub New(tempoLimiteSegundos As Integer, mensagem As String, origem As Object)
            Me.TempoLimiteSegundos = tempoLimiteSegundos
            Me.Mensagem = mensagem
        End Sub

        Public Sub Run(Of T)(trabalho As Action(Of T), parametro As T)
            trabalho(parametro)
        End Sub

        Public Sub Run(trabalho As Action, terminou As Action)
            trabalho()
            terminou?.Invoke()
        End Sub
    End Class

    ''' <summary>
    ''' Saves the files handed to the user into the folder of the setting "PastaFicheiros" (else the temporary folder); a
    ''' character a file name can't hold (the "/" of a school year) becomes "_".
    ''' </summary>
    Public Module Ficheiros
        Public Function SendFile(conteudo As Byte(), nome As String, tipo As InovarMais.Core.Shared.DownloadContentType) As String
            Dim pasta = If(System.Configuration.ConfigurationManager.AppSettings("PastaFicheiros"), IO.Path.GetTempPath())
            IO.Directory.CreateDirectory(pasta)
            Dim caminho = IO.Path.Combine(pasta, String.Concat(nome.Select(Function(c) If(IO.Path.GetInvalidFileNameChars().Contains(c), "_"c, c))))
            IO.File.WriteAllBytes(caminho, conteudo)
            MyMsg.W("O ficheiro foi gravado em " & caminho, "Ficheiro")
            Return caminho
        End Function
    End Module

End Namespace
