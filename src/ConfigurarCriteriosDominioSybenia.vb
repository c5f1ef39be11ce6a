' Edits one assessment domain: its weight in a text box and, in a grid, the instruments under it
' with each instrument's weight for period 1, plus a label showing their summed weight.
' PopulateForm must run first; it stores the domain, module and year and fills the grid, and the
' populating flag stays set during the fill so the change handlers ignore it. Each grid row's Tag
' holds its InstrumentosCriteriosSemestre, and the weight cell's Tag holds that instrument's
' period weight object, which AtualizaValor and RenderValorCelula read and write. Instrument
' weights are stored as a percentage of the domain weight and converted back for display. Every
' weight change raises UpdatePesos, and adding or removing an instrument is reported through
' OnGerouLog.
Imports System.Drawing
Imports Gizmox.WebGUI.Forms
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports InovarServices
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO
Imports System.Linq
Public Class ConfigurarCriteriosDominioSybenia
    Inherits UserControlBase

#Region "Constructor"
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region


#Region "Old"
    Private Class InformacaoParaGuardarNaLabel
        Public Periodo As Integer
        Public NumeroDaLabel As Integer
    End Class

    ''' <summary>
    ''' Holds the column and row of the cell being edited through the weights popup.
    ''' MostraPopUpEditarPesos sets it, and AtualizaValor and LimpaCoresColuna read it later.
    ''' </summary>
    Private Class Cenas
        Public Property Coluna As Integer
        Public Property Linha As Integer
    End Class
    Private Enum TipoDePercentagem
        PesoDominio
        PesoNotaFinal
    End Enum

