' Edits the instruments and per-period weights of one evaluation domain. A grid lists the
' instruments, with one sum label per period and six "remaining" labels for the leftover share of
' periods one to three. PopulateForm must run first: it binds the domain object p, tags every
' label, fills the grid and draws the totals, and all later handlers read and change that same p.
' Grid rows and cells carry the instrument and weight objects in their Tag, so edits made through
' the weight, date and remaining popups change p directly and then redraw the affected labels.
' Each change raises UpdatePesos, and adding, removing or re-dating an instrument also emits a
' LogDominio through OnGerouLog.
Imports System.Drawing
Imports Gizmox.WebGUI.Forms
Imports InovarServices.CriteriosDeAvaliacao
Imports InovarServices.CriteriosDeAvaliacao.Models
Imports InovarServices.ModelosDeInstrumentosDeAvaliacao
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports InovarAlunos.EmbeddedResources
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO
Imports System.Linq
Imports System.Collections.Generic

Public Class ConfigurarCriteriosDominio
    Inherits UserControlBase
    ''' <summary>
    ''' Raised after any change to instruments, dates, instrument weights or the domain weight; it
    ''' carries no data.
    ''' </summary>
    Public Event UpdatePesos()

#Region "Callback"

    ''' <summary>
    ''' Domain being edited, set by PopulateForm and changed in place by every edit handler, so the
    ''' object the caller passed in holds the edits.
    ''' </summary>
    Private p As DomoniosCriteriosAvaliacao
    ''' <summary>
    ''' Year id handed to the instrument picker in btnAdd_Click.
    ''' </summary>
    Private idAno As Integer

#End Region

    ''' <summary>
    ''' Evento invocado quando se gera um registo Log 
    ''' </summary>
    Public OnGerouLog As Action(Of LogDominio)

#Region "Labels para escrever a soma dos pesos por período"
    ''' <summary>
    ''' Each Tag holds its period number (1 to 3) so MostrarContas(periodo) can find the matching
    ''' label.
    ''' </summary>
    Private lblsSum As List(Of Label)
#End Region

