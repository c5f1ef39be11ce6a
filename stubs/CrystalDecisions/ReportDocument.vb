' Stand-in for CrystalDecisions.CrystalReports.Engine.ReportDocument (Crystal Reports): a plain renderer.
' A report is its title, its parameters (shown as "name: value" lines under the title) and its rows (a
' DataTable, drawn as a table headed by the columns' captions); it is exported to a PDF with PDFsharp.
Imports CrystalDecisions.Shared
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Implements IDisposable

        ''' <summary>The heading of the report's first page.</summary>
        Public Property ReportTitle As String = ""

        Private _dados As DataTable
        Private ReadOnly _parametros As New List(Of KeyValuePair(Of String, String))

        ''' <summary>The report's rows.</summary>
        Public Sub SetDataSource(dados As DataTable)
            _dados = dados
        End Sub

        ''' <summary>Sets a parameter; parameters are shown under the title in the order first set.</summary>
        Public Sub SetParameterValue(nome As String, valor As Object)
            Dim par = New KeyValuePair(Of String, String)(nome, Texto(valor))
            Dim i = _parametros.FindIndex(Function(p) p.Key = nome)
            If i >= 0 Then _parametros(i) = par Else _parametros.Add(par)
        End Sub

        ''' <summary>The report as a PDF, read from its start.</summary>
        Public Function ExportToStream(formato As ExportFormatType) As System.IO.Stream
            Dim ms As New System.IO.MemoryStream()
            Using doc As PdfDocument = Desenha()
                doc.Save(ms, False)
            End Using
            ms.Position = 0
            Return ms
        End Function

        Public Sub Close()
            _dados = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

