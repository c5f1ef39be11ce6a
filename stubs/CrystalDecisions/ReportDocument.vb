' Stand-in for the Crystal Reports engine (CrystalDecisions.CrystalReports.Engine and CrystalDecisions.Shared): a report
' is its title, its parameters and the rows of its data source; exported, it is a plain PDF that lists them.

Namespace CrystalDecisions.Shared
    Public Enum ExportFormatType
        NoFormat
        CrystalReport
        RichText
        WordForWindows
        Excel
        PortableDocFormat
    End Enum
End Namespace

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class SummaryInfo
        Public Property ReportTitle As String = ""
    End Class

    Public Class ReportDocument
        Implements IDisposable

        Public ReadOnly Property SummaryInfo As New SummaryInfo
        Private ReadOnly _parametros As New List(Of KeyValuePair(Of String, Object))
        Private _dados As DataTable

        Public Sub SetDataSource(dados As DataTable)
            _dados = dados
        End Sub

        Public Sub SetParameterValue(nome As String, valor As Object)
            _parametros.RemoveAll(Function(p) p.Key = nome)
            _parametros.Add(New KeyValuePair(Of String, Object)(nome, valor))
        End Sub

        ''' <summary>The report as a PDF: the title, then a line per parameter, then a block per row of the data.</summary>
        Public Function ExportToStream(formato As CrystalDecisions.Shared.ExportFormatType) As IO.Stream
            If formato <> CrystalDecisions.Shared.ExportFormatType.PortableDocFormat Then Throw New NotSupportedException("Só PDF: " & formato.ToString())
            Dim linhas As New List(Of String) From {SummaryInfo.ReportTitle, ""}
            For Each p In _parametros
                linhas.Add(p.Key & ": " & Convert.ToString(p.Value))
            Next
            If _dados IsNot Nothing Then
                For Each r As DataRow In _dados.Rows
                    linhas.Add("")
                    For Each c As DataColumn In _dados.Columns
                        linhas.Add(Convert.ToString(r(c)))
                    Next
                Next
            End If
            Return New IO.MemoryStream(Pdf.Texto(linhas))
        End Function

        Public Sub Close()
            _dados = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>Writes lines of text as an A4 PDF (Helvetica, 60 lines a page, long lines wrapped).</summary>
    Friend Module Pdf
        Private Const LinhasPorPagina As Integer = 60
        Private Const Largura As Integer = 95

        Private Function Parte(linha As String) As IEnumerable(Of String)
            Dim res As New List(Of String)
            Dim resto = If(linha, "").Replace(vbCr, "")
            For Each l In resto.Split(ControlChars.Lf)
                Do While l.Length > Largura
                    Dim corte = l.LastIndexOf(" "c, Largura)
                    If corte <= 0 Then corte = Largura
                    res.Add(l.Substring(0, corte))
                    l = l.Substring(corte).TrimStart()
                Loop
                res.Add(l)
            Next
            Return res
        End Function

        Public Function Texto(linhas As IEnumerable(Of String)) As Byte()
            Dim todas = linhas.SelectMany(AddressOf Parte).ToList()
            Dim paginas = Enumerable.Range(0, Math.Max(1, CInt(Math.Ceiling(todas.Count / LinhasPorPagina)))).
                Select(Function(i) todas.Skip(i * LinhasPorPagina).Take(LinhasPorPagina).ToList()).ToList()
            Dim latin = Text.Encoding.GetEncoding(1252)
            Dim objetos As New List(Of Byte())
            Dim kids = String.Join(" ", paginas.Select(Function(p, i) (4 + 2 * i) & " 0 R"))
            objetos.Add(latin.GetBytes("<< /Type /Catalog /Pages 2 0 R >>"))
            objetos.Add(latin.GetBytes("<< /Type /Pages /Kids [" & kids & "] /Count " & paginas.Count & " >>"))
            objetos.Add(latin.GetBytes("<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>"))
            For Each p In paginas
                Dim conteudo As New Text.StringBuilder("BT /F1 10 Tf 12 TL 50 800 Td" & vbLf)
                For Each l In p
                    conteudo.Append("(" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") Tj T*" & vbLf)
                Next
                conteudo.Append("ET")
                Dim bytes = latin.GetBytes(conteudo.ToString())
                objetos.Add(latin.GetBytes("<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Resources << /Font << /F1 3 0 R >> >> /Contents " & (objetos.Count + 2) & " 0 R >>"))
                objetos.Add(latin.GetBytes("<< /Length " & bytes.Length & " >>" & vbLf & "stream" & vbLf).Concat(bytes).Concat(latin.GetBytes(vbLf & "endstream")).ToArray())
            Next
            Using ms As New IO.MemoryStream
                Dim escreve = Sub(s As String) ms.Write(latin.GetBytes(s), 0, latin.GetByteCount(s))
                escreve("%PDF-1.4" & vbLf)
                Dim posicoes As New List(Of Long)
                For i = 0 To objetos.Count - 1
                    posicoes.Add(ms.Position)
                    escreve((i + 1) & " 0 obj" & vbLf)
                    ms.Write(objetos(i), 0, objetos(i).Length)
                    escreve(vbLf & "endobj" & vbLf)
                Next
                Dim xref = ms.Position
                escreve("xref" & vbLf & "0 " & (objetos.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
                For Each p In posicoes
                    escreve(p.ToString("0000000000") & " 00000 n " & vbLf)
                Next
                escreve("trailer" & vbLf & "<< /Size " & (objetos.Count + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF")
                Return ms.ToArray()
            End Using
        End Function
    End Module

End Namespace
