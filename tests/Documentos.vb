''' <summary>Reads the files the program hands to the user.</summary>
Public Module Documentos
    ''' <summary>The words of a PDF's pages, one page a line (through PdfPig).</summary>
    Public Function TextoDoPdf(caminho As String) As String
        Using doc = UglyToad.PdfPig.PdfDocument.Open(IO.File.ReadAllBytes(caminho))
            Return String.Join(vbLf, doc.GetPages().Select(Function(p) String.Join(" ", p.GetWords().Select(Function(w) w.Text))))
        End Using
    End Function
End Module