#Region "Drawing"

        Private Const MARGEM As Double = 36, LETRA As Double = 9, ESPACO As Double = 4, ALTURA As Double = LETRA + 3

        Private _doc As PdfDocument, _pagina As PdfPage, _g As XGraphics, _y As Double

        Private Function Desenha() As PdfDocument
            Fontes.Regista()
            Dim normal As New XFont("Segoe WP", LETRA), negrito As New XFont("Segoe WP", LETRA, XFontStyleEx.Bold), titulo As New XFont("Segoe WP", 14, XFontStyleEx.Bold)
            Dim colunas = If(_dados Is Nothing, New List(Of DataColumn), _dados.Columns.Cast(Of DataColumn).ToList())
            _doc = New PdfDocument()
            _doc.Info.Title = ReportTitle
            ' A wide table goes on landscape pages.
            NovaPagina(colunas.Count > 6)
            Dim largura = _pagina.Width.Point - 2 * MARGEM

            For Each l In Quebra(ReportTitle, titulo, largura)
                Escreve(l, titulo, 18)
            Next
            _y += ESPACO
            For Each p In _parametros
                For Each l In Quebra(p.Key & ": " & p.Value, normal, largura)
                    Escreve(l, normal, ALTURA)
                Next
            Next

            If colunas.Any Then
                _y += ESPACO
                ' Each column's width follows its longest text (counted up to 60 characters).
                Dim pesos = colunas.Select(Function(c) 4 + Math.Min(60, Math.Max(c.Caption.Length, _dados.Rows.Cast(Of DataRow).Select(Function(r) Texto(r(c)).Length).DefaultIfEmpty(0).Max()))).ToList()
                Dim larguras = pesos.Select(Function(p) largura * p / pesos.Sum()).ToList()
                Dim cabecalho = colunas.Select(Function(c) c.Caption).ToList()
                Dim desenhaCabecalho As Action = Sub() DesenhaLinha(cabecalho, larguras, negrito, Nothing)
                desenhaCabecalho()
                For Each r As DataRow In _dados.Rows
                    DesenhaLinha(colunas.Select(Function(c) Texto(r(c))).ToList(), larguras, normal, desenhaCabecalho)
                Next
            End If
            _g.Dispose()
            Return _doc
        End Function

        ''' <summary>One row of the table, its cells' text wrapped. A row that would pass the page's foot starts the next
        ''' page, under the headers again (a row taller than a page is split instead).</summary>
        Private Sub DesenhaLinha(celulas As List(Of String), larguras As List(Of Double), fonte As XFont, cabecalho As Action)
            Dim linhas = celulas.Select(Function(t, i) Quebra(t, fonte, larguras(i) - ESPACO)).ToList()
            Dim total = linhas.Max(Function(l) l.Count)
            For i = 0 To total - 1
                Dim precisa = If(i = 0 AndAlso total * ALTURA < Fundo() - 3 * MARGEM, total, 1) * ALTURA
                If cabecalho IsNot Nothing AndAlso _y + precisa > Fundo() Then
                    NovaPagina(_pagina.Orientation = PdfSharp.PageOrientation.Landscape)
                    cabecalho()
                End If
                Dim x = MARGEM
                For c = 0 To celulas.Count - 1
                    If i < linhas(c).Count Then _g.DrawString(linhas(c)(i), fonte, XBrushes.Black, New XRect(x, _y, larguras(c), ALTURA), XStringFormats.TopLeft)
                    x += larguras(c)
                Next
                _y += ALTURA
            Next
            _y += 2
            _g.DrawLine(If(cabecalho Is Nothing, XPens.Black, XPens.LightGray), MARGEM, _y, _pagina.Width.Point - MARGEM, _y)
            _y += 2
        End Sub

        Private Sub Escreve(texto As String, fonte As XFont, altura As Double)
            If _y + altura > Fundo() Then NovaPagina(_pagina.Orientation = PdfSharp.PageOrientation.Landscape)
            _g.DrawString(texto, fonte, XBrushes.Black, New XRect(MARGEM, _y, _pagina.Width.Point - 2 * MARGEM, altura), XStringFormats.TopLeft)
            _y += altura
        End Sub

        Private Sub NovaPagina(deitada As Boolean)
            _g?.Dispose()
            _pagina = _doc.AddPage()
            _pagina.Size = PdfSharp.PageSize.A4
            If deitada Then _pagina.Orientation = PdfSharp.PageOrientation.Landscape
            _g = XGraphics.FromPdfPage(_pagina)
            _y = MARGEM
        End Sub

        Private Function Fundo() As Double
            Return _pagina.Height.Point - MARGEM
        End Function

        ''' <summary>The text in lines that fit the width: split at its line breaks, then between words, a longer word where it must.</summary>
        Private Function Quebra(texto As String, fonte As XFont, largura As Double) As List(Of String)
            Dim res As New List(Of String)
            For Each paragrafo In texto.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(ChrW(10))
                Dim atual = ""
                For Each palavra In paragrafo.Split(" "c)
                    Dim tentativa = If(atual = "", palavra, atual & " " & palavra)
                    If _g.MeasureString(tentativa, fonte).Width <= largura Then
                        atual = tentativa
                        Continue For
                    End If
                    If atual <> "" Then res.Add(atual)
                    atual = palavra
                    While atual.Length > 1 AndAlso _g.MeasureString(atual, fonte).Width > largura
                        Dim n = atual.Length - 1
                        While n > 1 AndAlso _g.MeasureString(atual.Substring(0, n), fonte).Width > largura
                            n -= 1
                        End While
                        res.Add(atual.Substring(0, n))
                        atual = atual.Substring(n)
                    End While
                Next
                res.Add(atual)
            Next
            Return res
        End Function

        Private Shared Function Texto(valor As Object) As String
            If valor Is Nothing OrElse valor Is DBNull.Value Then Return ""
            If TypeOf valor Is Date Then Return DirectCast(valor, Date).ToString("dd-MM-yyyy")
            Return valor.ToString()
        End Function

#End Region

    End Class

    ''' <summary>The fonts PDFsharp draws with: Segoe WP, shipped with PDFsharp, whatever family is asked for.</summary>
    Friend Class Fontes
        Implements IFontResolver

        Private Shared ReadOnly _trinco As New Object

        Public Shared Sub Regista()
            SyncLock _trinco
                If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New Fontes
            End SyncLock
        End Sub

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Return New FontResolverInfo(If(bold, "SegoeWPBold", "SegoeWP"))
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
            Return If(faceName = "SegoeWPBold", PdfSharp.WPFonts.FontDataHelper.SegoeWPBold, PdfSharp.WPFonts.FontDataHelper.SegoeWP)
        End Function
    End Class

End Namespace
