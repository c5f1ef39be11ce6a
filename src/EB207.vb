''' <summary>
''' Report EB207, the content plans of the session's school year: for each course, year of study and subject, its
''' items in order with their lessons. comSubConteudos prints each item's sub-contents; without it each content is
''' one line with the lessons of its sub-contents added up.
''' </summary>
Public Class EB207
    Implements IAmReportButton

    Private ReadOnly _comSubConteudos As Boolean

    Public Sub New(comSubConteudos As Boolean)
        _comSubConteudos = comSubConteudos
    End Sub

    Public ReadOnly Property Nome As String Implements IAmReportButton.Nome
        Get
            Return "EB207"
        End Get
    End Property

    Public ReadOnly Property Titulo As String Implements IAmReportButton.Titulo
        Get
            Return "PLANIFICAÇÃO DE CONTEÚDOS"
        End Get
    End Property

    Public Function DaDados() As DataTable Implements IAmReportButton.DaDados
        Dim itens = InovarServices.GLOBAL_.ConteudosProgramaticos.PlanificacaoConteudosService.DaListagemPlanificacoes(SessionHelper.GetFromSession.AnoLectivo.Inteiro).Rows.Cast(Of DataRow)
        Dim dt As New DataTable
        For Each coluna In {"Curso", "Ano", "Disciplina", "N.º", "Conteúdo programático", "Sub-conteúdo programático", "Tempos letivos"}
            If coluna = "Sub-conteúdo programático" AndAlso Not _comSubConteudos Then Continue For
            dt.Columns.Add(coluna)
        Next
        If _comSubConteudos Then
            For Each r In itens
                dt.Rows.Add(r("Curso"), r("Ano"), r("Disciplina"), r("NumeroOrdem"), r("Conteudo"), r("SubConteudo"), r("TotalSumarios"))
            Next
        Else
            For Each g In itens.GroupBy(Function(r) Tuple.Create(CStr(r("Curso")), CStr(r("Ano")), CStr(r("Disciplina")), CStr(r("Conteudo"))))
                dt.Rows.Add(g.Key.Item1, g.Key.Item2, g.Key.Item3, g.First()("NumeroOrdem"), g.Key.Item4, g.Sum(Function(r) CLng(r("TotalSumarios"))))
            Next
        End If
        Return dt
    End Function

End Class
