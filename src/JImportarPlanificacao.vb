' Imports teaching-plan rows from an Excel sheet or a CSV file, validates them and hands the
' accepted rows to subscribers of ImportouPlanificacao. PopulateForm must run first, because it
' stores the base DTO that every imported row is cloned from. Each file handler resets the shared
' _aImportar list and _linhasComErro dictionary, then feeds every data row through AdicionaLinha,
' which validates, converts and rejects duplicates. btImportar_Click sends the list either
' directly or after a confirmation listing rejected lines. EnviaPlanificacao then closes the form,
' raises the event and detaches its handlers.
Imports i9.ExcelManager
Imports InovarMais.Core.Extensions.Data
Imports Microsoft.VisualBasic.FileIO
Imports InovarServices.DALDTOs

Public Class JImportarPlanificacao
    Const SHEET_NAME As String = "Planificacao"
    ''' <summary>
    ''' Template whose fields are deep-cloned into every imported row; set only by PopulateForm.
    ''' </summary>
    Dim _planificacaoBase As DTOPlanificacaoConteudos
    ''' <summary>
    ''' Created up front so btImportar_Click can call Any before any file is chosen.
    ''' </summary>
    Dim _aImportar As New List(Of DTOPlanificacaoConteudos)
    ''' <summary>
    ''' Maps a reported line number to its rejection reason; a later error for the same line
    ''' overwrites the earlier one. It stays Nothing until a file handler runs, which is harmless
    ''' because btImportar_Click exits on an empty _aImportar before reading it.
    ''' </summary>
    Dim _linhasComErro As Dictionary(Of Integer, String)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub PopulateForm(planificacaoBase As DTOPlanificacaoConteudos)
        ' Indexes 0 to 3 are read here and in both handlers, so ToExcelHeaders is expected to
        ' return at least four names.
        Dim headers = DTOPlanificacaoConteudos.ToExcelHeaders()
        _planificacaoBase = planificacaoBase

        lbTexto.Text = "Para importar a planificação deverá criar um ficheiro de Excel (*.xls) com o nome da folha '" & SHEET_NAME & "', em que a 1ª linha corresponde ao cabeçalho das colunas, com a seguinte estrutura: " & vbCrLf & vbCrLf &
            "  1ª Coluna » " & headers(0) & vbCrLf &
            "  2ª Coluna » " & headers(1) & vbCrLf &
            "  3ª Coluna » " & headers(2) & vbCrLf &
            "  4ª Coluna » " & headers(3) & vbCrLf &
            vbCrLf & "Se não conseguir importar o Excel, converta o ficheiro para CSV e use a opção 'Ficheiro CSV'"
    End Sub

#Region " Handlers "

    ''' <summary>
    ''' Only the dialog is opened here; the chosen file is processed in OpenFileDialogXLS_FileOk.
    ''' </summary>
    Private Sub txtFicheiro_Click(sender As Object, e As EventArgs) Handles txtFicheiro.Click
        OpenFileDialogXLS.Filter = "Ficheiros Excel (*.xls;*.xlsx)|*.xls;*.xlsx|Todos os ficheiros (*.*)|*.*"
        OpenFileDialogXLS.Multiselect = False

        OpenFileDialogXLS.ShowDialog()
    End Sub

    Private Sub OpenFileDialogXLS_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialogXLS.FileOk
        Try
            Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor

            _aImportar = New List(Of DTOPlanificacaoConteudos)
            _linhasComErro = New Dictionary(Of Integer, String)

            ' Preenche o nome do ficheiro
            Dim fileName As String = Me.OpenFileDialogXLS.File.FileName
            ' Clearing the CSV box leaves only the latest source shown.
            txtFicheiro.Text = fileName
            txtCSV.Text = ""

            Dim erro As String = ""
            Dim dt As DataTable = Nothing

            Try
                Using st As IO.Stream = Me.OpenFileDialogXLS.File.InputStream
                    dt = i9.ExcelManager.Extensions.ExportSheetToDataTable(st, SHEET_NAME, True)
                End Using
            Catch ex As Exception
                erro = "O ficheiro escolhido não é um ficheiro Excel XLS ou XLSX!"
            End Try

            ' A Nothing table with no read error is treated as the named sheet being absent.
            If String.IsNullOrWhiteSpace(erro) AndAlso dt Is Nothing Then erro = $"A folha {SHEET_NAME} não está presente no ficheiro!"

            ' Valida estrutura da folha
            If String.IsNullOrWhiteSpace(erro) AndAlso dt.Columns.Count < 4 Then erro = "O número de colunas não é o esperado!"

            ' Se existir erro nos dados iniciais
            If Not String.IsNullOrWhiteSpace(erro) Then
                _aImportar = New List(Of DTOPlanificacaoConteudos)
                txtFicheiro.Text = ""
                MyMsg.W(erro)
                Exit Sub
            End If

            ' Valida linhas
            Dim headers = DTOPlanificacaoConteudos.ToExcelHeaders()
            Dim totalColunas = dt.Columns.Count
            ' 1-based position in dt.Rows, incremented before the skip test, so skipped rows still
            ' count toward the numbers reported to the user.
            Dim numLinha As Integer = 0
            For Each row As DataRow In dt.Rows
                numLinha += 1

                ' Missing cells fall back to an empty string. The header test below compares only
                ' the first cell and is case-sensitive, unlike the CSV path.
                Dim primeiraCelula = row.Try(0, "")

                ' Ignora as linhas que começam com o cabeçalho ou com vazios
                If String.IsNullOrWhiteSpace(primeiraCelula) OrElse primeiraCelula = headers(0) Then Continue For

                Dim conteudo = row.Try(Of String)(1, "")
                Dim subConteudo = row.Try(Of String)(2, "")
                Dim totalSumarios = row.Try(Of String)(3, "")

                AdicionaLinha(numLinha, primeiraCelula, conteudo, subConteudo, totalSumarios)
            Next

        Catch ex As Exception
            _aImportar = New List(Of DTOPlanificacaoConteudos)
            txtFicheiro.Text = ""
            MyMsg.W("Ocorreu um erro enquanto tentava ler o ficheiro." & vbCrLf & ex.Message)
        Finally
            Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only the dialog is opened here; the chosen file is processed in OpenFileDialogCSV_FileOk.
    ''' </summary>
    Private Sub txtCSV_Click(sender As Object, e As EventArgs) Handles txtCSV.Click
        OpenFileDialogCSV.Filter = "Ficheiros CSV (*.csv)|*.csv|Todos os ficheiros (*.*)|*.*"
        OpenFileDialogCSV.Multiselect = False

        OpenFileDialogCSV.ShowDialog()
    End Sub

    Private Sub OpenFileDialogCSV_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialogCSV.FileOk
        Try
            Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor

            _aImportar = New List(Of DTOPlanificacaoConteudos)
            _linhasComErro = New Dictionary(Of Integer, String)

            Dim fileName As String = Me.OpenFileDialogCSV.File.FileName
            txtFicheiro.Text = ""
            txtCSV.Text = Me.OpenFileDialogCSV.File.OriginalFileName

            Using parser As New TextFieldParser(fileName) With {
                .TextFieldType = FieldType.Delimited
            }
                ' Delimiter sniffing on the first 80 characters: any quote or comma selects comma
                ' with quoted fields, otherwise semicolon. For example, "1;Álgebra;Equações;12" is
                ' split on semicolons, but "1,Álgebra,Equações,12" is split on commas.
                Dim iniciaComAspas As String = parser.PeekChars(80)
                If iniciaComAspas.Contains("""") OrElse iniciaComAspas.Contains(",") Then
                    parser.Delimiters = {","}
                    parser.HasFieldsEnclosedInQuotes = True
                Else
                    parser.Delimiters = {";"}
                    parser.HasFieldsEnclosedInQuotes = False
                End If

                Dim currentLine As String()
                Dim headers = DTOPlanificacaoConteudos.ToExcelHeaders()
                While Not parser.EndOfData
                    Try
                        ' Read before ReadFields, so the number is that of the record about to be
                        ' parsed rather than the following line.
                        Dim numLinha = CInt(parser.LineNumber)
                        currentLine = parser.ReadFields()

                        ' Records with fewer than four fields are rejected; extra fields are
                        ' ignored.
                        If currentLine.Length >= 4 Then
                            ' Ignora a linha do cabeçalho
                            If currentLine(0).ToLower = headers(0).ToLower AndAlso currentLine(1).ToLower = headers(1).ToLower AndAlso currentLine(2).ToLower = headers(2).ToLower AndAlso currentLine(3).ToLower = headers(3).ToLower Then Continue While

                            Dim numeroOrdem = currentLine(0)
                            Dim conteudo = currentLine(1)
                            Dim subConteudo = currentLine(2)
                            Dim totalSumarios = currentLine(3)

                            AdicionaLinha(numLinha, numeroOrdem, conteudo, subConteudo, totalSumarios)
                        Else
                            _linhasComErro(numLinha) = "Não tem todos os campos necessários"
                        End If
                    Catch ex As MalformedLineException
                        ' A malformed record is logged under its own line number, and parsing
                        ' continues with the next record.
                        _linhasComErro(CInt(ex.LineNumber)) = ex.Message
                    End Try
                End While
            End Using

        Catch ex As Exception
            _aImportar = New List(Of DTOPlanificacaoConteudos)
            txtCSV.Text = ""
            MyMsg.W("Ocorreu um erro enquanto tentava ler o ficheiro." & vbCrLf & ex.Message)
        Finally
            Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub btImportar_Click(sender As Object, e As EventArgs) Handles btImportar.Click
        If Not _aImportar.Any Then
            MyMsg.W("Não há dados a importar", "Aviso")
            Exit Sub
        End If

        ' Rejected lines are not blocking; the user may still import the valid ones.
        If _linhasComErro.Any Then
            ' Se tiver linhas com erro tem de confirmar antes de importar
            Dim msg As String = "As seguintes linhas não serão importadas:" & vbCrLf

            For Each keyVal In _linhasComErro
                msg &= $" * Linha {keyVal.Key}: {keyVal.Value}{vbCrLf}"
            Next

            msg &= vbCrLf & vbCrLf & "Deseja continuar com a importação?"

            ' EnviaPlanificacao is passed as the callback, so in this branch sending happens only
            ' through the dialog's response.
            MyMsg.YN(msg, "Aviso", AddressOf EnviaPlanificacao)
        Else
            EnviaPlanificacao()
        End If
    End Sub

#End Region


#Region " Funções "

    Private Sub EnviaPlanificacao()
        ' The form is closed and disposed before the event is raised; subscribers still receive
        ' the list because the field reference is passed directly.
        Me.Close()
        Me.Dispose()
        RaiseEvent ImportouPlanificacao(_aImportar)

        ' Removes every subscriber so the disposed form keeps no references to them.
        DisposeHandlers()
    End Sub

#End Region

#Region " Auxliares "

    Private Sub AdicionaLinha(numLinha As Integer, numeroOrdem As String, conteudo As String, subConteudo As String, totalSumarios As String)

        ' Validation runs first, so the CInt calls below only ever see positive integer text. For
        ' example, ("3","Álgebra","","12") becomes NumeroOrdem 3 and TotalSumarios 12.
        Dim erro = ValidaLinha(numeroOrdem, conteudo, subConteudo, totalSumarios)

        If String.IsNullOrWhiteSpace(erro) Then
            Dim i_num As Integer = CInt(numeroOrdem)
            Dim i_totalSumarios As Integer = CInt(totalSumarios)
            ' A duplicate is reported under this row's line number, and the earlier row with the
            ' same data is kept.
            If Not AdicionaPlanificacao(i_num, conteudo, subConteudo, i_totalSumarios) Then _linhasComErro(numLinha) = "Dados duplicados"
        Else
            _linhasComErro(numLinha) = erro
        End If
    End Sub

    ''' <summary>
    ''' Cria DTOPlanificacaoConteudos e adiciona à coleção
    ''' </summary>
    ''' <param name="totalSumarios"></param>
    ''' <returns>Devolve False se a linha já existia e True se foi adicionado</returns>
    Private Function AdicionaPlanificacao(numeroOrdem As Integer, ByVal conteudo As String, ByVal subConteudo As String, totalSumarios As Integer) As Boolean

        ' Cloning gives each row its own copy of the base fields, so later edits to one row do not
        ' affect the others.
        Dim novo = InovarMais.Core.Extensions.Objects.DeepClone(_planificacaoBase)
        novo.NumeroOrdem = numeroOrdem
        novo.Conteudo = conteudo
        novo.SubConteudo = subConteudo
        novo.TotalSumarios = totalSumarios


        ' A duplicate means the same order number, or the same content and sub-content ignoring
        ' case. With (1,"Álgebra","Equações") already present, (2,"ÁLGEBRA","equações") and
        ' (1,"Geometria","") are both rejected.
        If _aImportar.Any(Function(x) x.NumeroOrdem = numeroOrdem OrElse (x.Conteudo.ToLower = conteudo.ToLower AndAlso x.SubConteudo.ToLower = subConteudo.ToLower)) Then Return False

        _aImportar.Add(novo)

        Return True
    End Function


    ''' <summary>
    ''' Valida a linha e devolve o erro
    ''' </summary>
    ''' <returns>Se vazio, não tem erro</returns>
    Private Function ValidaLinha(numeroOrdem As String, conteudo As String, subConteudo As String, totalSumarios As String) As String
        ' Checks run in order and the first failure is returned; the sub-content may be empty.
        Dim erro As String = ""

        ' Valida preenchimento
        If String.IsNullOrWhiteSpace(numeroOrdem) OrElse String.IsNullOrWhiteSpace(conteudo) OrElse String.IsNullOrWhiteSpace(totalSumarios) Then Return "Falta preencher dados"

        ' Valida formato numero
        If Not IsNumeric(numeroOrdem) OrElse Not IsNumeric(totalSumarios) Then Return "Formato inválido nos dados numéricos"

        ' Valida dominio
        Dim i_num As Integer
        ' Zero and negative values are rejected, so "0" returns this message.
        If Not Integer.TryParse(numeroOrdem, i_num) OrElse i_num <= 0 Then Return "Número de ordem inválido"

        Dim i_totalSumarios As Integer
        If Not Integer.TryParse(totalSumarios, i_totalSumarios) OrElse i_totalSumarios <= 0 Then Return "Tempos letivos inválido"


        Return ""
    End Function

#End Region


#Region " Dispose "

    Private Sub DisposeHandlers()
        If (Not ImportouPlanificacaoEvent Is Nothing) Then
            ' Each delegate in the invocation list is removed one by one, which empties the event.
            For Each d As [Delegate] In ImportouPlanificacaoEvent.GetInvocationList()
                RemoveHandler Me.ImportouPlanificacao, DirectCast(d, ImportouPlanificacaoEventHandler)
            Next
        End If
    End Sub

#End Region
    ''' <summary>
    ''' Raised with the accumulated _aImportar list, which holds only rows that passed validation
    ''' and the duplicate check.
    ''' </summary>
    Public Event ImportouPlanificacao(planificacoes As IEnumerable(Of DTOPlanificacaoConteudos))
End Class
