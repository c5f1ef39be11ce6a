' Edits one assessment domain: its own weight and the weights of its evaluation instruments, for
' period 1 only. PopulateForm stores the domain in p and fills the grid. In each row, the weight
' cell's Tag holds that period's weight object and the row's Tag holds the instrument, so later
' handlers work through these references. Adding instruments (UpdateList), deleting them
' (ApagaLinha), editing weights through a popup (AtualizaValor) and changing the domain weight all
' change p directly. They then refresh the totals labels, raise UpdatePesos and, for adds and
' deletes, report a log entry through OnGerouLog. PopulateForm must run before any user
' interaction, because it sets p and cenasDoPopUp and uses the populating flag to mute the
' domain-weight TextChanged handler while it loads.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Extensions

Partial Public Class ConfigurarCriteriosDominioPro
    Inherits InovarMais.Core.Web.UserControlBase

#Region "Constante"

    ''' <summary>
    ''' Used as the period filter for every weight lookup, and also as the period count given to
    ''' CriaInstrumentoPeriodo, so each new instrument gets exactly one weight entry.
    ''' </summary>
    Const Periodo As Integer = 1

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised after every change to the instrument list, an instrument weight or the domain weight,
    ''' so the host can recompute its totals.
    ''' </summary>
    Public Event UpdatePesos()

#End Region

#Region "Variaveis"


    ''' <summary>
    ''' Payload stored in lblRemaning.Tag, pairing the period with the label number.
    ''' </summary>
    Private Class InformacaoParaGuardarNaLabel
        Public Periodo As Integer
        Public NumeroDaLabel As Integer
    End Class

    ''' <summary>
    ''' Holds the grid position of the weight cell being edited. MostraPopUpEditarPesos sets it,
    ''' AtualizaValor reads and advances it, and LimpaCoresColuna reads it.
    ''' </summary>
    Private Class Cenas
        Dim _Coluna As Integer
        Public Property Coluna() As Integer
            Get
                Return _Coluna
            End Get
            Set(ByVal value As Integer)
                _Coluna = value
            End Set
        End Property
        Dim _Linha As Integer
        Public Property Linha() As Integer
            Get
                Return _Linha
            End Get
            Set(ByVal value As Integer)
                _Linha = value
            End Set
        End Property
    End Class

#End Region

#Region "Properties"

    ''' <summary>
    ''' When False, CellClick returns at once, so rows can't be deleted and weights can't be edited.
    ''' </summary>
    Private state As Boolean = True

#End Region

