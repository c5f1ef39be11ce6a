Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

Namespace InovarServices

    Partial Public Class Utils

        ''' <summary>One PDF holding the pages of the given PDFs, in their order (through PDFsharp).</summary>
        ''' <param name="origem">The screen that prints.</param>
        ''' <param name="fecharOrigens">True closes the given streams once joined.</param>
        Public Shared Function JuntarVariosPDFsNumSo(origem As Object, pdfs As List(Of System.IO.Stream), fecharOrigens As Boolean) As Byte()
            Using junto As New PdfDocument()
                For Each st In pdfs
                    If st.CanSeek Then st.Position = 0
                    Using parte = PdfReader.Open(st, PdfDocumentOpenMode.Import)
                        For Each pagina As PdfPage In parte.Pages
                            junto.AddPage(pagina)
                        Next
                    End Using
                    If fecharOrigens Then st.Dispose()
                Next
                Using ms As New System.IO.MemoryStream()
                    junto.Save(ms, False)
                    Return ms.ToArray()
                End Using
            End Using
        End Function

    End Class

End Namespace