#End Region

    ''' <summary>
    ''' When estado is False, the add button is disabled and the domain weight becomes read-only.
    ''' CellClick also checks state, so the weight and delete columns stop responding.
    ''' </summary>
    Public Sub SetState(estado As Boolean)
        Me.state = estado
        btnAdd.Enabled = estado
        txtPesoDminio.ReadOnly = Not (estado)
    End Sub
    Public Event UpdatePesos()
    ''' <summary>
    ''' Receives one LogDominio per instrument added or removed. If it is left unset, SetLog does
    ''' nothing.
    ''' </summary>
    Public OnGerouLog As Action(Of LogDominio)

    ''' <summary>
    ''' This control only works with period 1. The same value is used to pick weight objects, to sum
    ''' the weights and as the Tag of the sum label.
    ''' </summary>
    Const Periodo = 1

    Private p As DominiosCriteriosAvaliacaoSemestres
    Private modulo As InovarProfissionalDAL.DAL.ModuloCurricular
    Private idAno As Integer
    Private populating As Boolean = False
    Dim cenasDoPopUp As Cenas
    Dim state As Boolean = True
    ''' <summary>
    ''' The populating flag must be set before txtPesoDminio.Text is assigned. Without it,
    ''' TextChanged would run the weight-change check on the initial value.
    ''' </summary>
    Public Sub PopulateForm(p As DominiosCriteriosAvaliacaoSemestres, idAno As Integer, modulo As InovarProfissionalDAL.DAL.ModuloCurricular)
        Me.cenasDoPopUp = New Cenas
        Me.populating = True
        Me.p = p
        Me.modulo = modulo
        Me.idAno = idAno
        lblDominio.Text = p.Dominio
        txtPesoDminio.Validator = Utils.PositiveDecimal
        txtPesoDminio.Text = p.Peso.ToString

        lblSum.Tag = Periodo

        SetLabelSize()
        FillDataGrid(p.Instrumentos)
        MostrarContas()
        Me.populating = False
    End Sub

    Private Sub SetLabelSize()
        lblSum.Width = dgtPeso.Width
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' A new instrument is refused while the domain weight is zero, because AtualizaValor would
        ' then turn every entered weight into 0.
        If p.Peso = 0 Then
            MyMsg.W("Tem que introduzir o peso do dominio.")
        Else
            Dim c1 As New InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento
            c1.Nome = ""
            c1.Ativo = True
            UpdateList(New List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento) From {c1})
        End If
    End Sub

    Private Sub FillDataGrid(l As List(Of InstrumentosCriteriosSemestre))
        dgcApagar.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.Delete)
        ' In this lambda, p is the lambda's own parameter and not the domain field. The weight
        ' cell gets the period-1 weight object, or Nothing if the instrument has none.
        l.ForEach(Sub(x As InstrumentosCriteriosSemestre)
                      Dim t = x
                      DGInstrumentosDeAvaliacao.Rows.Add(x.Instrumento)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgtPeso.Index).Tag = t.Pesos.FirstOrDefault(Function(p) p.Periodo = Periodo)
                      DGInstrumentosDeAvaliacao.LastRow().Tag = t

                  End Sub)

        DGInstrumentosDeAvaliacao.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGInstrumentosDeAvaliacao.AutoResizeRows()
        ActualizaPesos()
        MostrarContas()
    End Sub

    Private Sub UpdateList(l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))

        ' Each new instrument starts with a single period weight of 0. It is added to the grid and
        ' to p.Instrumentos, then logged. Its integer code is stored as text and converted back
        ' with Utils.CInteger when the instrument is deleted.
        l.ForEach(Sub(x As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
                      DGInstrumentosDeAvaliacao.Rows.Add(x.Nome)
                      Dim u = CriaInstrumentoPeriodo(x, 1)
                      DGInstrumentosDeAvaliacao.LastRow().Cells(dgtPeso.Index).Tag = u.Pesos.FirstOrDefault(Function(p) p.Periodo = Periodo)

                      DGInstrumentosDeAvaliacao.LastRow().Tag = u
                      p.Instrumentos.Add(u)

                      SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.AccaoDominio.NovoInstrumento, x.CodigoInstrumento, x.Nome)
                  End Sub)

        DGInstrumentosDeAvaliacao.Update()
        ' The event is raised once after the whole list is added, not once per instrument.
        RaiseEvent UpdatePesos()
    End Sub

    Private Function CriaInstrumentoPeriodo(x As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento, numeroDePeriodos As Integer) As InstrumentosCriteriosSemestre

        Dim l As New List(Of PesoIntrumentoPeridoSemestre)
        For i = 1 To numeroDePeriodos
            l.Add(New PesoIntrumentoPeridoSemestre With {.Periodo = i, .Peso = 0})
        Next

        Return New InstrumentosCriteriosSemestre With {.CodigoIntrumento = x.CodigoInstrumento.ToString, .Instrumento = x.Nome, .Pesos = l}
    End Function

    Public Sub AplyCustomStyle()

        Styler.ForceApply(DGInstrumentosDeAvaliacao)
        Styler.ForceApply(btnAdd)

        DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50
        DGInstrumentosDeAvaliacao.BorderColor = Color.Silver
        ' Every column is made non-sortable and given the same left alignment, header font and
        ' grey text.
        For Each col As DataGridViewColumn In DGInstrumentosDeAvaliacao.Columns

            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.HeaderCell.Style.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            col.HeaderCell.Style.ForeColor = Color.FromArgb(64, 64, 64)

            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.DefaultCellStyle.ForeColor = Color.FromArgb(64, 64, 64)


        Next


        DGInstrumentosDeAvaliacao.Update()

    End Sub

    Private Sub DGInstrumentosDeAvaliacao_CellBeginEdit(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGInstrumentosDeAvaliacao.CellBeginEdit

    End Sub

    Private Sub DGInstrumentosDeAvaliacao_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGInstrumentosDeAvaliacao.CellClick
        If Me.state = False Then
            Exit Sub
        End If
        ' Only clicks that pass SkipCellClick and fall in the weight or delete column go on.
        ' Deleting waits for the user's answer and receives the clicked row index as an Object.
        If DGInstrumentosDeAvaliacao.SkipCellClick(e) Then
            Exit Sub
        End If
        If {dgtPeso.Index, Me.dgcApagar.Index}.Contains(e.ColumnIndex) = False Then
            Exit Sub
        End If

        If e.ColumnIndex = dgcApagar.Index Then
            MyMsg.YN("Deseja remover o instrumento de avaliação selecionado?", AddressOf ApagaLinha, e.RowIndex)
            Exit Sub
        End If

        If e.ColumnIndex = dgtPeso.Index Then
            MostraPopUpEditarPesos(e)
        End If
    End Sub

    Private Sub ApagaLinha(rowIndex As Object)
        Dim rowIndexAsInt As Integer = CInt(rowIndex)
        ' The row's Tag is read before the row is removed, so the same instrument object can be
        ' taken out of p.Instrumentos.
        Dim row = DirectCast(DGInstrumentosDeAvaliacao.Rows(rowIndexAsInt).Tag, InstrumentosCriteriosSemestre)
        DGInstrumentosDeAvaliacao.Rows.RemoveAt(rowIndexAsInt)
        p.Instrumentos.Remove(row)
        MostrarContas()

        SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.AccaoDominio.RemoInstrumento, Utils.CInteger(row.CodigoIntrumento), row.Instrumento)
        RaiseEvent UpdatePesos()
    End Sub

    Private Sub MostraPopUpEditarPesos(e As DataGridViewCellEventArgs)
        Dim x = e.ColumnIndex
        Dim y = e.RowIndex

        Dim elm = DGInstrumentosDeAvaliacao.Rows.Count

        Dim insertPesosPopUp As New JInserirPesosEspecialSybenia With {.Text = "INTRODUZIR PESOS"}
        insertPesosPopUp.SetLabelText("Prima Enter depois de inserir cada peso.")

        ' The clicked position is saved in cenasDoPopUp because the popup's InserirPeso event
        ' reaches AtualizaValor without any cell argument. The local p declared below hides the
        ' field, so the domain is reached through Me.p.
        Me.cenasDoPopUp.Coluna = x
        Me.cenasDoPopUp.Linha = y
        Dim p = TryCast(DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Tag, PesoIntrumentoPeridoSemestre)

        Dim restante = Me.p.RemaningPesoPorPeriodo(Periodo)
        Dim pesoNaLinha = If(p Is Nothing, 0, Convert.ToDouble(p.Peso))


        insertPesosPopUp.PopulateForm()

        ' The handlers are attached after PopulateForm and before the dialog opens. Each entered
        ' weight then calls AtualizaValor, and RemoveCores clears the column highlight.
        AddHandler insertPesosPopUp.InserirPeso, AddressOf AtualizaValor
        AddHandler insertPesosPopUp.RemoveCores, AddressOf LimpaCoresColuna
        insertPesosPopUp.ShowDialog()


    End Sub
    Private Sub AtualizaValor(valor As String)

        Dim r = CDec(valor)


        Dim cell = DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)

        Dim f = TryCast(cell.Tag, PesoIntrumentoPeridoSemestre)
        ' The entered value is in the domain's own scale and is stored as a percentage of the
        ' domain weight. For example, with domain weight 40 an entry of 10 becomes 10/40*100 = 25.
        ' A zero domain weight gives 0.
        r = If(p.Peso = 0, 0D, r / CDec(p.Peso) * 100D)

        ' The new total is the current total, minus this cell's old weight, plus the new one. It
        ' is turned into text, and at most its first ten characters are parsed before comparing
        ' with 100. If the total is over 100, nothing is stored.
        Dim soma As String = p.SomaPesoPorPeriodoComResto(Periodo) - If(f Is Nothing, 0, f.Peso) + r

        If Decimal.Parse(soma.Substring(0, Math.Min(10, soma.Length))) > 100 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Return
        End If
        ' If the instrument has no period-1 weight yet, one is created and attached to both the
        ' instrument and the cell, so later edits find it.
        If f Is Nothing Then
            f = New PesoIntrumentoPeridoSemestre With {.Periodo = Periodo, .Peso = 0}
            DirectCast(DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Tag, InstrumentosCriteriosSemestre).Pesos.Add(f)
            cell.Tag = f
        End If
        f.Peso = r


        RenderValorCelula(cenasDoPopUp.Coluna, cenasDoPopUp.Linha)

        DGInstrumentosDeAvaliacao.CurrentCell = Nothing
        cell.Style.BackColor = Color.White
        ' The edit position moves to the next row and wraps to the top. With 3 rows, editing row 2
        ' moves to row 0. The next cell is highlighted so the popup can take the following value.
        cenasDoPopUp.Linha = If((cenasDoPopUp.Linha + 1) = DGInstrumentosDeAvaliacao.Rows.Count, 0, cenasDoPopUp.Linha + 1)
        MostrarContas()
        DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Style.BackColor = Color.FromArgb(192, 192, 255)

        RaiseEvent UpdatePesos()
    End Sub

    Private Sub RenderValorCelula(colIndex As Integer, rowIndex As Integer)
        Dim cell = Me.DGInstrumentosDeAvaliacao.Rows(rowIndex).Cells(colIndex)
        Dim v = TryCast(cell.Tag, PesoIntrumentoPeridoSemestre)
        ' The cell shows the stored percentage converted back to the domain's scale, through the
        ' domain object.
        cell.Value = FormatToShow(Me.p.ConverteValorParaBasePesoDominio(v))
        cell.ToolTipText = FormatToShowToToolTip(Me.p.ConverteValorParaBasePesoDominio(v))

    End Sub

    ''' <summary>
    ''' Re-renders every weight cell. This is needed after the domain weight changes, because the
    ''' displayed values depend on it.
    ''' </summary>
    Private Sub ActualizaPesos()
        For Each curRow As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            RenderValorCelula(dgtPeso.Index, curRow.Index)
        Next
    End Sub

    ''' <summary>
    ''' Returns pesoDoDominio * pesoNoDominio / 100, for example 40 * 25 / 100 = 10. When the domain
    ''' weight is 0 it returns 0.
    ''' </summary>
    Private Function ConversorBase(pesoNoDominio As Double, pesoDoDominio As Double) As Double
        Dim r As Double
        If pesoDoDominio = 0 Then
            r = pesoDoDominio
        Else
            r = pesoDoDominio * pesoNoDominio / 100
        End If

        Return r
    End Function
    Private Sub MostrarContas()
        lblSum.Text = FormatToShow(Me.p.SomaPesoPorPeriodoParaBasePesoDominio(Periodo))
    End Sub

    Private Sub LimpaCoresColuna()
        For Each x As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            x.Cells(cenasDoPopUp.Coluna).Style.BackColor = Color.White
        Next
    End Sub

    Private Function FormatToShow(convertido As Double) As String
        ' Formats with two decimals and a percent sign, for example 12.5 gives 12.50 followed by
        ' %.
        Return "{0}%".FormatWith(convertido.ToString("0.00"))
    End Function

    Private Function FormatToShowToToolTip(convertido As Double) As String
        Return "{0}%".FormatWith(convertido.ToString("0.00"))

    End Function
    Private Sub txtPesoDminio_TextChanged(sender As Object, e As EventArgs) Handles txtPesoDminio.TextChanged
        If Me.populating Then
            Exit Sub
        End If
        PesoDominiochanging()
    End Sub

    Private Function GetPesoDominioChangedMessage(pesoTotal As Double) As String
        ' {0} is a line break and {1} is the new total of all domain weights.
        Return String.Format("O somatório do peso dos dominios ultrapassa os 100%, atingindo os {1}%.{0}As avaliações apuradas nunca excederão a nota máxima da escala. {0}{0}Deseja continuar?", Environment.NewLine, pesoTotal)
    End Function

    Private Sub PesoDominiochanging()

        ' Blank text and an unchanged value are ignored. This also stops the TextChanged raised by
        ' ResetPesoDominio from asking again.
        If String.IsNullOrWhiteSpace(txtPesoDminio.Text) Then
            Exit Sub
        End If
        Dim newPeso = CDbl(txtPesoDminio.Text)
        If newPeso = p.Peso Then
            Exit Sub
        End If

        ' The total is recalculated with this domain's old weight swapped for the new one. For
        ' example, a total of 90 with this domain going from 20 to 35 gives 105. That triggers a
        ' yes/no dialog with PesoDominioChanged and ResetPesoDominio as its callbacks. A total of
        ' 100 or less is applied straight away.
        Dim pesoTotal = p.GetPesoTotal()
        pesoTotal = pesoTotal - p.Peso + newPeso
        If pesoTotal > 100 Then
            MyMsg.YN(GetPesoDominioChangedMessage(pesoTotal), AddressOf PesoDominioChanged, AddressOf ResetPesoDominio)
        Else
            PesoDominioChanged()
        End If

    End Sub
    Private Sub ResetPesoDominio()
        txtPesoDminio.Text = p.Peso.ToString
    End Sub
    Private Sub PesoDominioChanged()
        ' The new domain weight changes the displayed value of every instrument and the sum label,
        ' so both are refreshed before listeners are told.
        p.Peso = CDbl(txtPesoDminio.Text)
        ActualizaPesos()
        MostrarContas()
        RaiseEvent UpdatePesos()
    End Sub

    Private Sub HandlerRemaning(valor As String)
        Dim r = CDbl(valor)

        Dim criterios = DirectCast(InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(InovarMais.Core.Shared.AppItem.Profissional), InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursos)

        ' When the course criteria option is 1, the value is turned into a percentage of the
        ' domain weight, as AtualizaValor does.
        If criterios.Opcao = 1 Then
            r = If(p.Peso = 0, 0, r * 100 / p.Peso)
        End If

        Dim deltaSomaInstrumentos As Double = CDbl(p.SomaPesoPorPeriodoComResto(Periodo)) + r

        ' The current remainder is subtracted so it is not counted twice. A zero value is always
        ' accepted, even when the total is over 100.
        deltaSomaInstrumentos = deltaSomaInstrumentos - p.RemaningPeriodoUm

        If deltaSomaInstrumentos > 100 AndAlso r <> 0 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
        Else
            p.RemaningPeriodoUm = r
        End If


    End Sub

    Private Sub SetLog(Accao As InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO.AccaoDominio, CodigoInstrumento As Integer, Instrumento As String, Optional DescicaoExtra As String = "")
        ' The entry gets the current local time plus the domain's name and id.
        If OnGerouLog IsNot Nothing Then
            OnGerouLog.Invoke(New LogDominio With
                              {
                                  .Dominio = Me.p.Dominio,
                                  .IDDominio = Me.p.IDDominio,
                                  .TimeStamp = Now,
                                  .Accao = Accao,
                                  .Instrumento = Instrumento,
                                  .CodigoIntrumento = CodigoInstrumento,
                                  .DescricaoExtra = DescicaoExtra
                                  })
        End If
    End Sub

    Private Sub DGInstrumentosDeAvaliacao_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGInstrumentosDeAvaliacao.CellValueChanged
        If DGInstrumentosDeAvaliacao.SkipCellClick(e) OrElse populating Then
            Exit Sub
        End If
        ' Only edits in the dgtNum column are copied back, and they become the instrument's name
        ' in the row's Tag object.
        If e.ColumnIndex <> dgtNum.Index Then
            Exit Sub
        End If

        DirectCast(DGInstrumentosDeAvaliacao.Rows(e.RowIndex).Tag, InstrumentosCriteriosSemestre).Instrumento = DGInstrumentosDeAvaliacao.Rows(e.RowIndex).Cells(dgtNum.Name).Value

    End Sub
End Class