#Region "Public Functions"


    ''' <summary>
    ''' permite alterar o estado (activo ou desactivo) do componente
    ''' </summary>
    ''' <param name="estado"></param>
    ''' <remarks></remarks>
    Public Sub SetState(ByVal estado As Boolean)
        ' The domain-weight box becomes read-only and the add button is disabled together.
        Me.state = estado
        btnAdd.Enabled = estado
        txtPesoDminio.ReadOnly = Not estado

    End Sub

    ''' <summary>
    ''' preenche o form
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PopulateForm(ByVal p As InovarDal.IdentOrmModel.CriteriosSemestre.DominiosCriteriosAvaliacaoSemestres, ByVal idAno As Integer, modulo As InovarProfissionalDAL.DAL.ModuloCurricular)

        ' A fresh position holder for each population; cell clicks write into it, so it must exist
        ' before the grid accepts clicks.
        cenasDoPopUp = New Cenas

        'para evitar reacções indeciadas
        Me.populating = True
        Me.p = p
        Me.modulo = modulo

        Me.idAno = idAno


        Me.lblDominio.Text = p.Dominio

        Me.txtPesoDminio.Validator = Utils.PositiveDecimal
        Me.txtPesoDminio.Text = p.Peso.ToString

        lblSum.Tag = Periodo
        ' lblSum gets the bare period, while lblRemaning gets the composite payload.
        lblRemaning.Tag = New InformacaoParaGuardarNaLabel With {.Periodo = Periodo, .NumeroDaLabel = Periodo}

        SetLabelSize()

        ' FillDataGrid reads p, so p must be assigned first, as it is above.
        FillDataGrid(p.Instrumentos)
        MostrarContas()
        Me.populating = False

    End Sub

#End Region

#Region "Private Functions"

    Private Sub SetLabelSize()
        lblR.Width = dgtNum.Width
        lblRemaning.Width = dgtPeso.Width
        lblSum.Width = dgtPeso.Width


    End Sub
    ''' <summary>
    ''' Instruments chosen in the dialog arrive through EscolheuInstrumentos in UpdateList, not as a
    ''' return value of ShowDialog.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click



        'Ao escolher os instrumentos ha um refresh que em webgui nao funciona
        Dim jSelInstrumento As New JSelecionarInstrumentosDeAvaliacaoPro
        jSelInstrumento.PopulateForm()
        AddHandler jSelInstrumento.EscolheuInstrumentos, AddressOf UpdateList
        jSelInstrumento.ShowDialog()

    End Sub
    Private Sub FillDataGrid(ByVal l As List(Of InovarDal.IdentOrmModel.CriteriosSemestre.InstrumentosCriteriosSemestre))
        dgcApagar.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.DeleteIcon24)

        l.ForEach(
            Sub(x)
                Dim ins = x

                Dim mydate As String = ""
                ' The date column shows a range only when both start and end dates exist;
                ' otherwise it is left empty.
                If x.DataFim.HasValue Then
                    If x.DataInico.HasValue Then
                        mydate = InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(x.DataInico) & " - " & InovarMais.Core.Extensions.Dates.To_ddmmyyyy_ZeroPadded(x.DataFim)
                    End If
                End If

                DGInstrumentosDeAvaliacao.Rows.Add(x.Instrumento, mydate)
                With LastRow(DGInstrumentosDeAvaliacao).Cells(dgtPeso.Index())
                    ' The Tag gets the period-1 weight object, or Nothing if the instrument has
                    ' none. RenderValorCelula and AtualizaValor cast it back and edit it in place.
                    .Tag = ins.Pesos.FirstOrDefault(Function(p) p.Periodo = Periodo)
                End With

                LastRow(DGInstrumentosDeAvaliacao).Tag = ins

            End Sub)
        ' Renders every weight cell from its Tag before the totals are shown.
        ActualizaPesos()
        MostrarContas()
    End Sub

    ''' <summary>
    ''' Each new row gets no date text and a zero weight. Its weight cell is not rendered, which
    ''' matches FormatToShow showing zero as empty, and the totals are not recomputed because a zero
    ''' weight leaves them unchanged.
    ''' </summary>
    Private Sub UpdateList(ByVal l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))

        l.ForEach(
            Sub(x)
                DGInstrumentosDeAvaliacao.Rows.Add(x.Nome)
                ' Periodo is passed as the period count, which yields a single weight entry for
                ' period 1.
                Dim nInst = CriaInstrumentoPeriodo(x, Periodo)

                With LastRow(DGInstrumentosDeAvaliacao).Cells(dgtPeso.Index())


                    .Tag = nInst.Pesos.FirstOrDefault(Function(p) p.Periodo = Periodo)


                End With

                LastRow(DGInstrumentosDeAvaliacao).Tag = nInst

                'adiocionar indtrumento
                p.Instrumentos.Add(nInst)

                ' The log receives the selection's numeric code, while the stored instrument keeps
                ' that code as a string.
                SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.AccaoDominio.InsertIntrumento, x.CodigoInstrumento, x.Nome)
            End Sub)

        DGInstrumentosDeAvaliacao.Update()
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Builds one zero weight for each period from 1 to numeroDePeriodos; with 1 this gives a
    ''' single entry {Periodo=1, Peso=0}. The code is stored as a string, which ApagaLinha converts
    ''' back with CInteger.
    ''' </summary>
    Private Function CriaInstrumentoPeriodo(x As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento, numeroDePeriodos As Integer) As InovarDal.IdentOrmModel.CriteriosSemestre.InstrumentosCriteriosSemestre


        Dim l As New List(Of InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre)

        For x1 = 1 To numeroDePeriodos
            l.Add(New InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre With {.Periodo = x1, .Peso = 0})
        Next


        Return New InovarDal.IdentOrmModel.CriteriosSemestre.InstrumentosCriteriosSemestre With {.CodigoIntrumento = x.CodigoInstrumento.ToString, .Instrumento = x.Nome, .AnoLetivo = x.AnoLetivo, .Pesos = l}

    End Function

