' Edits one assessment domain's instrument weights for each period inside a Gizmox WebGUI control.
' PopulateForm takes the domain model, reads the organization's non-intercalary periods to decide
' how many period columns and remaining-weight labels to show, fills the grid and computes the
' totals. Each grid row keeps its instrument object in Tag and each period cell keeps its weight
' object, so edits made through the modal popups write straight into the shared model p. The
' weight dialogs call back once per value, and the control keeps the target cell or label in
' fields so that each Enter moves on to the next one. Every change refreshes the sum and remainder
' labels and raises UpdatePesos, and instrument changes also send a log entry through OnGerouLog.
Imports System.Drawing
Imports InovarMais.Core.Extensions.StringExt
Imports InovarMais.Core.Extensions.IEnumerable
Imports InovarMais.Core
Imports InovarMais.Core.Tree
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Objects
Imports InovarDal
Imports InovarMais.Core.Web.Controllers
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style
Imports InovarMais.Core.Web.JQueryWidgets
Imports InovarAlunos.EmbeddedResources
Imports Gizmox.WebGUI.Forms

Public Class CriteriosDominioSemestre

#Region "VARS"

    ''' <summary>
    ''' Raised after every change to instruments, dates, weights or the domain weight, so the
    ''' container can recompute anything that depends on them.
    ''' </summary>
    Public Event UpdatePesos()
    ''' <summary>
    ''' Optional callback that receives one log entry per instrument add, remove or date change.
    ''' SetLog does nothing while it is Nothing.
    ''' </summary>
    Public OnGerouLog As Action(Of InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio)
    ''' <summary>
    ''' The domain being edited. Grid row and cell Tags point into its Instrumentos and their Pesos,
    ''' so edits change this object directly.
    ''' </summary>
    Private p As DominiosCriteriosAvaliacaoSemestres
    ''' <summary>
    ''' Passed to the instrument picker so it can offer that year's instruments.
    ''' </summary>
    Private idAno As Integer
    ''' <summary>
    ''' Sum labels, one per period. MostrarContas finds the right one by the integer period stored
    ''' in each label's Tag.
    ''' </summary>
    Private lblsSum As List(Of Label)
    ''' <summary>
    ''' Used only to attach the Click handler, so the order of the list has no effect.
    ''' </summary>
    Private lblsRemaing As List(Of Label)

    ''' <summary>
    ''' True while PopulateForm fills the controls, so that setting txtPesoDminio.Text does not run
    ''' the domain-weight change logic.
    ''' </summary>
    Private populating As Boolean = False

    ''' <summary>
    ''' Dialog opened from a remaining-weight label. It is kept in a field instead of being disposed
    ''' through Using as the other dialogs are.
    ''' </summary>
    Private j As JInserirPesosEspecialSemestre

    ''' <summary>
    ''' When False, cell clicks and remaining-label clicks are ignored and the domain weight is
    ''' read-only.
    ''' </summary>
    Private state As Boolean = True
    Private myIdOrganizacao As Integer
#End Region