#Region "Label com as percentagens de cada tema por período"

    ''' <summary>
    ''' The list only serves to attach lblRemaning_Click to each of the six remaining labels.
    ''' </summary>
    Private lblsRemaing As List(Of Label)

#End Region

#Region "Estado inicial, Não mudar"

    ''' <summary>
    ''' True while PopulateForm loads values, so the TextChanged raised by setting the domain weight
    ''' does not start the change check.
    ''' </summary>
    Private populating As Boolean = False

#End Region

    Private j As JInserirPesosEspecial
    ''' <summary>
    ''' Target cell of the weight popup, shared by MostraPopUpEditarPesos, AtualizaValor and
    ''' LimpaCoresColuna; AtualizaValor moves it after each accepted value.
    ''' </summary>
    Private cenasDoPopUp As Cenas


    ''' <summary>
    ''' Slot number (1 to 6) of the remaining label being edited; it matches the keys of GetLabel
    ''' and the cases of the remaining getter and setter.
    ''' </summary>
    Private labelSelecionada As Integer
    Private periodoSelecionado As Integer

    ''' <summary>
    ''' When False, SetState has locked the control, and cell clicks and remaining-label clicks are
    ''' ignored.
    ''' </summary>
    Private state As Boolean = True

#Region "Interface"

    Public Sub SetState(estado As Boolean)
        state = estado
        Me.btnAdd.Enabled = estado
        Me.txtPesoDminio.ReadOnly = Not estado
    End Sub

    ''' <summary>
    ''' Must run before any other member, because it sets p and lblsSum, which every handler and
    ''' MostrarContas dereference. The Tags set here are the only way the label handlers learn their
    ''' period or slot: slot 1 maps to period 1, slots 2 and 3 to period 2, and slots 4 to 6 to
    ''' period 3.
    ''' </summary>
    Public Sub PopulateForm(p As DomoniosCriteriosAvaliacao, idAno As Integer)
        cenasDoPopUp = New Cenas()
        populating = True
        Me.p = p
        Me.idAno = idAno
        Me.lblDominio.Text = p.Dominio
        Me.txtPesoDminio.Validator = Utils.PositiveDecimal()
        Me.txtPesoDminio.Text = p.Peso.ToString()

        lblSumPeriodoUm.Tag = 1
        lblSumPeriodoDois.Tag = 2
        lblSumPeriodoTres.Tag = 3

        lblRemaningPeriodoUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 1, .NumeroDaLabel = 1}
        lblRemaningPeriodoDoisUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 2, .NumeroDaLabel = 2}
        lblRemaningPeriodoDoisDois.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 2, .NumeroDaLabel = 3}
        lblRemaningPeriodoTresUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 3, .NumeroDaLabel = 4}
        lblRemaningPeriodoTresDois.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 3, .NumeroDaLabel = 5}
        lblRemaningPeriodoTresTres.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 3, .NumeroDaLabel = 6}
        SetLabelSize()

        lblsSum = New List(Of Label) From {lblSumPeriodoUm, lblSumPeriodoDois, lblSumPeriodoTres}

        lblsRemaing = New List(Of Label) From {lblRemaningPeriodoUm, lblRemaningPeriodoDoisUm, lblRemaningPeriodoTresUm, _
                                               lblRemaningPeriodoDoisDois, lblRemaningPeriodoTresDois, lblRemaningPeriodoTresTres}
        lblsRemaing.ForEach(Sub(x) AddHandler x.Click, AddressOf lblRemaning_Click)

        ' FillDataGrid already refreshes the remaining labels, but the per-period sum labels are
        ' only drawn by the three MostrarContas(n) calls that follow.
        FillDataGrid(p.Instrumentos)
        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)

        populating = False
    End Sub

    ''' <summary>
    ''' Matches the footer label widths to the grid columns so each sum and remaining value sits
    ''' under its column.
    ''' </summary>
    Private Sub SetLabelSize()
        Me.lblRPUM.Width = Me.dgtNum.Width
        Me.lblRPDOIS.Width = Me.dgtNum.Width
        Me.lblRPTRES.Width = Me.dgtNum.Width

        Me.lblRemaningPeriodoUm.Width = Me.dgt1P.Width
        Me.lblRemaningPeriodoDoisUm.Width = Me.dgt1P.Width
        Me.lblRemaningPeriodoTresUm.Width = Me.dgt1P.Width

        Me.lblRemaningPeriodoDoisDois.Width = Me.dgt2P.Width
        Me.lblRemaningPeriodoTresDois.Width = Me.dgt2P.Width

        Me.lblRemaningPeriodoTresTres.Width = Me.dgt3P.Width

        Me.lblSumPeriodoUm.Width = Me.dgt1P.Width
        Me.lblSumPeriodoDois.Width = Me.dgt2P.Width
        Me.lblSumPeriodoTres.Width = Me.dgt3P.Width

        Me.lblsPading.Width = Me.dgtIntervaloDeDatas.Width + Me.dgtNum.Width

    End Sub

#End Region

#Region "Add Fonte"
    ''' <summary>
    ''' The picker reports the chosen instruments through EscolheuInstrumentos, and UpdateList
    ''' appends them to the grid and to p.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim xForm As New JSelecionarInstrumentosDeAvaliacao()
        xForm.PopulateForm(idAno)
        AddHandler xForm.EscolheuInstrumentos, AddressOf UpdateList
        xForm.ShowDialog()
    End Sub
#End Region