#End Region

#Region "Custom Template Style"

    ''' <summary>
    ''' Método que aplica o estilo customizado que define.
    ''' </summary>
    Public Sub AplyCustomStyle()
        InovarMais.Core.Web.Style.Styler.ForceApply(Me.DGInstrumentosDeAvaliacao)
        InovarMais.Core.Web.Style.Styler.ForceApply(Me.btnAdd)

        DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50

        DGInstrumentosDeAvaliacao.BorderColor = System.Drawing.Color.Silver

        ' Disables sorting so row indexes stay aligned with the instrument order that the delete
        ' and edit handlers rely on.
        For Each col As DataGridViewColumn In DGInstrumentosDeAvaliacao.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable

            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.HeaderCell.Style.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            col.HeaderCell.Style.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)

            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.DefaultCellStyle.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)


        Next

        DGInstrumentosDeAvaliacao.Update()

    End Sub

#End Region

#Region "mostrar poup editar pesos quando click em celula"

    Private Sub DGInstrumentosDeAvaliacao_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGInstrumentosDeAvaliacao.CellClick
        If state = False Then Exit Sub

        If DGInstrumentosDeAvaliacao.SkipCellClick(e) Then Exit Sub

        ' Only the weight and delete columns react to clicks.
        If {dgtPeso.Index, dgcApagar.Index}.Contains(e.ColumnIndex) Then

            If e.ColumnIndex = dgcApagar.Index Then
                ' The row index travels as the confirmation's state argument and reaches
                ' ApagaLinha as an Object.
                MyMsg.YN("Deseja remover o instrumento de avaliação selecionado?", AddressOf ApagaLinha, e.RowIndex)
            Else
                MostraPopUpEditarPesos(e)
            End If

        End If

    End Sub

#Region "apaga linha"

    ''' <summary>
    ''' Takes the instrument from the row Tag before removing the row, then removes that same object
    ''' from p.Instrumentos, so the grid and the model drop the same entry.
    ''' </summary>
    Private Sub ApagaLinha(rowIndex As Object)
        Dim index = CInt(rowIndex)
        Dim rowInstrumento As InovarDal.IdentOrmModel.CriteriosSemestre.InstrumentosCriteriosSemestre = DGInstrumentosDeAvaliacao.Rows.Item(index).Tag

        DGInstrumentosDeAvaliacao.Rows.RemoveAt(index)

        p.Instrumentos.Remove(rowInstrumento)
        MostrarContas()

        ' The log needs an integer code, so the stored string code is converted back.
        SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.AccaoDominio.RemoveIntrumento, CInteger(rowInstrumento.CodigoIntrumento), rowInstrumento.Instrumento)

        RaiseEvent UpdatePesos()


    End Sub

#End Region

#Region "poup get valores"

    Private Sub MostraPopUpEditarPesos(e As DataGridViewCellEventArgs)


        Dim _ColunaClicada As Integer = e.ColumnIndex
        Dim _LinhaClicada As Integer = e.RowIndex
        Dim _tolalLinhas As Integer = DGInstrumentosDeAvaliacao.Rows.Count

        Dim jinserirPesos As New JInserirPesosEspecial With {.Text = "INTRODUZIR PESOS"}

        jinserirPesos.SetLabelText("Prima Enter depois de inserir cada peso.")

        ' Remembers the clicked cell, because the popup's callbacks receive only the entered
        ' value.
        cenasDoPopUp.Coluna = _ColunaClicada
        cenasDoPopUp.Linha = _LinhaClicada

        Dim obj As InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre = TryCast(DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Tag, InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre)
        Dim restante = p.RemaningPesoPorPeriodo(Periodo)
        Dim antigoPeso = Convert.ToDouble(obj.Peso)

        jinserirPesos.PopulateForm(InovarMais.Core.Shared.AppItem.Profissional)
        ' Every value the user confirms calls AtualizaValor once; RemoveCores clears the highlight
        ' in the edited column.
        AddHandler jinserirPesos.InserirPeso, AddressOf AtualizaValor
        AddHandler jinserirPesos.RemoveCores, AddressOf LimpaCoresColuna

        jinserirPesos.ShowDialog()
    End Sub


    ''' <summary>
    ''' Applies one entered weight to the remembered cell. Under PesoNotaFinal, the input is read as
    ''' a share of the final grade and converted to a share of the domain: with a domain weight of
    ''' 20, an input of 5 becomes 5/20*100 = 25. If the period total would exceed 100, it warns and
    ''' keeps the old weight. Otherwise it stores the value, renders the cell and moves the
    ''' highlight to the next row, wrapping after the last one. For example, with 3 rows, editing
    ''' row 2 moves on to row 0.
    ''' </summary>
    Private Sub AtualizaValor(ByVal valor As String)

        Dim newPeso As Decimal = CDec(valor)
        Dim criterios = InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(InovarMais.Core.Shared.AppItem.Profissional)

        Dim cell As DataGridViewCell = DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)
        Dim par = TryCast(cell.Tag, InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre)

        '' Se for em percentagem
        If criterios.Opcao = TipoDePercentagem.PesoNotaFinal Then
            ' With a domain weight of 0, any input becomes 0.
            newPeso = If(p.Peso = 0, 0, (newPeso / CDec(p.Peso)) * 100)
        End If


        ' The new total swaps this cell's old weight for the new one in the period sum that
        ' includes the remainder.
        Dim sum = p.SomaPesoPorPeriodoComResto(Periodo) - par.Peso + newPeso
        Dim valorFinal As String = sum


        ' Only the first 10 characters are parsed. For example, "100.00000000001" is cut to
        ' "100.000000", which equals 100 and passes the check.
        If Decimal.Parse(valorFinal.Substring(0, Math.Min(10, valorFinal.Length))) > 100 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Exit Sub
        End If

        par.Peso = newPeso

        RenderValorCelula(cenasDoPopUp.Coluna, cenasDoPopUp.Linha)
        DGInstrumentosDeAvaliacao.CurrentCell = Nothing
        cell.Style.BackColor = System.Drawing.Color.White


        '' Passar proxima celula para edicao
        cenasDoPopUp.Linha = If(cenasDoPopUp.Linha + 1 = DGInstrumentosDeAvaliacao.Rows.Count, 0, cenasDoPopUp.Linha + 1)
        MostrarContas()
        DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Style.BackColor = System.Drawing.Color.FromArgb(192, 192, 255)

        RaiseEvent UpdatePesos()
    End Sub


    Dim cenasDoPopUp As Cenas

#End Region

#Region "Actualiza Valores"

    ''' <summary>
    ''' Shows the weight within the domain together with its converted value, for example "50%
    ''' (10.00%)". A zero weight shows as empty.
    ''' </summary>
    Private Sub RenderValorCelula(colIndex As Integer, rowIndex As Integer)
        Dim cell As DataGridViewCell = DGInstrumentosDeAvaliacao.Rows(rowIndex).Cells(colIndex)

        Dim par As InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre = TryCast(cell.Tag, InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre)

        cell.Value = FormatToShow(Convert.ToDouble(par.Peso), Convert.ToDouble(p.ConverteValorParaBasePesoDominio(par)))
        cell.ToolTipText = FormatToShowToToolTip(Convert.ToDouble(par.Peso), Convert.ToDouble(p.ConverteValorParaBasePesoDominio(par)))
    End Sub

    Private Sub ActualizaPesos()
        For Each row As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            RenderValorCelula(dgtPeso.Index, row.Index)
        Next
    End Sub

    ''' <summary>
    ''' Converts a percentage of the domain into a share of the whole. For example, 50 within a
    ''' domain of 20 gives 20*50/100 = 10; a domain weight of 0 returns 0.
    ''' </summary>
    Private Function ConversorBase(ByVal pesoNoDominio As Double, ByVal pesoDoDominio As Double) As Double
        If pesoDoDominio = 0 Then Return pesoDoDominio
        Return (pesoDoDominio * pesoNoDominio / 100)
    End Function

    ''' <summary>
    ''' lblSum shows the period sum and its converted value. lblRemaning shows 100 minus that sum,
    ''' next to the domain weight minus the converted sum, both rounded to 2 places away from zero.
    ''' For example, a sum of 70 in a domain of 20 with a converted sum of 14 shows "30% (6.00%)".
    ''' </summary>
    Private Sub MostrarContas()


        Me.lblSum.Text = FormatToShow(Convert.ToDouble(p.SomaPesoPorPeriodo(Periodo)), Convert.ToDouble(p.SomaPesoPorPeriodoParaBasePesoDominio(Periodo)))

        Dim remaning As Decimal = Math.Round(100 - p.SomaPesoPorPeriodo(Periodo), 2, MidpointRounding.AwayFromZero)

        Dim remaningOutroSemestre As Double = Math.Round(p.Peso - Convert.ToDouble(p.SomaPesoPorPeriodoParaBasePesoDominio(Periodo)), 2, MidpointRounding.AwayFromZero)

        Me.lblRemaning.Text = FormatToShow(remaning, remaningOutroSemestre)


    End Sub

    ''' <summary>
    ''' Resets the edited column's highlight on every row, using the column saved in cenasDoPopUp.
    ''' </summary>
    Private Sub LimpaCoresColuna()

        For Each linha As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            linha.Cells(cenasDoPopUp.Coluna).Style.BackColor = System.Drawing.Color.White
        Next

    End Sub

    Private Sub LimpaCoresLabels()
        CleanLabel()
    End Sub

    ''' <summary>
    ''' Returns "" for zero, so unset weights show blank. Otherwise the original value's text is cut
    ''' to 7 characters plus "...", for example 33.333333333 becomes "33.3333...", and the converted
    ''' value always shows two decimals.
    ''' </summary>
    Private Function FormatToShow(original As Double, convertido As Double) As String
        If original = 0 Then Return ""

        Dim strOriginal = original.ToString
        If strOriginal.Count > 7 Then
            strOriginal = strOriginal.Substring(0, 7) & "..."
        End If

        Return "{0}% ({1}%)".FormatWith(strOriginal, convertido.ToString("0.00"))
    End Function

    ''' <summary>
    ''' The same format as FormatToShow, but at full precision, so the tooltip shows what the cell
    ''' truncates.
    ''' </summary>
    Private Function FormatToShowToToolTip(original As Double, convertido As Double) As String
        If original = 0 Then Return ""
        Return "{0}% ({1}%)".FormatWith(original, convertido.ToString("0.00"))
    End Function