#Region "POPULATE"

    ''' <summary>
    ''' Switches the control between editable and read-only. The grid and label click handlers check
    ''' the stored state themselves.
    ''' </summary>
    Public Sub SetState(ByVal estado As Boolean)
        state = estado
        btnAdd.Enabled = estado
        txtPesoDminio.ReadOnly = Not estado
    End Sub

    ''' <summary>
    ''' Grid cell that the weight popup writes to next. It is set on the click and advanced by
    ''' AtualizaValor after each value.
    ''' </summary>
    Private cenasDoPopUp As Cenas

    ''' <summary>
    ''' Holds the column and row indices of the grid cell that the weight popup is editing.
    ''' </summary>
    Private Class Cenas

        Public Property Coluna As Integer
        Public Property Linha As Integer

        Public Sub New()
        End Sub
    End Class


    ''' <summary>
    ''' Must run before any other interaction, because it sets p, the label Tags and lists, and
    ''' cenasDoPopUp, which the handlers rely on. A new Cenas is created on each call, so an earlier
    ''' popup position is dropped.
    ''' </summary>
    Public Sub PopulateForm(p As DominiosCriteriosAvaliacaoSemestres, idAno As Integer, idOrganizacao As Integer)
        cenasDoPopUp = New Cenas()
        myIdOrganizacao = idOrganizacao

        ' Raised before txtPesoDminio.Text is assigned and lowered only after all totals are
        ' shown, so TextChanged exits early during the load.
        populating = True
        Me.p = p
        Me.idAno = idAno

        lblDominio.Text = p.Dominio

        txtPesoDminio.Validator = Utils.PositiveDecimal()
        txtPesoDminio.Text = p.Peso.ToString()


        ' These integer Tags are what MostrarContas(periodo) compares against when it picks the
        ' sum label.
        lblSumPeriodoUm.Tag = 1
        lblSumPeriodoDois.Tag = 2
        lblSumPeriodoTres.Tag = 3
        lblSumPeriodoQuatro.Tag = 4


        ' Each remaining label stores its period and a label number from 1 to 10. The numbers
        ' match the keys in GetLabel and the cases in SetValorAtualLabelRemaining and
        ' GetValorAtualLabelRemaining, so all four places must change together.
        lblRemaningPeriodoUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 1, .NumeroDaLabel = 1}
        lblRemaningPeriodoDoisUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 2, .NumeroDaLabel = 2}
        lblRemaningPeriodoDoisDois.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 2, .NumeroDaLabel = 3}
        lblRemaningPeriodoTresUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 3, .NumeroDaLabel = 4}
        lblRemaningPeriodoTresDois.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 3, .NumeroDaLabel = 5}
        lblRemaningPeriodoTresTres.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 3, .NumeroDaLabel = 6}
        lblRemaningPeriodoQuatroUm.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 4, .NumeroDaLabel = 7}
        lblRemaningPeriodoQuatroDois.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 4, .NumeroDaLabel = 8}
        lblRemaningPeriodoQuatroTres.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 4, .NumeroDaLabel = 9}
        lblRemaningPeriodoQuatroQuatro.Tag = New InformacaoParaGuardarNaLabel() With {.Periodo = 4, .NumeroDaLabel = 10}


        ' Intercalar periods are removed, so only the ordinary periods, sorted by Inicio, feed the
        ' column headers below.
        Dim org = DataAcessFactorys.OrganizacaoFactory.GetById(idOrganizacao)
        org.Periodos = DataAcessFactorys.OrganizacaoFactory.GetPeriodoByIdOrganizacao(idOrganizacao)
        org.Periodos.RemoveAll(Function(x) x.Intercalar)

        ' Secundario shows two period columns and hides everything for periods 3 and 4. The
        ' headers take the first and last period by start date.
        If org.Tipo = IdentOrmModel.Organizacao.TipoOrganizacao.Secundario Then
            '2 Semestres
            dgt3P.Visible = False
            dgt4P.Visible = False
            lblRPTRES.Visible = False
            lblRPQUATRO.Visible = False
            lblSumPeriodoQuatro.Visible = False
            lblSumPeriodoTres.Visible = False
            lblRemaningPeriodoTresUm.Visible = False
            lblRemaningPeriodoTresDois.Visible = False
            lblRemaningPeriodoTresTres.Visible = False
            lblRemaningPeriodoQuatroUm.Visible = False
            lblRemaningPeriodoQuatroDois.Visible = False
            lblRemaningPeriodoQuatroTres.Visible = False
            lblRemaningPeriodoQuatroQuatro.Visible = False

            With org.Periodos.OrderBy(Function(x) x.Inicio)
                dgt1P.HeaderText = .First.DesignacaoCurta
                dgt2P.HeaderText = .Last.DesignacaoCurta
                lblRPUM.Text = "Restantes " & .First.Designacao
                lblRPDOIS.Text = "Restantes " & .Last.Designacao
            End With
        End If
        ' Primario shows three periods. The middle header comes from the second period by start
        ' date and the third header comes from the last period.
        If org.Tipo = IdentOrmModel.Organizacao.TipoOrganizacao.Primario Then
            dgt4P.Visible = False
            lblRPQUATRO.Visible = False
            lblSumPeriodoQuatro.Visible = False
            lblRemaningPeriodoQuatroUm.Visible = False
            lblRemaningPeriodoQuatroDois.Visible = False
            lblRemaningPeriodoQuatroTres.Visible = False
            lblRemaningPeriodoQuatroQuatro.Visible = False


            With org.Periodos.OrderBy(Function(x) x.Inicio)
                dgt1P.HeaderText = .First.DesignacaoCurta
                dgt2P.HeaderText = .ElementAtOrDefault(1).DesignacaoCurta
                dgt3P.HeaderText = .Last.DesignacaoCurta
                lblRPUM.Text = "Restantes " & .First.Designacao
                lblRPDOIS.Text = "Restantes " & .ElementAtOrDefault(1).Designacao
                lblRPTRES.Text = "Restantes " & .Last.Designacao
            End With
        End If
        ' Terciario keeps all four columns and labels visible and names them from periods 1, 2, 3
        ' and the last one, in start-date order.
        If org.Tipo = IdentOrmModel.Organizacao.TipoOrganizacao.Terciario Then
            '4 Semestres
            With org.Periodos.OrderBy(Function(x) x.Inicio)
                dgt1P.HeaderText = .First.DesignacaoCurta
                dgt2P.HeaderText = .ElementAtOrDefault(1).DesignacaoCurta
                dgt3P.HeaderText = .ElementAtOrDefault(2).DesignacaoCurta
                dgt4P.HeaderText = .Last.DesignacaoCurta
                lblRPUM.Text = "Restantes " & .First.Designacao
                lblRPDOIS.Text = "Restantes " & .ElementAtOrDefault(1).Designacao
                lblRPTRES.Text = "Restantes " & .ElementAtOrDefault(2).Designacao
                lblRPQUATRO.Text = "Restantes " & .Last.Designacao
            End With
        End If


        ' With 7 or more instruments the title shrinks from 416 to 398 and the right padding grows
        ' from 21 to 39, a shift of 18 pixels in each.
        lblTitulo.Width = If(p.Instrumentos.Count >= 7, 398, 416)
        Panel5.Padding = New Padding(0, 0, If(p.Instrumentos.Count >= 7, 39, 21), 0)


        lblsSum = {lblSumPeriodoUm, lblSumPeriodoDois, lblSumPeriodoTres, lblSumPeriodoQuatro}.ToList()

        lblsRemaing = {
            lblRemaningPeriodoUm,
            lblRemaningPeriodoDoisUm,
            lblRemaningPeriodoTresUm,
            lblRemaningPeriodoDoisDois,
            lblRemaningPeriodoTresDois,
            lblRemaningPeriodoTresTres,
            lblRemaningPeriodoQuatroUm,
            lblRemaningPeriodoQuatroDois,
            lblRemaningPeriodoQuatroTres,
            lblRemaningPeriodoQuatroQuatro
        }.ToList()

        ' Every remaining label shares one handler, which reads the label's Tag to learn what was
        ' clicked.
        lblsRemaing.ForEach(Sub(x) AddHandler x.Click, AddressOf lblRemaning_Click)


        ' FillDataGrid refreshes only the remainder labels. The four MostrarContas(n) calls that
        ' follow also fill the per-period sum labels, which need the Tags set above.
        FillDataGrid(p.Instrumentos)
        TrataDesign()

        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        MostrarContas(4)
        populating = False
    End Sub

    ''' <summary>
    ''' Gives every sum and remaining label the width of the first period column.
    ''' </summary>
    Private Sub TrataDesign()
        lblRemaningPeriodoDoisDois.Width = dgt1P.Width
        lblRemaningPeriodoDoisUm.Width = dgt1P.Width
        lblRemaningPeriodoQuatroDois.Width = dgt1P.Width
        lblRemaningPeriodoQuatroQuatro.Width = dgt1P.Width
        lblRemaningPeriodoQuatroTres.Width = dgt1P.Width
        lblRemaningPeriodoQuatroUm.Width = dgt1P.Width
        lblRemaningPeriodoTresDois.Width = dgt1P.Width
        lblRemaningPeriodoTresTres.Width = dgt1P.Width
        lblRemaningPeriodoTresUm.Width = dgt1P.Width
        lblRemaningPeriodoUm.Width = dgt1P.Width
        lblSumPeriodoDois.Width = dgt1P.Width
        lblSumPeriodoQuatro.Width = dgt1P.Width
        lblSumPeriodoTres.Width = dgt1P.Width
        lblSumPeriodoUm.Width = dgt1P.Width
    End Sub

    ''' <summary>
    ''' Opens the instrument picker modally. The picker calls UpdateList with its selection before
    ''' ShowDialog returns.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Using janela As New JSelecionarInstrumentosDeAvaliacaoSemestre
            janela.PopulateForm(idAno)
            AddHandler janela.EscolheuInstrumentos, AddressOf UpdateList
            janela.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Adds one row per saved instrument. The date text is filled only when both the start and end
    ''' dates exist, for example "01/10/2023 - 15/12/2023", and is otherwise left empty.
    ''' </summary>
    Private Sub FillDataGrid(l As List(Of InstrumentosCriteriosSemestre))
        If l Is Nothing Then Exit Sub
        dgcApagar.Image = MyResources.GetIcon(MyResourcesIcons.Lixo_P)
        l.ForEach(Sub(x)
                      Dim original = x
                      Dim dataComposta = ""
                      If x.DataFim.HasValue Then
                          If x.DataInico.HasValue Then
                              dataComposta = Dates.To_ddmmyyyy_ZeroPadded(x.DataInico) & " - " & Dates.To_ddmmyyyy_ZeroPadded(x.DataFim)
                          End If
                      End If
                      DGInstrumentosDeAvaliacao.Rows.Add(
                                           x.Instrumento,
                                           dataComposta
                                           )
                      ' A cell's Tag is Nothing when the instrument has no weight for that period.
                      ' AtualizaValor creates the weight object the first time a value is entered
                      ' there.
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt1P.Index).Tag = original.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt2P.Index).Tag = original.Pesos.FirstOrDefault(Function(p) p.Periodo = 2)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt3P.Index).Tag = original.Pesos.FirstOrDefault(Function(p) p.Periodo = 3)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt4P.Index).Tag = original.Pesos.FirstOrDefault(Function(p) p.Periodo = 4)
                      LastRow(DGInstrumentosDeAvaliacao).Tag = original
                  End Sub)
        ' Renders the weight text in every period cell and then the remainder labels. The sum
        ' labels are left to the caller.
        ActualizaPesos()
        MostrarContas()

    End Sub

    ''' <summary>
    ''' Adds each picked instrument as a new row with only a name and no dates, builds four zero
    ''' weights for it, appends it to p.Instrumentos and logs an Add.
    ''' </summary>
    Private Sub UpdateList(l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))
        l.ForEach(Sub(x)
                      DGInstrumentosDeAvaliacao.Rows.Add(x.Nome)
                      ' Four weights are always created, whatever the organization type, so hidden
                      ' period columns still hold a zero weight object.
                      Dim i = CriaInstrumentoPeriodo(x, 4)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt1P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt2P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 2)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt3P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 3)
                      LastRow(DGInstrumentosDeAvaliacao).Cells(dgt4P.Index).Tag = i.Pesos.FirstOrDefault(Function(p) p.Periodo = 4)
                      LastRow(DGInstrumentosDeAvaliacao).Tag = i
                      p.Instrumentos.Add(i)
                      SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.AccaoDominio.Add, x.CodigoInstrumento, x.Nome)
                  End Sub)
        DGInstrumentosDeAvaliacao.Update()
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Builds a new model instrument with weights for periods 1 to numeroDePeriodos, each starting
    ''' at zero. The instrument code is stored as a string.
    ''' </summary>
    Private Function CriaInstrumentoPeriodo(x As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento, numeroDePeriodos As Integer) As InstrumentosCriteriosSemestre
        Dim Pesos = New List(Of PesoIntrumentoPeridoSemestre)()
        For i As Integer = 1 To numeroDePeriodos
            Pesos.Add(New PesoIntrumentoPeridoSemestre() With {.Periodo = i, .Peso = 0})
        Next
        Return New InstrumentosCriteriosSemestre() With {
          .CodigoIntrumento = x.CodigoInstrumento.ToString(),
          .Instrumento = x.Nome,
          .Pesos = Pesos,
          .AnoLetivo = x.AnoLetivo
      }
    End Function


    ''' <summary>
    ''' Every column is made non-sortable. Period columns are aligned right, the date column is
    ''' centred and the rest are aligned left, all in dark grey text.
    ''' </summary>
    Public Sub AplyCustomStyle()
        Styler.ForceApply(DGInstrumentosDeAvaliacao)
        Styler.ForceApply(btnAdd)
        Dim otherCols = {dgt1P.Index, dgt2P.Index, dgt3P.Index, dgt4P.Index}
        Dim alinhamentoPeriodos As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleRight
        Dim alinhamentoOutras As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft
        For Each col As DataGridViewColumn In DGInstrumentosDeAvaliacao.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            ' Period columns align right and the rest align left.
            ' The dates column is then set to centre.
            col.DefaultCellStyle.Alignment = If(otherCols.Contains(col.Index), alinhamentoPeriodos, alinhamentoOutras)
            If col.Index = dgtIntervaloDeDatas.Index Then
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            End If
            col.DefaultCellStyle.ForeColor = Color.FromArgb(64, 64, 64)
        Next
        DGInstrumentosDeAvaliacao.Update()
    End Sub