#Region "Fill Data Grid"


    ''' <summary>
    ''' Each row stores its instrument in the row Tag, and each period cell's Tag holds that
    ''' instrument's weight object for that period, or Nothing if there is none. RenderValorCelula
    ''' later reads Peso from those tags, so every instrument needs weights for all three periods.
    ''' </summary>
    Private Sub FillDataGrid(l As List(Of InstrumentosCriterios))
        dgcApagar.Image = MyResources.GetIcon(MyResourcesIcons.Delete)

        l.ForEach(Sub(x)
                      Dim text As String = ""
                      ' The date range is shown only when both dates exist; with only one date the
                      ' cell stays empty.
                      If x.DataFim.HasValue Then
                          If x.DataInico.HasValue Then
                              text = InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(x.DataInico, "") & " - " & InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(x.DataFim, "")
                          End If
                      End If
                      DGInstrumentosDeAvaliacao.Rows.Add(x.Instrumento, text)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgt1P.Index).Tag = x.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgt2P.Index).Tag = x.Pesos.FirstOrDefault(Function(p) p.Periodo = 2)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgt3P.Index).Tag = x.Pesos.FirstOrDefault(Function(p) p.Periodo = 3)
                      DGInstrumentosDeAvaliacao.LastRow().Tag = x
                  End Sub)

        ActualizaPesos()
        MostrarContas()
    End Sub

    ''' <summary>
    ''' New rows get only the name. Their weight cells stay blank, which is what FormatToShow shows
    ''' for the zero weights from CriaInstrumentoPeriodo, so no render is needed. Each instrument is
    ''' added to p and logged separately.
    ''' </summary>
    Private Sub UpdateList(l As List(Of Instrumento))
        l.ForEach(Sub(x)
                      DGInstrumentosDeAvaliacao.Rows.Add(x.Nome)
                      Dim i As InstrumentosCriterios = CriaInstrumentoPeriodo(x, 3)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgt1P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgt2P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 2)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgt3P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 3)
                      DGInstrumentosDeAvaliacao.LastRow().Tag = i
                      p.Instrumentos.Add(i)
                      SetLog(AccaoDominio.CriarInstrumento, x.CodigoInstrumento, x.Nome)
                  End Sub)
        DGInstrumentosDeAvaliacao.Update()
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' For numeroDePeriodos = 3, the weight list holds periods 1, 2 and 3, each with Peso 0.
    ''' </summary>
    Private Function CriaInstrumentoPeriodo(x As Instrumento, numeroDePeriodos As Integer) As InstrumentosCriterios
        Dim listPesoPoPeriodos As New List(Of PesoIntrumentoPerido)
        For i As Integer = 1 To numeroDePeriodos
            listPesoPoPeriodos.Add(New PesoIntrumentoPerido() With {.Periodo = i, .Peso = 0})
        Next
        Return New InstrumentosCriterios() With {.CodigoIntrumento = x.CodigoInstrumento.ToString, .Instrumento = x.Nome, .Pesos = listPesoPoPeriodos}
    End Function
#End Region

#Region "Custom Style JS"

    ''' <summary>
    ''' Columns are made unsortable because rows are addressed by index (cenasDoPopUp.Linha,
    ''' ApagaLinha). The period columns get the numeric alignment and the other columns get the text
    ''' alignment.
    ''' </summary>
    Public Sub AplyCustomStyle()
        Styler.ForceApply(DGInstrumentosDeAvaliacao)
        Styler.ForceApply(btnAdd)
        Me.DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50
        Me.DGInstrumentosDeAvaliacao.BorderColor = Drawing.Color.Silver
        Dim numeric As Integer() = {dgtNum.Index, dgt1P.Index, dgt2P.Index, dgt3P.Index}
        Dim numAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft
        Dim txtAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleCenter
        For Each col As DataGridViewColumn In DGInstrumentosDeAvaliacao.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.HeaderCell.Style.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, 0)
            col.HeaderCell.Style.ForeColor = Color.FromArgb(64, 64, 64)
            col.DefaultCellStyle.Alignment = If(numeric.Contains(col.Index), numAlignment, txtAlignment)
            col.DefaultCellStyle.ForeColor = Color.FromArgb(64, 64, 64)
        Next

        DGInstrumentosDeAvaliacao.Update()
    End Sub

#End Region