#End Region

#End Region

#Region "Inserir Pesos Label"

    Private Sub txtPesoDminio_TextChanged(sender As Object, e As EventArgs) Handles txtPesoDminio.TextChanged
        ' Ignores the text set during PopulateForm, so loading never asks for confirmation.
        If populating Then Exit Sub

        PesoDominiochanging()

    End Sub


    ''' <summary>
    ''' {0} is the line break and {1} is the prospective total.
    ''' </summary>
    Private Function GetPesoDominioChangedMessage(ByVal pesoTotal As Double) As String

        Return String.Format("O somatório do peso dos dominios ultrapassa os 100%, atingindo os {1}%.{0}" & _
                                                "As avaliações apuradas nunca excederão a nota máxima da escala. {0}{0}Deseja continuar?", Environment.NewLine, pesoTotal)
    End Function

    ''' <summary>
    ''' Computes the total of all domains with this domain's old weight swapped for the typed one.
    ''' For example, a total of 90, an old weight of 20 and a new weight of 35 give 105. Above 100,
    ''' confirming applies the change and declining restores the text box; at 100 or below, the
    ''' change applies at once. Empty text and unchanged values are ignored.
    ''' </summary>
    Private Sub PesoDominiochanging()

        If String.IsNullOrWhiteSpace(txtPesoDminio.Text) Then Exit Sub

        Dim d = CDbl(txtPesoDminio.Text)

        If d <> p.Peso Then
            Dim pesoTotal = p.GetPesoTotal

            pesoTotal = pesoTotal - p.Peso + d

            If pesoTotal > 100 Then
                MyMsg.YN(GetPesoDominioChangedMessage(pesoTotal), AddressOf PesoDominioChanged, AddressOf ResetPesoDominio)
                Exit Sub
            End If

            PesoDominioChanged()

        End If
    End Sub

    Private Sub ResetPesoDominio()
        ' Setting the text fires TextChanged again, which compares the box against the stored
        ' weight once more.
        txtPesoDminio.Text = p.Peso.ToString
    End Sub
    ''' <summary>
    ''' Every weight cell is re-rendered because the converted values depend on the domain weight.
    ''' </summary>
    Private Sub PesoDominioChanged()
        p.Peso = CDbl(txtPesoDminio.Text)
        ActualizaPesos()
        MostrarContas()

        RaiseEvent UpdatePesos()

    End Sub

    Private Sub CleanLabel()
        Me.lblRemaning.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' Sets the period-one remainder after the same PesoNotaFinal conversion used in AtualizaValor.
    ''' The limit check swaps the previous remainder for the new one, and a zero value is always
    ''' accepted. The label is then rewritten and highlighted.
    ''' </summary>
    Private Sub HandlerRemaning(ByVal valor As String)
        Dim d = CDbl(valor)

        Dim criterios = InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(InovarMais.Core.Shared.AppItem.Profissional)
        If criterios.Opcao = TipoDePercentagem.PesoNotaFinal Then
            d = If(p.Peso = 0, 0, d * 100 / p.Peso)
        End If

        If Convert.ToDouble(p.SomaPesoPorPeriodoComResto(Periodo)) + d - p.RemaningPeriodoUm > 100 AndAlso d <> 0 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Exit Sub
        End If
        p.RemaningPeriodoUm = d
        lblRemaning.Text = FormatToShow(d, ConversorBase(d, p.Peso))
        CleanLabel()
        Me.lblRemaning.BackColor = System.Drawing.Color.FromArgb(192, 192, 255)
    End Sub

#End Region

#Region "define logs"

    ''' <summary>
    ''' An optional receiver for log entries; when it is Nothing, SetLog does nothing.
    ''' </summary>
    Public OnGerouLog As Action(Of InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.LogDominio)

    ''' <summary>
    ''' Each entry takes the domain's name and id from p and is timestamped with the local time.
    ''' </summary>
    Private Sub SetLog(ByVal Accao As InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.AccaoDominio, ByVal CodigoInstrumento As Integer, ByVal Instrumento As String, Optional ByVal DescicaoExtra As String = "")
        If OnGerouLog IsNot Nothing Then
            OnGerouLog.Invoke(New InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.LogDominio With {
                          .Dominio = p.Dominio,
                          .IDDominio = p.IDDominio,
                          .TimeStamp = Now,
                          .Accao = Accao,
                          .Instrumento = Instrumento,
                          .CodigoIntrumento = CodigoInstrumento,
                          .DescricaoExtra = DescicaoExtra})
        End If

    End Sub

#End Region

#Region "Peso Dominio"

    ''' <summary>
    ''' Set only inside PopulateForm, where it stops the domain-weight box from reacting to its own
    ''' loading.
    ''' </summary>
    Private populating As Boolean = False

#End Region

#Region "TipoDePercentagem"

    ''' <summary>
    ''' Compared with the configured option to decide whether entered weights are shares of the
    ''' final grade and must be converted to shares of the domain.
    ''' </summary>
    Private Enum TipoDePercentagem
        PesoDominio
        PesoNotaFinal
    End Enum

#End Region


    ''' <summary>
    ''' The domain being edited, set by PopulateForm. Almost every handler reads it, and instrument
    ''' weights are changed in place through the grid Tags.
    ''' </summary>
    Private p As InovarDal.IdentOrmModel.CriteriosSemestre.DominiosCriteriosAvaliacaoSemestres
    Private modulo As InovarProfissionalDAL.DAL.ModuloCurricular
    Private idAno As Integer

End Class