#End Region

#Region "LOGIC - Instrumentos de avaliacao"

    ''' <summary>
    ''' The delete column asks for confirmation first. Column index 1 opens the date editor and any
    ''' other accepted column opens the weight editor, so the period columns are expected to follow
    ''' the name and date columns.
    ''' </summary>
    Private Sub DGInstrumentosDeAvaliacao_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGInstrumentosDeAvaliacao.CellClick
        If Not state Then Exit Sub

        If DGInstrumentosDeAvaliacao.SkipCellClick(e) Then Exit Sub

        If Not {dgtIntervaloDeDatas.Index, dgt1P.Index, dgt2P.Index, dgt3P.Index, dgt4P.Index, dgcApagar.Index}.Contains(e.ColumnIndex) Then Exit Sub

        If e.ColumnIndex = dgcApagar.Index Then
            ' The row index is passed through the dialog as state and comes back to ApagaLinha as
            ' an Object only if the user confirms.
            MyMsg.YN("Deseja remover o instrumento de avaliação selecionado ?", AddressOf ApagaLinha, e.RowIndex)
        ElseIf e.ColumnIndex = 1 Then
            MostraPopUpEditarDatas()
        Else
            MostraPopUpEditarPesos(e)
        End If

    End Sub

    ''' <summary>
    ''' Removes the row and its instrument from the model, recomputes all four period sums and
    ''' remainders, and logs the removal with the instrument code converted to an integer.
    ''' </summary>
    Private Sub ApagaLinha(rowIndex As Object)
        Dim rowIndexInteger As Integer = CInt(rowIndex)
        Dim instrumento As InstrumentosCriteriosSemestre = CType(DGInstrumentosDeAvaliacao.Rows(rowIndexInteger).Tag, InstrumentosCriteriosSemestre)
        DGInstrumentosDeAvaliacao.Rows.RemoveAt(rowIndexInteger)
        p.Instrumentos.Remove(instrumento)
        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        MostrarContas(4)
        SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.AccaoDominio.Remove, Utils.CInteger(instrumento.CodigoIntrumento), instrumento.Instrumento)
        RaiseEvent UpdatePesos()
    End Sub

#Region "LOGIC - Instrumentos de avaliacao / Datas"

    ''' <summary>
    ''' Works on CurrentRow. Missing dates are passed as empty strings. When the school uses
    ''' semesters for the session's school year, the semester date picker is used and the
    ''' organization id is passed so it can offer that organization's periods.
    ''' </summary>
    Private Sub MostraPopUpEditarDatas()
        Dim row As DataGridViewRow = DGInstrumentosDeAvaliacao.CurrentRow
        Dim instrumento As InstrumentosCriteriosSemestre = TryCast(DirectCast(row, DataGridViewBand).Tag, InstrumentosCriteriosSemestre)

        If Vars.SingularCases.EscolaUsaSemestres(SessionHelper.GetFromSession().AnoLectivo.Inteiro) Then
            Using janela As New JSelecionarDatasSemestre
                janela.PopulateForm(If(Not instrumento.DataInico.HasValue, "", Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataInico)), If(Not instrumento.DataFim.HasValue, "", Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataFim)), myIdOrganizacao)
                AddHandler janela.EscolheuDatas, AddressOf AtualizaData
                janela.ShowDialog()

            End Using
        Else
            Using janela As New JSelecionarDatas
                janela.PopulateForm(If(Not instrumento.DataInico.HasValue, "", Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataInico)), If(Not instrumento.DataFim.HasValue, "", Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataFim)))
                AddHandler janela.EscolheuDatas, AddressOf AtualizaData
                janela.ShowDialog()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Called by the date dialog. Both dates are written to the row's instrument, and the display
    ''' text becomes empty when there is no start date. The log records the old and new display
    ''' text, for example "de '' para '01/10/2023 - 15/12/2023'".
    ''' </summary>
    Private Sub AtualizaData(d1 As Date?, d2 As Date?)
        Dim row As DataGridViewRow = DGInstrumentosDeAvaliacao.CurrentRow
        Dim instrumento As InstrumentosCriteriosSemestre = TryCast(DirectCast(row, DataGridViewBand).Tag, InstrumentosCriteriosSemestre)
        instrumento.DataInico = d1
        instrumento.DataFim = d2
        Dim original = Utils.CString(row.Cells(dgtIntervaloDeDatas.Index).Value)
        row.Cells(dgtIntervaloDeDatas.Index).Value = If(Not d1.HasValue, "", Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataInico) & " - " & Dates.To_ddmmyyyy_ZeroPadded(instrumento.DataFim))
        SetLog(InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.AccaoDominio.UpdateDatas, Utils.CInteger(instrumento.CodigoIntrumento), instrumento.Instrumento, "de '" & original & "' para '" & Utils.CString(row.Cells(dgtIntervaloDeDatas.Index).Value) & "'")
        RaiseEvent UpdatePesos()
    End Sub


#End Region

#Region "LOGIC - Instrumentos de avaliacao / Pesos"

    ''' <summary>
    ''' Records the clicked cell in cenasDoPopUp so that AtualizaValor, which runs once for each
    ''' value entered in the modal dialog, knows where to write. RemoveCores clears the highlight in
    ''' that column.
    ''' </summary>
    Private Sub MostraPopUpEditarPesos(e As DataGridViewCellEventArgs)
        Dim c = e.ColumnIndex
        Dim l = e.RowIndex
        Dim numeroDeLinhas As Integer = DGInstrumentosDeAvaliacao.Rows.Count
        Dim janela As New JInserirPesosEspecialSemestre() With {.Text = "INTRODUZIR PESOS"}
        janela.SetLabelText("Prima Enter depois de inserir cada peso.")


        cenasDoPopUp.Coluna = c
        cenasDoPopUp.Linha = l

        Dim p1 = TryCast(DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Tag, PesoIntrumentoPeridoSemestre)

        Dim remaning = p.RemaningPesoPorPeriodo(cenasDoPopUp.Coluna - 1)

        Dim valor = If(p1 Is Nothing, 0, CDbl(p1.Peso))
        janela.PopulateForm()

        AddHandler janela.InserirPeso, AddressOf AtualizaValor
        AddHandler janela.RemoveCores, AddressOf LimpaCoresColuna
        janela.ShowDialog()
    End Sub

    ''' <summary>
    ''' A grid column index minus one is treated as the period number, so the first period column
    ''' must sit at index 2.
    ''' </summary>
    Private Sub AtualizaValor(valor As String)
        Dim novoValor As Decimal = CDec(valor)
        Dim aplicacao = InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.DesempenhoREF)
        Dim celula = DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)
        Dim p1 = TryCast(celula.Tag, PesoIntrumentoPeridoSemestre)
        ' With Opcao 1 the entered value is taken relative to the domain weight and turned into a
        ' percentage. With a domain weight of 40, an input of 10 becomes 10 / 40 * 100 = 25. A
        ' domain weight of 0 stores 0.
        If CType(aplicacao, InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursos).Opcao = 1 Then
            novoValor = If(p.Peso = 0, 0D, (novoValor / CDec(p.Peso)) * 100)
        End If
        ' New period total = current total with remainders − the cell's old weight + the new
        ' weight. For example, 80 − 10 + 25 = 95 is accepted, while 80 − 10 + 35 = 105 is refused
        ' with a warning.
        Dim sumato = p.SomaPesoPorPeriodoComResto(cenasDoPopUp.Coluna - 1) - If(p1 Is Nothing, 0, p1.Peso) + novoValor

        Dim s = CStr(sumato)
        ' Only the first 10 characters of the total are compared, so tiny trailing fractions drop
        ' out. For example, "100.0000000001" is read as 100.00000 and passes the check.
        If Decimal.Parse(s.Substring(0, Math.Min(10, s.Length))) > 100 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Exit Sub
        End If
        ' Creates the weight object on first entry, adds it to the row instrument's Pesos and
        ' keeps the cell Tag pointing at the same object.
        If p1 Is Nothing Then
            p1 = New PesoIntrumentoPeridoSemestre() With {.Periodo = cenasDoPopUp.Coluna - 1, .Peso = 0}
            DirectCast(DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Tag, InstrumentosCriteriosSemestre).Pesos.Add(p1)
            celula.Tag = p1
        End If
        p1.Peso = novoValor
        RenderValorCelula(cenasDoPopUp.Coluna, cenasDoPopUp.Linha)
        ' Clearing the current cell stops the selection colour from hiding the highlight set
        ' below.
        DGInstrumentosDeAvaliacao.CurrentCell = Nothing
        celula.Style.BackColor = Color.White

        ' The cursor moves down one row and wraps to row 0. This runs before the column changes,
        ' so MostrarContas still refreshes the period that was just edited.
        cenasDoPopUp.Linha = If((cenasDoPopUp.Linha + 1) = DGInstrumentosDeAvaliacao.Rows.Count, 0, cenasDoPopUp.Linha + 1)
        MostrarContas(cenasDoPopUp.Coluna - 1)
        If cenasDoPopUp.Linha = 0 Then
            cenasDoPopUp.Coluna += 1
        End If

        ' After the last row the next column is taken, and past dgt4P or onto a hidden column it
        ' returns to dgt1P. For example, with 3 rows under Secundario, row 2 of dgt2P moves to row
        ' 0 of the hidden dgt3P and then to dgt1P.
        If cenasDoPopUp.Coluna > dgt4P.Index OrElse Not DGInstrumentosDeAvaliacao.Columns(cenasDoPopUp.Coluna).Visible Then
            cenasDoPopUp.Coluna = dgt1P.Index
        End If
        DGInstrumentosDeAvaliacao.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Style.BackColor = Color.FromArgb(192, 192, 255)
        RaiseEvent UpdatePesos()
    End Sub

    ''' <summary>
    ''' Shows the stored weight and its domain-based conversion in both the text and the tooltip.
    ''' Cells without a weight object keep their current text.
    ''' </summary>
    Private Sub RenderValorCelula(colIndex As Integer, rowIndex As Integer)
        Dim celula = DGInstrumentosDeAvaliacao.Rows(rowIndex).Cells(colIndex)
        Dim pesoCelula = TryCast(celula.Tag, PesoIntrumentoPeridoSemestre)

        If pesoCelula IsNot Nothing Then
            celula.Value = FormatToShow(pesoCelula.Peso, p.ConverteValorParaBasePesoDominio(pesoCelula))
            celula.ToolTipText = FormatToShowToToolTip(pesoCelula.Peso, p.ConverteValorParaBasePesoDominio(pesoCelula))
        End If
    End Sub


    ''' <summary>
    ''' Re-renders all four period cells of every row. PesoDominioChanged needs this because each
    ''' converted figure depends on the domain weight.
    ''' </summary>
    Private Sub ActualizaPesos()
        Dim otherCols = {dgt1P.Index, dgt2P.Index, dgt3P.Index, dgt4P.Index}
        For Each row As DataGridViewRow In DGInstrumentosDeAvaliacao.Rows
            otherCols.ForEach(Sub(x) RenderValorCelula(x, row.Index))
        Next
    End Sub

    ''' <summary>
    ''' Expresses a percentage of the domain as a share of the domain weight. With a domain weight
    ''' of 40 and a value of 25, the result is 40 * 25 / 100 = 10. A domain weight of 0 returns 0.
    ''' </summary>
    Private Function ConversorBase(pesoNoDominio As Double, pesoDoDominio As Decimal) As Decimal
        If pesoDoDominio = 0 Then Return pesoDoDominio

        Return (pesoDoDominio * CDec(pesoNoDominio)) / 100
    End Function

    ''' <summary>
    ''' Updates the sum label whose Tag equals periodo and then every remainder label. Callers pass
    ''' 1 to 4, because no other value matches a tagged sum label.
    ''' </summary>
    Private Sub MostrarContas(periodo As Integer)

        lblsSum.FirstOrDefault(Function(x) CInt(x.Tag) = periodo).Text = FormatToShow(p.SomaPesoPorPeriodo(periodo), p.SomaPesoPorPeriodoParaBasePesoDominio(periodo))

        lblRemaningPeriodoUm.Text = FormatToShow(CDec(p.RemaningPeriodoUm), ConversorBase(p.RemaningPeriodoUm, CDec(p.Peso)))
        lblRemaningPeriodoDoisUm.Text = FormatToShow(CDec(p.RemaningPeriodoDoisUm), ConversorBase(p.RemaningPeriodoDoisUm, CDec(p.Peso)))
        lblRemaningPeriodoDoisDois.Text = FormatToShow(CDec(p.RemaningPeriodoDoisDois), ConversorBase(p.RemaningPeriodoDoisDois, CDec(p.Peso)))
        lblRemaningPeriodoTresUm.Text = FormatToShow(CDec(p.RemaningPeriodoTresUm), ConversorBase(p.RemaningPeriodoTresUm, CDec(p.Peso)))
        lblRemaningPeriodoTresDois.Text = FormatToShow(CDec(p.RemaningPeriodoTresDois), ConversorBase(p.RemaningPeriodoTresDois, CDec(p.Peso)))
        lblRemaningPeriodoTresTres.Text = FormatToShow(CDec(p.RemaningPeriodoTresTres), ConversorBase(p.RemaningPeriodoTresTres, CDec(p.Peso)))
        lblRemaningPeriodoQuatroUm.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroUm), ConversorBase(p.RemaningPeriodoQuatroUm, CDec(p.Peso)))
        lblRemaningPeriodoQuatroDois.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroDois), ConversorBase(p.RemaningPeriodoQuatroDois, CDec(p.Peso)))
        lblRemaningPeriodoQuatroTres.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroTres), ConversorBase(p.RemaningPeriodoQuatroTres, CDec(p.Peso)))
        lblRemaningPeriodoQuatroQuatro.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroQuatro), ConversorBase(p.RemaningPeriodoQuatroQuatro, CDec(p.Peso)))

    End Sub

    ''' <summary>
    ''' Refreshes only the ten remainder labels and leaves the sum labels as they are.
    ''' </summary>
    Private Sub MostrarContas()

        lblRemaningPeriodoUm.Text = FormatToShow(CDec(p.RemaningPeriodoUm), ConversorBase(p.RemaningPeriodoUm, CDec(p.Peso)))
        lblRemaningPeriodoDoisUm.Text = FormatToShow(CDec(p.RemaningPeriodoDoisUm), ConversorBase(p.RemaningPeriodoDoisUm, CDec(p.Peso)))
        lblRemaningPeriodoDoisDois.Text = FormatToShow(CDec(p.RemaningPeriodoDoisDois), ConversorBase(p.RemaningPeriodoDoisDois, CDec(p.Peso)))
        lblRemaningPeriodoTresUm.Text = FormatToShow(CDec(p.RemaningPeriodoTresUm), ConversorBase(p.RemaningPeriodoTresUm, CDec(p.Peso)))
        lblRemaningPeriodoTresDois.Text = FormatToShow(CDec(p.RemaningPeriodoTresDois), ConversorBase(p.RemaningPeriodoTresDois, CDec(p.Peso)))
        lblRemaningPeriodoTresTres.Text = FormatToShow(CDec(p.RemaningPeriodoTresTres), ConversorBase(p.RemaningPeriodoTresTres, CDec(p.Peso)))
        lblRemaningPeriodoQuatroUm.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroUm), ConversorBase(p.RemaningPeriodoQuatroUm, CDec(p.Peso)))
        lblRemaningPeriodoQuatroDois.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroDois), ConversorBase(p.RemaningPeriodoQuatroDois, CDec(p.Peso)))
        lblRemaningPeriodoQuatroTres.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroTres), ConversorBase(p.RemaningPeriodoQuatroTres, CDec(p.Peso)))
        lblRemaningPeriodoQuatroQuatro.Text = FormatToShow(CDec(p.RemaningPeriodoQuatroQuatro), ConversorBase(p.RemaningPeriodoQuatroQuatro, CDec(p.Peso)))

    End Sub

    ''' <summary>
    ''' Clears the highlight only in the popup's current column.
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
    ''' Zero shows as empty. The raw value is cut to 7 characters plus "..." while the converted
    ''' value always has two decimals, so 33.333333 with a conversion of 13.3333 shows as
    ''' "33.3333... (13.33)".
    ''' </summary>
    Private Function FormatToShow(original As Decimal, convertido As Decimal) As String
        If original = 0 Then Return ""
        Dim ori = original.ToString()
        If ori.Count > 7 Then
            ori = ori.Substring(0, 7) & "..."
        End If
        Return "{0} ({1})".FormatWith(ori, convertido.ToString("0.00"))
    End Function

    ''' <summary>
    ''' Same format as FormatToShow, but with the full raw value left uncut.
    ''' </summary>
    Private Function FormatToShowToToolTip(original As Decimal, convertido As Decimal) As String
        If original = 0 Then Return ""
        Return "{0} ({1})".FormatWith(original, convertido.ToString("0.00"))
    End Function
