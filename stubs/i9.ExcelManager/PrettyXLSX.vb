' Stand-in for i9.ExcelManager.PrettyXLSX (the i9 library): a workbook written row by row, each cell with its
' column width, alignment and the columns it spans, through ClosedXML.
Imports ClosedXML.Excel

Namespace i9.ExcelManager

    Public Enum HorizontalAlignment
        Center
    End Enum

    Public Class PrettyXLSX
        Implements IDisposable

        ''' <summary>A cell of a row: its value, the columns it spans, its column's width in pixels, its alignment.</summary>
        Public Class Cell
            Public ReadOnly Property Valor As Object
            Public ReadOnly Property Colunas As Integer
            Public ReadOnly Property Largura As Short
            Public ReadOnly Property Alinhamento As HorizontalAlignment

            Public Sub New(valor As Object, colunas As Integer, largura As Short, alinhamento As HorizontalAlignment)
                Me.Valor = valor
                Me.Colunas = Math.Max(1, colunas)
                Me.Largura = largura
                Me.Alinhamento = alinhamento
            End Sub
        End Class

        Private ReadOnly _wb As New XLWorkbook()
        Private _folha As IXLWorksheet
        Private _linha As Integer

        ''' <summary>Starts the workbook's one sheet, under this name.</summary>
        Public Sub CreatSingleShet(nome As String)
            _folha = _wb.Worksheets.Add(nome)
            _linha = 0
        End Sub

        ''' <summary>Writes the next row: its cells from the column after colunaInicial on, in this font size.</summary>
        Public Sub AddRow(celulas As Cell(), tamanhoLetra As Integer, colunaInicial As Integer)
            _linha += 1
            Dim coluna = colunaInicial + 1
            For Each c In celulas
                Dim alvo = _folha.Range(_linha, coluna, _linha, coluna + c.Colunas - 1)
                If c.Colunas > 1 Then alvo.Merge()
                alvo.FirstCell().Value = Extensions.Valor(c.Valor)
                alvo.Style.Font.FontSize = tamanhoLetra
                alvo.Style.Alignment.Horizontal = CType([Enum].Parse(GetType(XLAlignmentHorizontalValues), c.Alinhamento.ToString()), XLAlignmentHorizontalValues)
                alvo.Style.Alignment.WrapText = True
                ' Excel counts a column's width in characters of about 7 pixels, plus 5 pixels of padding.
                If c.Colunas = 1 Then _folha.Column(coluna).Width = Math.Max(1, (c.Largura - 5) / 7.0)
                coluna += c.Colunas
            Next
        End Sub

        Public Function AsByteArray() As Byte()
            Return Extensions.Bytes(_wb)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            _wb.Dispose()
        End Sub

    End Class

End Namespace
