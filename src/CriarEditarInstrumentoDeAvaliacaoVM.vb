' Wraps a service of assessment instrument models for one school year so a view can use it. The
' constructor keeps the user name and IP, and they are passed on every add, copy and save. Reads
' go through GetInstrumentos, which first seeds a default set when the year has none and then
' sorts by name. Rename and applicability edits change the instruments the service returns, and
' Save persists through the service.
Imports Vocacional = InovarServices.EnsinoBasico.Vocacional

Public Class CriarEditarInstrumentoDeAvaliacaoVM
    Const INOVAR As Boolean = True
    Const ATIVO As Boolean = True
    Private modelosService As InovarServices.ModelosDeInstrumentosDeAvaliacao
    Private AnoLectivo As Integer
    Private user As String
    Private ip As String

    Public Sub New(ByVal anoLetivo As Integer, ByVal user As String, ByVal ip As String)

        Me.AnoLectivo = anoLetivo
        modelosService = New InovarServices.ModelosDeInstrumentosDeAvaliacao(anoLetivo)
        Me.user = user
        Me.ip = ip
    End Sub

    ''' <summary>
    ''' Seeding before reading means the first list requested for an empty year already holds the
    ''' default instruments, ordered by Nome.
    ''' </summary>
    Public Function GetInstrumentos() As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
        CriaInstrumentosPorDefeito()
        Return modelosService.GetInstrumentos.OrderBy(Function(x) x.Nome).ToList
    End Function

    Public Function AddInstrumentos(ByVal nome As String, ByVal ativo As Boolean, ByVal inovar As Boolean, ByVal niveisAplicaveis As List(Of Integer)) As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento
        Return modelosService.Add(nome, ativo, inovar, niveisAplicaveis, user, ip)
    End Function

    Public Sub UpdateInstrumento(ByVal Instrumento As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)

        ' Only Aplicavel is copied, onto each instrument the service returns with the same code;
        ' the argument's other fields are ignored.
        For Each itInstrumento In modelosService.GetInstrumentos.Where(Function(x) x.CodigoInstrumento = Instrumento.CodigoInstrumento)
            itInstrumento.Aplicavel = Instrumento.Aplicavel
        Next
    End Sub

    Public Function CanRemoveInstrumento(ByVal Instrumento As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento) As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.InstrumentosUsados)

        ' This static lookup takes the year and the code as text and returns the records where the
        ' instrument is used, leaving the decision to the caller.
        Return InovarServices.ModelosDeInstrumentosDeAvaliacao.InstrumentoUsed(AnoLectivo, Instrumento.CodigoInstrumento.ToString)
    End Function

    Public Sub RemoveInstrumento(ByVal Instrumento As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
        modelosService.DeleteInstrumento(Instrumento.CodigoInstrumento)
    End Sub

    Public Sub RenameInstrumento(ByVal CodigoInstrumento As Integer, ByVal NovoNome As String)
        For Each itInstrumento In modelosService.GetInstrumentos().Where(Function(x) x.CodigoInstrumento = CodigoInstrumento)
            itInstrumento.Nome = NovoNome
        Next
    End Sub

    Public Sub Save()
        modelosService.Save(user, ip)
    End Sub

    Public Function DaListaDeInstrumentos() As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
        Return modelosService.GetInstrumentos()
    End Function

    Public Function CopiarInstrumentosAnoLetivoAnterior() As Integer
        Return modelosService.CopiarAnoLetivoAnterior(user, ip)
    End Function

    Public Function PodeCopiarInstrumentosAnoLetivoAnterior() As Boolean
        Return modelosService.PodeCopiarInstrumentosAnoLetivoAnterior()
    End Function

    Public Sub CriaInstrumentosPorDefeito()
        ' Seeds eight default instruments only while the service reports no instruments. Each is
        ' active, passes True for the inovar parameter and applies to every education level listed
        ' for the year.
        Dim Niveis As IOrderedEnumerable(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino) = InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.GetListNiveisDeEnsino(AnoLectivo)
        Dim NiveisIds As List(Of Integer) = (From n In Niveis Select n.Codigo).ToList()
        If modelosService.GetInstrumentos.Count <= 0 Then
            modelosService.Add("Portefólio", True, True, NiveisIds, user, ip)
            modelosService.Add("Registo de observação de aula", True, True, NiveisIds, user, ip)
            modelosService.Add("Registo de verificação do caderno diário", True, True, NiveisIds, user, ip)
            modelosService.Add("Relatório", True, True, NiveisIds, user, ip)
            modelosService.Add("Teste", True, True, NiveisIds, user, ip)
            modelosService.Add("Trabalho de casa", True, True, NiveisIds, user, ip)
            modelosService.Add("Trabalho", True, True, NiveisIds, user, ip)
            modelosService.Add("Trabalho de projeto", True, True, NiveisIds, user, ip)
        End If
    End Sub
End Class
