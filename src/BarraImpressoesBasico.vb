Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The print bar at the foot of a screen: the buttons of the reports the screen configures (none until it does).
''' A click makes the report's PDF and hands it to the user.
''' </summary>
Public Class BarraImpressoesBasico
    Inherits UserControlBase

    Private ReadOnly _botoes As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .WrapContents = False}
    Private ReadOnly _texto As New Label With {.Dock = DockStyle.Left, .AutoSize = True, .Visible = False, .Padding = New Padding(2, 5, 2, 0)}
    Private ReadOnly _dicas As New ToolTip

    ''' <summary>The print context the screen gave: school year, filter and teaching modality.</summary>
    Public ReadOnly Property AnoLetivo As Integer
    Public ReadOnly Property Filtro As Object
    Public ReadOnly Property Modalidade As ModalidadeDeEnsino

    Public Sub New()
        Height = 23
        Controls.Add(_botoes)
        Controls.Add(_texto)
    End Sub

    ''' <summary>Shows these reports' buttons, with the text (when given) before them.</summary>
    Public Sub PopulateForm(relatorios As IAmReportButton(), anoLetivo As Integer, filtro As Object, modalidade As ModalidadeDeEnsino, texto As String)
        _AnoLetivo = anoLetivo
        _Filtro = filtro
        _Modalidade = modalidade
        _texto.Text = texto
        _texto.Visible = Not String.IsNullOrEmpty(texto)
        MostraRelatorios(relatorios)
    End Sub

    Friend Sub MostraRelatorios(relatorios As IAmReportButton())
        _botoes.DisposeChildren()
        For Each r In relatorios
            Dim relatorio = r
            Dim b As New Button With {.Text = relatorio.Nome, .AutoSize = True, .Height = 21, .Margin = New Padding(2, 1, 2, 1),
                .BackColor = Color.Yellow, .Font = New Font("Tahoma", 8.25!, FontStyle.Bold)}
            _dicas.SetToolTip(b, relatorio.Titulo)
            AddHandler b.Click, Sub() Imprime(relatorio)
            _botoes.Controls.Add(b)
        Next
    End Sub

    Private Sub Imprime(relatorio As IAmReportButton)
        Dim dados = relatorio.DaDados()
        If dados Is Nothing OrElse dados.Rows.Count = 0 Then
            MyMsg.W("Não existem dados para imprimir.", "Impressões")
            Return
        End If
        Using documento As New ReportDocument With {.ReportTitle = relatorio.Titulo},
              pdf As New IO.MemoryStream()
            documento.SetDataSource(dados)
            documento.ExportToStream(ExportFormatType.PortableDocFormat).CopyTo(pdf)
            SendFile(pdf.ToArray(), relatorio.Nome & ".pdf", InovarMais.Core.Shared.DownloadContentType.PDF)
        End Using
    End Sub

End Class
