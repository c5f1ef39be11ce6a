' Stand-in for i9.ExcelManager.Extensions (the i9 library): a DataTable to an .xlsx and a sheet back to a
' DataTable, through ClosedXML.
Imports System.Runtime.CompilerServices
Imports ClosedXML.Excel

Namespace i9.ExcelManager

    Public Module Extensions

        ''' <summary>The table as a new workbook of one sheet: the title (when given) on the first row, then the
        ''' columns' names as a header row (unless semCabecalho), then the rows; numbers and dates keep their type.</summary>
        <Extension>
        Public Function ExportToNewXLSXByteArrayExcel(dt As DataTable, semCabecalho As Boolean, titulo As String) As Byte()
            Using wb As New XLWorkbook()
                Dim ws = wb.Worksheets.Add("Folha1")
                Dim linha = 1
                If Not String.IsNullOrEmpty(titulo) Then
                    ws.Cell(linha, 1).Value = titulo
                    ws.Cell(linha, 1).Style.Font.Bold = True
                    linha += 1
                End If
                Dim primeira = linha
                If Not semCabecalho Then
                    For c = 0 To dt.Columns.Count - 1
                        ws.Cell(linha, c + 1).Value = dt.Columns(c).ColumnName
                        ws.Cell(linha, c + 1).Style.Font.Bold = True
                    Next
                    linha += 1
                End If
                For Each r As DataRow In dt.Rows
                    For c = 0 To dt.Columns.Count - 1
                        ws.Cell(linha, c + 1).Value = Valor(r(c))
                    Next
                    linha += 1
                Next
                ws.Columns().AdjustToContents(primeira)
                Return Bytes(wb)
            End Using
        End Function

        ''' <summary>The first sheet as a table of text columns (see ExportSheetToDataTable); Nothing when it holds no data.</summary>
        Public Function ExportFirstSheetToDataTable(stream As IO.Stream, primeiraLinhaCabecalho As Boolean) As DataTable
            Using wb As New XLWorkbook(stream)
                Return Tabela(wb.Worksheet(1), primeiraLinhaCabecalho)
            End Using
        End Function

        ''' <summary>The named sheet as a table of text columns, one for each sheet column from A to the last used one:
        ''' with primeiraLinhaCabecalho the first row names the columns (else Column1, Column2 ...) and the rows
        ''' follow it. Nothing when the workbook has no such sheet; an empty table for an empty sheet. A stream that
        ''' is no workbook throws.</summary>
        Public Function ExportSheetToDataTable(stream As IO.Stream, nomeFolha As String, primeiraLinhaCabecalho As Boolean) As DataTable
            Using wb As New XLWorkbook(stream)
                Dim ws As IXLWorksheet = Nothing
                If Not wb.TryGetWorksheet(nomeFolha, ws) Then Return Nothing
                Return If(Tabela(ws, primeiraLinhaCabecalho), New DataTable(nomeFolha))
            End Using
        End Function

        Private Function Tabela(ws As IXLWorksheet, primeiraLinhaCabecalho As Boolean) As DataTable
            Dim ultimaLinha = ws.LastRowUsed(), ultimaColuna = ws.LastColumnUsed()
            If ultimaLinha Is Nothing Then Return Nothing
            Dim dt As New DataTable(ws.Name)
            Dim colunas = ultimaColuna.ColumnNumber(), linha = 1
            For c = 1 To colunas
                Dim nome = If(primeiraLinhaCabecalho, ws.Cell(1, c).GetFormattedString().Trim(), "")
                If nome = "" OrElse dt.Columns.Contains(nome) Then nome = "Column" & c
                dt.Columns.Add(nome, GetType(String))
            Next
            If primeiraLinhaCabecalho Then linha = 2
            For l = linha To ultimaLinha.RowNumber()
                Dim r = dt.NewRow()
                For c = 1 To colunas
                    r(c - 1) = ws.Cell(l, c).GetFormattedString()
                Next
                dt.Rows.Add(r)
            Next
            Return dt
        End Function

        Friend Function Valor(v As Object) As XLCellValue
            If v Is Nothing OrElse v Is DBNull.Value Then Return Blank.Value
            Select Case Type.GetTypeCode(v.GetType())
                Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return Convert.ToDouble(v)
                Case TypeCode.DateTime
                    Return DirectCast(v, Date)
                Case TypeCode.Boolean
                    Return DirectCast(v, Boolean)
            End Select
            Return v.ToString()
        End Function

        Friend Function Bytes(wb As XLWorkbook) As Byte()
            Using ms As New IO.MemoryStream()
                wb.SaveAs(ms)
                Return ms.ToArray()
            End Using
        End Function

    End Module

End Namespace