#End Region

#End Region

#Region "LOGIC - Peso Dominio"

#Region "LOGIC - Peso Dominio /  instrumentos"
    ''' <summary>
    ''' Ignored during PopulateForm, so loading p.Peso into the box is not treated as a change.
    ''' </summary>
    Private Sub txtPesoDminio_TextChanged(sender As Object, e As EventArgs) Handles txtPesoDminio.TextChanged
        If populating Then Exit Sub
        PesoDominiochanging()
    End Sub
    ''' <summary>
    ''' {0} is a line break and {1} is the new total percentage of all domains.
    ''' </summary>
    Private Function GetPesoDominioChangedMessage(pesoTotal As Double) As String
        Return String.Format("O somatório do peso dos dominios ultrapassa os 100%, atingindo os {1}%.{0}As avaliações apuradas nunca excederão a nota máxima da escala. {0}{0}Deseja continuar?", Environment.NewLine, pesoTotal)
    End Function

    ''' <summary>
    ''' Blank text and an unchanged value are ignored. The projected total is the sum of all domains
    ''' with this domain's old weight replaced: for example, 90 − 30 + 50 = 110, which is over 100
    ''' and needs confirmation, while anything up to 100 is applied at once.
    ''' </summary>
    Private Sub PesoDominiochanging()
        If String.IsNullOrWhiteSpace(txtPesoDminio.Text) Then Exit Sub
        Dim peso As Double = CDbl(txtPesoDminio.Text)
        If peso = p.Peso Then Exit Sub

        Dim pesoTotal = p.GetPesoTotal()
        pesoTotal = pesoTotal - p.Peso + peso
        If pesoTotal > 100 Then
            MyMsg.YN(GetPesoDominioChangedMessage(pesoTotal), AddressOf PesoDominioChanged, AddressOf ResetPesoDominio)
        Else
            PesoDominioChanged()
        End If
    End Sub

    ''' <summary>
    ''' Putting the old weight back fires TextChanged again, but the value then equals p.Peso, so
    ''' PesoDominiochanging returns at once.
    ''' </summary>
    Private Sub ResetPesoDominio()
        txtPesoDminio.Text = p.Peso.ToString()
    End Sub


    ''' <summary>
    ''' Stores the new domain weight, re-renders every cell's converted value and recomputes all
    ''' four period sums and remainders.
    ''' </summary>
    Private Sub PesoDominioChanged()
        p.Peso = CDbl(txtPesoDminio.Text)
        ActualizaPesos()
        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        MostrarContas(4)
        RaiseEvent UpdatePesos()
    End Sub
#End Region

#Region "LOGIC - Peso Dominio / Restantes dominio"

    ''' <summary>
    ''' Number from 1 to 10 of the remaining label that the next entered value goes to.
    ''' HandlerRemaning advances it after each value.
    ''' </summary>
    Private labelSelecionada As Integer
    Private periodoSelecionado As Integer

    ''' <summary>
    ''' Highlights only the clicked label and opens the weight dialog. Each Enter in the dialog
    ''' calls HandlerRemaning for the label that is currently selected.
    ''' </summary>
    Private Sub lblRemaning_Click(sender As Object, e As EventArgs)
        If Not state Then Exit Sub

        Dim l = TryCast(sender, Label)
        If l Is Nothing Then Exit Sub
        Dim meta As InformacaoParaGuardarNaLabel = TryCast(l.Tag, InformacaoParaGuardarNaLabel)
        If meta Is Nothing Then Exit Sub

        j = New JInserirPesosEspecialSemestre()
        j.Text = "INTRODUZIR PESOS"
        j.SetLabelText("Prima Enter depois de inserir cada peso.")
        labelSelecionada = meta.NumeroDaLabel
        periodoSelecionado = meta.Periodo
        AddHandler j.InserirPeso, AddressOf HandlerRemaning
        AddHandler j.RemoveCores, AddressOf LimpaCoresLabels
        CleanLabel()
        l.BackColor = Color.FromArgb(192, 192, 255)
        j.PopulateForm()
        j.ShowDialog()
    End Sub

    ''' <summary>
    ''' A new dictionary is built on every call. Its keys are the NumeroDaLabel values set in
    ''' PopulateForm.
    ''' </summary>
    Private Function GetLabel() As Dictionary(Of Integer, Label)
        Return New Dictionary(Of Integer, Label) From {
            {1, lblRemaningPeriodoUm},
            {2, lblRemaningPeriodoDoisUm},
            {3, lblRemaningPeriodoDoisDois},
            {4, lblRemaningPeriodoTresUm},
            {5, lblRemaningPeriodoTresDois},
            {6, lblRemaningPeriodoTresTres},
            {7, lblRemaningPeriodoQuatroUm},
            {8, lblRemaningPeriodoQuatroDois},
            {9, lblRemaningPeriodoQuatroTres},
            {10, lblRemaningPeriodoQuatroQuatro}
      }
    End Function

    Private Sub CleanLabel()
        GetLabel().ForEach(Sub(x) x.Value.BackColor = Color.White)
    End Sub

    ''' <summary>
    ''' With Opcao 1 the input is converted to a percentage of the domain weight. For example, with
    ''' a domain weight of 20 an input of 5 becomes 5 * 100 / 20 = 25.
    ''' </summary>
    Private Sub HandlerRemaning(valor As String)
        Dim value As Double = CDbl(valor)
        Dim aplicacao = InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.DesempenhoREF)
        If CType(aplicacao, InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursos).Opcao = 1 Then
            value = If(p.Peso = 0, 0, (value * 100) / p.Peso)
        End If
        Dim sum = 0.0
        ' Label numbers map to periods: 1 to period 1, 2–3 to period 2, 4–6 to period 3 and 7–10
        ' to period 4.
        If labelSelecionada.IsIn({1}) Then
            sum = p.SomaPesoPorPeriodoComResto(1) + value
        ElseIf labelSelecionada.IsIn({2, 3}) Then
            sum = p.SomaPesoPorPeriodoComResto(2) + value
        ElseIf labelSelecionada.IsIn({4, 5, 6}) Then
            sum = p.SomaPesoPorPeriodoComResto(3) + value
        ElseIf labelSelecionada.IsIn({7, 8, 9, 10}) Then
            sum = p.SomaPesoPorPeriodoComResto(4) + value
        End If
        ' The label's current value is taken out so that replacing it is not counted twice. A zero
        ' input is always accepted, so a remainder can be cleared even when the period is already
        ' over 100.
        sum = sum - GetValorAtualLabelRemaining(labelSelecionada)
        If sum > 100 AndAlso value <> 0 Then
            MyMsg.W("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
            Exit Sub
        End If

        SetValorAtualLabelRemaining(labelSelecionada, value)
        GetLabel()(labelSelecionada).Text = FormatToShow(CDec(value), ConversorBase(value, CDec(p.Peso)))
        ' Selection moves to the next label and wraps from 10 back to 1, and only that label keeps
        ' the highlight.
        labelSelecionada = If(labelSelecionada = 10, 1, labelSelecionada + 1)

        CleanLabel()
        GetLabel()(labelSelecionada).BackColor = Color.FromArgb(192, 192, 255)
    End Sub

    ''' <summary>
    ''' Writes the remainder field on p that matches the label number. Any number outside 1 to 10
    ''' changes nothing.
    ''' </summary>
    Private Sub SetValorAtualLabelRemaining(label As Integer, v As Double)
        Select Case label
            Case 1
                p.RemaningPeriodoUm = v
            Case 2
                p.RemaningPeriodoDoisUm = v
            Case 3
                p.RemaningPeriodoDoisDois = v
            Case 4
                p.RemaningPeriodoTresUm = v
            Case 5
                p.RemaningPeriodoTresDois = v
            Case 6
                p.RemaningPeriodoTresTres = v
            Case 7
                p.RemaningPeriodoQuatroUm = v
            Case 8
                p.RemaningPeriodoQuatroDois = v
            Case 9
                p.RemaningPeriodoQuatroTres = v
            Case 10
                p.RemaningPeriodoQuatroQuatro = v
        End Select
    End Sub

    ''' <summary>
    ''' Reads the remainder field on p that matches the label number, and returns 0 for any number
    ''' outside 1 to 10.
    ''' </summary>
    Private Function GetValorAtualLabelRemaining(label As Integer) As Double
        Select Case label
            Case 1
                Return p.RemaningPeriodoUm
            Case 2
                Return p.RemaningPeriodoDoisUm
            Case 3
                Return p.RemaningPeriodoDoisDois
            Case 4
                Return p.RemaningPeriodoTresUm
            Case 5
                Return p.RemaningPeriodoTresDois
            Case 6
                Return p.RemaningPeriodoTresTres
            Case 7
                Return p.RemaningPeriodoQuatroUm
            Case 8
                Return p.RemaningPeriodoQuatroDois
            Case 9
                Return p.RemaningPeriodoQuatroTres
            Case 10
                Return p.RemaningPeriodoQuatroQuatro
        End Select
        Return 0
    End Function

#End Region

#End Region

#Region "LOGGER"

    ''' <summary>
    ''' Builds the log entry with the domain's name and ID, the current local time and the given
    ''' action and instrument, then passes it to OnGerouLog.
    ''' </summary>
    Private Sub SetLog(Accao As InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.AccaoDominio, CodigoInstrumento As Integer, Instrumento As String, Optional DescicaoExtra As String = "")
        If OnGerouLog Is Nothing Then Exit Sub
        OnGerouLog.Invoke(New InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio With {
                              .Dominio = p.Dominio,
                              .IDDominio = p.IDDominio,
                              .TimeStamp = Now,
                              .Accao = Accao,
                              .Instrumento = Instrumento,
                              .CodigoIntrumento = CodigoInstrumento,
                              .DescricaoExtra = DescicaoExtra
                          })
    End Sub
#End Region

#Region "AUX VARS"
    ''' <summary>
    ''' Stored in each remaining label's Tag so the click handler knows the label's period and its
    ''' number from 1 to 10.
    ''' </summary>
    Private Class InformacaoParaGuardarNaLabel
        Public Periodo As Integer
        Public NumeroDaLabel As Integer
    End Class

    Private Enum TipoDePercentagem As Integer
        PesoDominio = 0
        PesoNotaFinal = 1
    End Enum
#End Region

End Class