#Region "Edit Pesos"

    ''' <summary>
    ''' The checks run in order: locked state, then clicks that SkipCellClick rejects, then columns
    ''' that cannot be edited. The delete column asks for confirmation and passes the row index to
    ''' ApagaLinha.
    ''' </summary>
    Private Sub DGInstrumentosDeAvaliacao_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGInstrumentosDeAvaliacao.CellClick
        If state = False Then
            Return
        End If
        If SkipCellClick(DGInstrumentosDeAvaliacao, e) Then
            Exit Sub
        End If
        If {dgtIntervaloDeDatas.Index, dgt1P.Index, dgt2P.Index, dgt3P.Index, dgcApagar.Index}.Contains(e.ColumnIndex) = False Then
            Return
        End If

        If e.ColumnIndex = dgcApagar.Index Then
            MyMsg.YN("Deseja remover o instrumento de avaliação selecionado?", New Action(Of Object)(AddressOf ApagaLinha), e.RowIndex)
        Else
            ' Column index 1 is taken as the date column and opens the date popup; the period
            ' columns open the weight popup.
            If e.ColumnIndex = 1 Then
                MostraPopUpEditarDatas()
            Else
                MostraPopUpEditarPesos(e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The row's Tag is read before the row is removed, and p.Instrumentos.Remove drops that same
    ''' object. Then the three period sums and the remaining labels are redrawn, and the removal is
    ''' logged with the code converted to an integer.
    ''' </summary>
    Private Sub ApagaLinha(rowIndex As Object)
        Dim r As Integer = CInt(rowIndex)
        Dim item As DataGridViewRow = DGInstrumentosDeAvaliacao.Rows.Item(r)
        Dim instrumento As InstrumentosCriterios = item.Tag
        DGInstrumentosDeAvaliacao.Rows.RemoveAt(r)
        Me.p.Instrumentos.Remove(instrumento)
        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        SetLog(AccaoDominio.RemocaoInstrumento, Utils.CInteger(instrumento.CodigoIntrumento), instrumento.Instrumento)
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Works on CurrentRow, and AtualizaData reads CurrentRow again when the popup answers, so the
    ''' current row must not change while the dialog is open.
    ''' </summary>
    Private Sub MostraPopUpEditarDatas()
        Dim row As DataGridViewRow = DGInstrumentosDeAvaliacao.CurrentRow
        Dim instrumento As InstrumentosCriterios = TryCast(row.Tag, InstrumentosCriterios)
        Dim pp As New JSelecionarDatas()
        pp.PopulateForm(If(instrumento.DataInico Is Nothing, "", InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataInico, "")),
                        If(instrumento.DataFim Is Nothing, "", InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataFim, "")))
        AddHandler pp.EscolheuDatas, AddressOf AtualizaData
        pp.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes the dates into the instrument, keeps the old cell text, shows the new range and logs
    ''' both old and new text. A missing start date leaves the cell empty even when an end date is
    ''' set.
    ''' </summary>
    Private Sub AtualizaData(d1 As Nullable(Of Date), d2 As Nullable(Of Date))
        Dim row As DataGridViewRow = DGInstrumentosDeAvaliacao.CurrentRow
        Dim instrumento As InstrumentosCriterios = TryCast(row.Tag, InstrumentosCriterios)
        instrumento.DataInico = d1
        instrumento.DataFim = d2
        Dim beforeValue As String = Utils.CString(row.Cells(dgtIntervaloDeDatas.Index).Value)
        row.Cells(dgtIntervaloDeDatas.Index).Value = If(d1 Is Nothing, "", InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataInico, "") &
                                                        " - " & InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataFim, ""))
        SetLog(AccaoDominio.AlterarDatasInstrumento, Utils.CInteger(instrumento.CodigoIntrumento), instrumento.Instrumento,
               "de '" & beforeValue & "' para '" & Utils.CString(row.Cells(dgtIntervaloDeDatas.Index).Value) & "'")
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Stores the clicked cell in cenasDoPopUp. Each value the popup reports through InserirPeso
    ''' goes to AtualizaValor, which writes it into that cell and moves on, and RemoveCores clears
    ''' the highlight in the current column.
    ''' </summary>
    Private Sub MostraPopUpEditarPesos(e As DataGridViewCellEventArgs)

        Dim colIndex As Integer = e.ColumnIndex
        Dim rowIndex As Integer = e.RowIndex
        Dim numeroDeRows = DGInstrumentosDeAvaliacao.Rows.Count


        Dim popup As New JInserirPesosEspecial
        popup.Text = "INTRODUZIR PESOS"
        popup.SetLabelText("Prima Enter depois de inserir cada peso.")

        cenasDoPopUp.Coluna = colIndex
        cenasDoPopUp.Linha = rowIndex

        Dim celula As DataGridViewCell = DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)
        Dim pesoPeriodo As PesoIntrumentoPerido = TryCast(celula.Tag, PesoIntrumentoPerido)

        Dim somaDosOutrosInstrumentos As Double = Me.p.RemaningPesoPorPeriodo(cenasDoPopUp.Coluna - 1) + pesoPeriodo.Peso

        popup.PopulateForm(AppItem.Inovar_Mais_Secundario)

        AddHandler popup.InserirPeso, AddressOf AtualizaValor
        AddHandler popup.RemoveCores, AddressOf LimpaCoresColuna

        popup.ShowDialog()
    End Sub

    ''' <summary>
    ''' Checks the new weight against the 100 limit of its period, stores it, and moves to the next
    ''' cell. Coluna - 1 is used as the period number, so the first period column is expected at
    ''' index 2.
    ''' </summary>
    Private Sub AtualizaValor(valor As String)
        Dim val As Double = CDbl(valor)

        Dim op As CriteriosDeAvaliacaoConfigCursos =
                CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.Inovar_Mais_Secundario)

        Dim celula As DataGridViewCell = DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)
        Dim pesoPeriodo As PesoIntrumentoPerido = TryCast(celula.Tag, PesoIntrumentoPerido)

        ' In PesoNotaFinal mode the typed value is relative to the final grade and is turned into
        ' a share of the domain. With p.Peso = 40, typing 10 gives 10 / 40 * 100 = 25; with a zero
        ' domain weight the value becomes 0.
        If op.Opcao = TipoDePercentagem.PesoNotaFinal Then
            val = If(p.Peso = 0,
                     0,
                     val / p.Peso * 100)
        End If

        ' Period total with the new value replacing the cell's old one: a total of 80 with the
        ' cell at 20 and val 25 gives 80 - 20 + 25 = 85.
        Dim somaDosOutrosInstrumentos As Double = Me.p.SomaPesoPorPeriodoComResto(cenasDoPopUp.Coluna - 1) _
                - pesoPeriodo.Peso + val

        ' The total is cut to its first 10 characters and parsed again so floating-point noise
        ' does not trip the limit. For example, 100.00000000001 becomes "100.000000", i.e. 100,
        ' which passes.
        Dim testeInputType As String = CStr(somaDosOutrosInstrumentos)
        somaDosOutrosInstrumentos = Convert.ToDouble(Decimal.Parse(testeInputType.Substring(0, Math.Min(10, testeInputType.Length))))

        ' On rejection the value is not stored and the target cell does not move.
        If somaDosOutrosInstrumentos > 100 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Exit Sub
        End If

        pesoPeriodo.Peso = val
        RenderValorCelula(cenasDoPopUp.Coluna, cenasDoPopUp.Linha)
        DGInstrumentosDeAvaliacao.CurrentCell = Nothing

        celula.Style.BackColor = Color.White
        ' Moves down the column. After the last row it wraps to row 0 and moves to the next period
        ' column, and after the third period it returns to the first. With 3 rows, accepting row 2
        ' of period 1 moves to row 0 of period 2.
        cenasDoPopUp.Linha = If(cenasDoPopUp.Linha + 1 = DGInstrumentosDeAvaliacao.Rows.Count, 0, cenasDoPopUp.Linha + 1)
        ' Called before the column advances, so it refreshes the sum of the period just edited.
        MostrarContas(cenasDoPopUp.Coluna - 1)
        If cenasDoPopUp.Linha = 0 Then
            cenasDoPopUp.Coluna += 1
        End If
        If cenasDoPopUp.Coluna > dgt3P.Index Then
            cenasDoPopUp.Coluna = dgt1P.Index
        End If
        ' Highlights the new target so the next entry visibly lands there.
        DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Style.BackColor = Color.FromArgb(192, 192, 255)
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Shows the stored domain-relative weight and, in brackets, the value p converts to the
    ''' domain's weight base; the tooltip carries the untruncated number.
    ''' </summary>
    Private Sub RenderValorCelula(colIndex As Integer, rowIndex As Integer)
        Dim celula As DataGridViewCell = DGInstrumentosDeAvaliacao.Rows(rowIndex).Cells(colIndex)
        Dim pesoPeriodo As PesoIntrumentoPerido = TryCast(celula.Tag, PesoIntrumentoPerido)


        celula.Value = FormatToShow(pesoPeriodo.Peso, p.ConverteValorParaBasePesoDominio(pesoPeriodo))
        celula.ToolTipText = FormatToShowToToolTip(pesoPeriodo.Peso, p.ConverteValorParaBasePesoDominio(pesoPeriodo))
    End Sub

    ''' <summary>
    ''' Redraws the three period cells of every row; this is needed after p.Peso changes, because
    ''' the bracketed values depend on it.
    ''' </summary>
    Private Sub ActualizaPesos()
        Dim collumns As Integer() = {dgt1P.Index, dgt2P.Index, dgt3P.Index}

        For Each row As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            Dim linha As Integer = row.Index
            collumns.ForEach(Sub(x) RenderValorCelula(x, linha))
        Next
    End Sub

    ''' <summary>
    ''' Turns a share of the domain into a share of the final grade: 25 within a domain of weight 40
    ''' gives 40 * 25 / 100 = 10. A zero domain weight gives 0.
    ''' </summary>
    Private Function ConversorBase(pesoNoDominio As Double, pesoDoDominio As Double) As Double

        If pesoDoDominio = 0 Then
            Return pesoDoDominio
        End If

        Dim toPercentage As Double = pesoDoDominio * pesoNoDominio / 100
        Return toPercentage
    End Function

    ''' <summary>
    ''' periodo must be 1, 2 or 3 so that a sum label with that Tag exists. Besides that sum, all
    ''' six remaining labels are redrawn whatever the period.
    ''' </summary>
    Private Sub MostrarContas(periodo As Integer)

        lblsSum.Where(Function(x) CInt(x.Tag) = periodo).FirstOrDefault().Text =
            FormatToShow(p.SomaPesoPorPeriodo(periodo), p.SomaPesoPorPeriodoParaBasePesoDominio(periodo))

        lblRemaningPeriodoUm.Text =
            FormatToShow(p.RemaningPeriodoUm, ConversorBase(p.RemaningPeriodoUm, p.Peso))
        lblRemaningPeriodoDoisUm.Text =
            FormatToShow(p.RemaningPeriodoDoisUm, ConversorBase(p.RemaningPeriodoDoisUm, p.Peso))
        lblRemaningPeriodoDoisDois.Text =
            FormatToShow(p.RemaningPeriodoDoisDois, ConversorBase(p.RemaningPeriodoDoisDois, p.Peso))
        lblRemaningPeriodoTresUm.Text =
            FormatToShow(p.RemaningPeriodoTresUm, ConversorBase(p.RemaningPeriodoTresUm, p.Peso))
        lblRemaningPeriodoTresDois.Text =
            FormatToShow(p.RemaningPeriodoTresDois, ConversorBase(p.RemaningPeriodoTresDois, p.Peso))
        lblRemaningPeriodoTresTres.Text =
            FormatToShow(p.RemaningPeriodoTresTres, ConversorBase(p.RemaningPeriodoTresTres, p.Peso))
    End Sub

    ''' <summary>
    ''' Redraws only the six remaining labels and leaves the sum labels as they are.
    ''' </summary>
    Private Sub MostrarContas()

        lblRemaningPeriodoUm.Text =
            FormatToShow(p.RemaningPeriodoUm, ConversorBase(p.RemaningPeriodoUm, p.Peso))
        lblRemaningPeriodoDoisUm.Text =
            FormatToShow(p.RemaningPeriodoDoisUm, ConversorBase(p.RemaningPeriodoDoisUm, p.Peso))
        lblRemaningPeriodoDoisDois.Text =
            FormatToShow(p.RemaningPeriodoDoisDois, ConversorBase(p.RemaningPeriodoDoisDois, p.Peso))
        lblRemaningPeriodoTresUm.Text =
            FormatToShow(p.RemaningPeriodoTresUm, ConversorBase(p.RemaningPeriodoTresUm, p.Peso))
        lblRemaningPeriodoTresDois.Text =
            FormatToShow(p.RemaningPeriodoTresDois, ConversorBase(p.RemaningPeriodoTresDois, p.Peso))
        lblRemaningPeriodoTresTres.Text =
            FormatToShow(p.RemaningPeriodoTresTres, ConversorBase(p.RemaningPeriodoTresTres, p.Peso))
    End Sub


    ''' <summary>
    ''' Clears the highlight only in the column currently held by cenasDoPopUp.
    ''' </summary>
    Private Sub LimpaCoresColuna()
        For Each row As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            row.Cells(cenasDoPopUp.Coluna).Style.BackColor = Color.White
        Next
    End Sub

    Private Sub LimpaCoresLabels()
        CleanLabel()
    End Sub

    ''' <summary>
    ''' Zero shows as empty. The original value keeps at most 7 characters (counted through LINQ)
    ''' plus "...", and the converted value keeps two decimals. For example, 33.333333 with p.Peso
    ''' 40 gives "33.3333...% (13.33%)".
    ''' </summary>
    Private Function FormatToShow(original As Double, convertido As Double) As String
        If original = 0 Then
            Return ""
        End If
        Dim oriStr = original.ToString()
        If oriStr.Count > 7 Then
            oriStr = oriStr.Substring(0, 7) & "..."
        End If
        Return "{0}% ({1}%)".FormatWith(oriStr, convertido.ToString("0.00"))
    End Function

    ''' <summary>
    ''' Same as FormatToShow, but the original value is not truncated.
    ''' </summary>
    Private Function FormatToShowToToolTip(original As Double, convertido As Double) As String
        If original = 0 Then
            Return ""
        End If
        Return "{0}% ({1}%)".FormatWith(original, convertido.ToString("0.00"))
    End Function

#End Region

    ''' <summary>
    ''' Tag of each remaining label, holding its period and its slot number from 1 to 6.
    ''' </summary>
    Private Class InformacaoParaGuardarNaLabel
        Public Periodo As Integer
        Public NumeroDaLabel As Integer
    End Class

    ''' <summary>
    ''' Row and column of the grid cell that the weight popup is currently writing to.
    ''' </summary>
    Private Class Cenas

        Public Property Coluna As Integer
        Public Property Linha As Integer

    End Class

    Private Sub txtPesoDminio_TextChanged(sender As Object, e As System.EventArgs) Handles txtPesoDminio.TextChanged
        If populating Then
            Return
        End If
        PesoDominiochanging()
    End Sub

    ''' <summary>
    ''' {0} is the line break and {1} is the new total of all domain weights.
    ''' </summary>
    Private Function GetPesoDominioChangedMessage(pesoTotal As Double) As String
        Dim message As String = "O somatório do peso dos dominios ultrapassa os 100%, atingindo os {1}%." _
                & "{0}As avaliações apuradas nunca excederão a nota máxima da escala. {0}{0}Deseja continuar?"
        Return String.Format(message, Environment.NewLine, pesoTotal)
    End Function

    ''' <summary>
    ''' Unparseable text and an unchanged value are ignored. The new total swaps this domain's old
    ''' weight for the typed one. For example, a total of 90 with this domain at 30, typing 45,
    ''' gives 105, so the user must confirm; declining restores the old text.
    ''' </summary>
    Private Sub PesoDominiochanging()
        Dim valor As Double
        If Not Double.TryParse(txtPesoDminio.Text, valor) Then
            Exit Sub
        End If
        If valor = p.Peso Then
            Exit Sub
        End If
        Dim pesoTotal As Double = p.GetPesoTotal()
        pesoTotal = pesoTotal - p.Peso + valor
        If pesoTotal > 100 Then
            MyMsg.YN(GetPesoDominioChangedMessage(pesoTotal), New Action(AddressOf PesoDominioChanged), New Action(AddressOf ResetPesoDominio))
        Else
            PesoDominioChanged()
        End If
    End Sub

    ''' <summary>
    ''' Setting the text fires TextChanged again, but the value then equals p.Peso, so
    ''' PesoDominiochanging returns at once.
    ''' </summary>
    Private Sub ResetPesoDominio()
        txtPesoDminio.Text = p.Peso.ToString()
    End Sub

    ''' <summary>
    ''' Converted figures depend on p.Peso, so every cell, period total and remaining label is redrawn.
    ''' </summary>
    Private Sub PesoDominioChanged()
        p.Peso = CDbl(txtPesoDminio.Text)
        ActualizaPesos()
        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Opens the weight popup for the clicked remaining label, remembers its slot and period, and
    ''' highlights it. Values come back through HandlerRemaning, and RemoveCores clears all six
    ''' highlights.
    ''' </summary>
    Private Sub lblRemaning_Click(sender As Object, e As EventArgs)
        If state = False Then
            Return
        End If
        Dim tt As Label = TryCast(sender, Label)
        If tt Is Nothing Then
            Return
        End If
        Dim info As InformacaoParaGuardarNaLabel = TryCast(tt.Tag, InformacaoParaGuardarNaLabel)
        If info Is Nothing Then
            Return
        End If
        j = New JInserirPesosEspecial
        j.Text = "INTRODUZIR PESOS"
        j.SetLabelText("Prima Enter depois de inserir cada peso.")
        labelSelecionada = info.NumeroDaLabel
        periodoSelecionado = info.Periodo
        AddHandler j.InserirPeso, AddressOf HandlerRemaning
        AddHandler j.RemoveCores, AddressOf LimpaCoresLabels
        CleanLabel()
        tt.BackColor = Color.FromArgb(192, 192, 255)
        j.PopulateForm(AppItem.Inovar_Mais_Secundario)
        j.ShowDialog()

    End Sub

    ''' <summary>
    ''' Built anew on each call; the keys are the slot numbers stored in the label Tags.
    ''' </summary>
    Private Function GetLabel() As Dictionary(Of Integer, Label)
        Return New Dictionary(Of Integer, Label) From {
                    {1, lblRemaningPeriodoUm},
                    {2, lblRemaningPeriodoDoisUm},
                    {3, lblRemaningPeriodoDoisDois},
                    {4, lblRemaningPeriodoTresUm},
                    {5, lblRemaningPeriodoTresDois},
                    {6, lblRemaningPeriodoTresTres}
                }
    End Function

    Private Sub CleanLabel()
        GetLabel().ForEach(Sub(x) x.Value.BackColor = Color.White)
    End Sub

    ''' <summary>
    ''' Compared with the service option: PesoNotaFinal means typed weights are relative to the
    ''' final grade and must be converted to domain shares.
    ''' </summary>
    Private Enum TipoDePercentagem
        PesoDominio = 0
        PesoNotaFinal = 1
    End Enum

    ''' <summary>
    ''' Uses the same conversion as AtualizaValor. Then the period's total, with the new value
    ''' replacing this slot's current value, must stay at or under 100.
    ''' </summary>
    Private Sub HandlerRemaning(valor As String)
        Dim val As Double = CDbl(valor)

        Dim op As CriteriosDeAvaliacaoConfigCursos =
                CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.Inovar_Mais_Secundario)

        If op.Opcao = TipoDePercentagem.PesoNotaFinal Then
            val = If(p.Peso = 0,
                     0,
                     val * 100 / p.Peso)
        End If

        Dim input As Double = 0
        Dim remaningLabel As Double
        ' Slot 1 belongs to period 1, slots 2 and 3 to period 2, and slots 4 to 6 to period 3.
        Select Case labelSelecionada
            Case 1
                input = Me.p.SomaPesoPorPeriodoComResto(1) + val
            Case 2, 3
                remaningLabel = Me.p.SomaPesoPorPeriodoComResto(2)
                input = Me.p.SomaPesoPorPeriodoComResto(2) + val
            Case 4, 5, 6
                input = Me.p.SomaPesoPorPeriodoComResto(3) + val
        End Select

        ' Example: a period 2 total of 90 with slot 2 at 10 and a new val of 15 gives 90 + 15 - 10
        ' = 95, which is accepted.
        input -= GetValorAtualLabelRemaining(labelSelecionada)

        ' A zero value is always accepted, so a slot can be cleared even when its period is
        ' already over 100.
        If input > 100 AndAlso val <> 0 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Exit Sub
        End If
        SetValorAtualLabelRemaining(labelSelecionada, val)

        GetLabel()(labelSelecionada).Text = FormatToShow(val, ConversorBase(val, p.Peso))

        ' Moves to the next slot, wrapping from 6 to 1, and highlights it for the next entry.
        labelSelecionada = If(labelSelecionada = 6, 1, labelSelecionada + 1)

        CleanLabel()
        GetLabel()(labelSelecionada).BackColor = Color.FromArgb(192, 192, 255)
    End Sub

    ''' <summary>
    ''' Writes v into the field of p behind the given slot; numbers outside 1 to 6 change nothing.
    ''' </summary>
    Private Sub SetValorAtualLabelRemaining(label As Integer, v As Double)
        Select Case label
            Case 1
                Me.p.RemaningPeriodoUm = v
            Case 2
                Me.p.RemaningPeriodoDoisUm = v
            Case 3
                Me.p.RemaningPeriodoDoisDois = v
            Case 4
                Me.p.RemaningPeriodoTresUm = v
            Case 5
                Me.p.RemaningPeriodoTresDois = v
            Case 6
                Me.p.RemaningPeriodoTresTres = v
        End Select
    End Sub

    ''' <summary>
    ''' Reads the value behind a slot; numbers outside 1 to 6 give 0.
    ''' </summary>
    Private Function GetValorAtualLabelRemaining(label As Integer) As Double
        Select Case label
            Case 1
                Return Me.p.RemaningPeriodoUm
            Case 2
                Return Me.p.RemaningPeriodoDoisUm
            Case 3
                Return Me.p.RemaningPeriodoDoisDois
            Case 4
                Return Me.p.RemaningPeriodoTresUm
            Case 5
                Return Me.p.RemaningPeriodoTresDois
            Case 6
                Return Me.p.RemaningPeriodoTresTres
        End Select
        Return 0
    End Function
    ''' <summary>
    ''' Surge sempre um registo Log
    ''' </summary>
    Private Sub SetLog(Accao As AccaoDominio, CodigoInstrumento As Integer, Instrumento As String, Optional DescicaoExtra As String = "")
        ' No log entry is built when OnGerouLog has not been set; otherwise the entry is stamped
        ' with the local time.
        If OnGerouLog Is Nothing Then
            Exit Sub
        End If
        OnGerouLog(
            New LogDominio With {.Dominio = p.Dominio,
                                 .IDDominio = p.IDDominio,
                                 .TimeStamp = Now,
                                 .Accao = Accao,
                                 .Instrumento = Instrumento,
                                 .CodigoIntrumento = CodigoInstrumento,
                                 .DescricaoExtra = DescicaoExtra})
    End Sub

End Class
