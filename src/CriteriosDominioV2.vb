' Edits the per-period weights and date ranges of the subdomains in one assessment domain, with
' one grid row per subdomain. PopulateForm must run first. It keeps the criteria list that the
' grid edits in place, fits the period columns to the organisation, fills the grid and computes
' the per-period totals. Each row's Tag holds its CriteriosAvalV2 and each weight cell's Tag holds
' a PesoPorPerido, so the popups write back through these tags into the list that GetDataToSave
' returns. Changes are logged through SetLog, and additions and edits call actDirty so the host
' knows there is unsaved work.
Imports InovarDal
Imports InovarServices
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriterios
Imports InovarDal.IdentOrmModel
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Shared
Imports InovarServices.CriteriosDeAvaliacao.DominiosHelper

Public Class CriteriosDominioV2
    ''' <summary>
    ''' Callback supplied by the host, invoked after additions, date edits and weight edits to flag
    ''' unsaved changes.
    ''' </summary>
    Private actDirty As Action
    ''' <summary>
    ''' The list object passed to PopulateForm. Row Tags point at its items, so edits made through
    ''' the grid change this list directly.
    ''' </summary>
    Private myCriterios As List(Of CriteriosAvalV2)
    ''' <summary>
    ''' Subdomain catalogue loaded once in PopulateForm and used by FillDataGrid to turn subdomain
    ''' ids into row names.
    ''' </summary>
    Private mySubDominios As List(Of SubDominios)
    Private idAno As Integer
    Private idDominio As Integer
    ''' <summary>
    ''' The four total labels, matched to a period by the Tag values 1 to 4 that PopulateForm
    ''' assigns.
    ''' </summary>
    Private lblsSum As List(Of Gizmox.WebGUI.Forms.Label)
    Private j As JInserirPesosEspecialSemestre
    ''' <summary>
    ''' Cell that the weight popup writes to next. AtualizaValor moves it down the column after each
    ''' entry.
    ''' </summary>
    Private cenasDoPopUp As Cenas
    Private labelSelecionada As Integer
    Private periodoSelecionado As Integer
    ''' <summary>
    ''' When False, grid clicks are ignored and the add button is disabled.
    ''' </summary>
    Private state As Boolean = True
    Private myIdOrganizacao As Integer

    Public Sub SetState(estado As Boolean)
        state = estado
        btnAdd.Enabled = estado
    End Sub

    Public Sub PopulateForm(listaSubDominios As List(Of CriteriosAvalV2), idOrganizacao As Integer, idDominio As Integer, app As AppItem, actDirty As Action)

        cenasDoPopUp = New Cenas

        Me.actDirty = actDirty

        myCriterios = listaSubDominios
        mySubDominios = DataAcessFactorys.CriteriosV2Factory.GetSubdominios()
        myIdOrganizacao = idOrganizacao
        idAno = idAno
        Me.idDominio = idDominio

        lblDominio.Text = InovarServices.CriteriosDeAvaliacao.DominiosHelper.GetNomeDominio(idDominio, app)

        ' The Tags must be set before lblsSum is built and MostrarContas runs, because
        ' MostrarContas finds each label by its Tag. An organisation id of 0 selects the fixed
        ' three-period layout; any other id lets the organisation type decide.
        lblSumPeriodoUm.Tag = 1
        lblSumPeriodoDois.Tag = 2
        lblSumPeriodoTres.Tag = 3
        lblSumPeriodoQuatro.Tag = 4

        If idOrganizacao = 0 Then
            GereDesignPeriodos()
        Else
            GereDesignSemestres()
        End If

        lblsSum = {lblSumPeriodoUm, lblSumPeriodoDois, lblSumPeriodoTres, lblSumPeriodoQuatro}.ToList()

        FillDataGrid()

        ' Right padding of both header panels grows from 21 to 39 once the list has seven or more
        ' rows.
        Panel5.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, If(listaSubDominios.Count >= 7, 39, 21), 0)
        Panel4.Padding = New Gizmox.WebGUI.Forms.Padding(0, 0, If(listaSubDominios.Count >= 7, 39, 21), 0)

        ' All four totals are computed, including those whose labels were hidden by the layout
        ' step.
        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        MostrarContas(4)
    End Sub

    ''' <summary>
    ''' Reloads the catalogue and returns the first-cell text of each row whose subdomain id is not
    ''' in it, painting those rows red. The result is an empty list when the grid is empty or every
    ''' id is known. If the catalogue comes back null or empty, every row counts as bad.
    ''' </summary>
    Public Function GetBadData() As List(Of String)

        If DG.Rows.Count = 0 Then Return New List(Of String)

        Dim lSubIds = New List(Of Integer)
        Dim lSubDominios = DataAcessFactorys.CriteriosV2Factory.GetSubdominios()
        If lSubDominios IsNot Nothing AndAlso lSubDominios.Any Then lSubIds.AddRange(lSubDominios.Select(Function(x) x.Id))

        Dim BadData As New List(Of String)

        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            Dim c = CType(r.Tag, CriteriosAvalV2)

            If Not lSubIds.Contains(c.IDSubDominio) Then
                BadData.Add(r.Cells(0).Value.ToString)
                r.DefaultCellStyle.BackColor = Drawing.Color.Red
            End If
        Next

        Return BadData
    End Function

    ''' <summary>
    ''' Returns the live list, including in-place weight and date edits and removed rows.
    ''' </summary>
    Public Function GetDataToSave() As List(Of CriteriosAvalV2)
        Return myCriterios
    End Function

    ''' <summary>
    ''' Layout without an organisation: three fixed period headers, the fourth column and total
    ''' hidden, and the title sized to the visible columns.
    ''' </summary>
    Private Sub GereDesignPeriodos()
        dgt4P.Visible = False
        lblSumPeriodoQuatro.Visible = False

        dgt1P.HeaderText = "1.º P"
        dgt2P.HeaderText = "2.º P"
        dgt3P.HeaderText = "3.º P"
        lblTitulo.Width = dgt1P.Width + dgt2P.Width + dgt3P.Width
    End Sub
    ''' <summary>
    ''' Semestral shows two columns, Trimestral three and Terciario four. Headers come from the
    ''' periods ordered by start date: first, second, third, then last. With three periods,
    ''' ElementAtOrDefault(1) is the middle one and Last is the third. Any other type leaves the
    ''' columns as designed.
    ''' </summary>
    Private Sub GereDesignSemestres()
        Dim myOrg = DataAcessFactorys.OrganizacaoFactory.GetById(myIdOrganizacao)
        myOrg.Periodos = DataAcessFactorys.OrganizacaoFactory.GetPeriodosSemIntercalares(myIdOrganizacao)

        If myOrg.Tipo = Organizacao.TipoOrganizacao.Semestral Then
            dgt3P.Visible = False
            dgt4P.Visible = False
            lblSumPeriodoQuatro.Visible = False
            lblSumPeriodoTres.Visible = False

            Dim listaPeriodos = myOrg.Periodos.OrderBy(Function(x) x.Inicio)

            dgt1P.HeaderText = listaPeriodos.First.DesignacaoCurta
            dgt2P.HeaderText = listaPeriodos.Last.DesignacaoCurta
            lblTitulo.Width = dgt1P.Width + dgt2P.Width
        End If

        If myOrg.Tipo = Organizacao.TipoOrganizacao.Trimestral Then
            dgt4P.Visible = False
            lblSumPeriodoQuatro.Visible = False

            Dim listaPeriodos = myOrg.Periodos.OrderBy(Function(x) x.Inicio)

            dgt1P.HeaderText = listaPeriodos.First.DesignacaoCurta
            dgt2P.HeaderText = listaPeriodos.ElementAtOrDefault(1).DesignacaoCurta
            dgt3P.HeaderText = listaPeriodos.Last.DesignacaoCurta
            lblTitulo.Width = dgt1P.Width + dgt2P.Width + dgt3P.Width
        End If

        If myOrg.Tipo = Organizacao.TipoOrganizacao.Terciario Then
            Dim listaPeriodos = myOrg.Periodos.OrderBy(Function(x) x.Inicio)

            dgt1P.HeaderText = listaPeriodos.First.DesignacaoCurta
            dgt2P.HeaderText = listaPeriodos.ElementAtOrDefault(1).DesignacaoCurta
            dgt3P.HeaderText = listaPeriodos.ElementAtOrDefault(2).DesignacaoCurta
            dgt4P.HeaderText = listaPeriodos.Last.DesignacaoCurta
            lblTitulo.Width = dgt1P.Width + dgt2P.Width + dgt3P.Width + dgt4P.Width
        End If
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        ' The dialog gets UpdateList to add chosen subdomains, the current list to know which ones
        ' exist, and RemoveDaLista to take one out.
        Using j As New JAddSubdominio
            j.Populate(AddressOf UpdateList, myCriterios, AddressOf RemoveDaLista)
            j.ShowDialog()
        End Using

    End Sub

    Private Sub FillDataGrid()
        If myCriterios Is Nothing Then Exit Sub

        dgcApagar.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.Sys_16x16_Delete)

        For Each item In myCriterios
            Dim pesos = item.Pesos

            Dim ds As String = ""

            ' The range text is built only when both dates are set, as "start - end"; otherwise
            ' the cell stays blank.
            If item.DataFim IsNot Nothing Then
                If item.DataInico IsNot Nothing Then ds = item.DataInico.To_ddmmyyyy_ZeroPadded & " - " & item.DataFim.To_ddmmyyyy_ZeroPadded
            End If


            Dim s As Boolean = True
            Dim sd = mySubDominios.FirstOrDefault(Function(f) f.Id = item.IDSubDominio)

            ' An unknown subdomain id still gets a row, with a placeholder name and a red
            ' background, so it stays visible and can be deleted.
            If sd Is Nothing Then
                s = False
                sd = New SubDominios() With {.Id = item.IDSubDominio, .Designacao = "Subdomínio inválido", .Abreviatura = ""}
            End If

            DG.Rows.Add(sd.Designacao, ds)

            If Not s Then
                DG.LastRow().DefaultCellStyle.BackColor = Drawing.Color.Red
            End If

            ' When a period is missing from item.Pesos, the cell gets a new zero weight that is
            ' not added to the list. AtualizaValor attaches it on the first edit.
            DG.LastRow().Cells(dgt1P.Index).Tag = GetFirstOrEmptyPeso(pesos, 1)
            DG.LastRow().Cells(dgt2P.Index).Tag = GetFirstOrEmptyPeso(pesos, 2)
            DG.LastRow().Cells(dgt3P.Index).Tag = GetFirstOrEmptyPeso(pesos, 3)
            DG.LastRow().Cells(dgt4P.Index).Tag = GetFirstOrEmptyPeso(pesos, 4)

            DG.LastRow().Tag = item
        Next

        ActualizaPesos()

    End Sub

    Private Function GetFirstOrEmptyPeso(source As List(Of CriteriosAvalV2.PesoPorPerido), periodo As Integer) As CriteriosAvalV2.PesoPorPerido
        Dim emptyPeso = source.FirstOrDefault(Function(p) p.Periodo = periodo)

        If emptyPeso IsNot Nothing Then
            Return emptyPeso
        Else
            Return New CriteriosAvalV2.PesoPorPerido With {.Periodo = periodo, .Peso = 0}
        End If
    End Function

    Private Sub ActualizaPesos()
        Dim cells = {dgt1P.Index, dgt2P.Index, dgt3P.Index, dgt4P.Index}

        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            cells.ForEach(Sub(x) RenderValorCelula(x, r.Index))
        Next
    End Sub

    ''' <summary>
    ''' Cells without a PesoPorPerido tag keep their value. A zero weight shows as blank through
    ''' FormatToShow.
    ''' </summary>
    Private Sub RenderValorCelula(colIndex As Integer, rowIndex As Integer)
        Dim cell = DG.Rows(rowIndex).Cells(colIndex)
        Dim peso = TryCast(cell.Tag, CriteriosAvalV2.PesoPorPerido)

        If peso IsNot Nothing Then
            cell.Value = FormatToShow(peso.Peso)
        End If
    End Sub

    ''' <summary>
    ''' Finds the first row whose criterion has the given subdomain id and deletes it through
    ''' ApagaLinha, which also updates myCriterios, the totals and the log.
    ''' </summary>
    Private Sub RemoveDaLista(idSubdominio As Integer)
        Dim rowIndexToDelete = 0

        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            Dim crit = CType(r.Tag, CriteriosAvalV2)

            If crit IsNot Nothing Then
                If crit.IDSubDominio = idSubdominio Then
                    rowIndexToDelete = r.Index
                    Exit For
                End If
            End If
        Next

        ApagaLinha(rowIndexToDelete)
    End Sub

    ''' <summary>
    ''' Subdomains already in the list are skipped. Each new one gets four zero weights and the
    ''' domain, organisation and year ids, is added to the grid and to myCriterios, and is logged.
    ''' actDirty runs once at the end, even when nothing was added.
    ''' </summary>
    Private Sub UpdateList(lSubDominios As List(Of SubDominios))
        For Each sdi In lSubDominios
            If myCriterios.Any(Function(f) f.IDSubDominio = sdi.Id) Then Continue For 'Se já existir, não adiciona outra vez :)

            ' The row is added before the Tags are set, because LastRow is then the new row.
            DG.Rows.Add(sdi.Designacao)

            Dim newPesos = CriaPesos(sdi.Id)
            newPesos.IDDominio = idDominio
            newPesos.IDOrganizacao = myIdOrganizacao
            newPesos.IDAno = idAno

            DG.LastRow().Cells(dgt1P.Index).Tag = newPesos.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)
            DG.LastRow().Cells(dgt2P.Index).Tag = newPesos.Pesos.FirstOrDefault(Function(p) p.Periodo = 2)
            DG.LastRow().Cells(dgt3P.Index).Tag = newPesos.Pesos.FirstOrDefault(Function(p) p.Periodo = 3)
            DG.LastRow().Cells(dgt4P.Index).Tag = newPesos.Pesos.FirstOrDefault(Function(p) p.Periodo = 4)
            DG.LastRow().Tag = newPesos

            myCriterios.Add(newPesos)
            SetLog(DTO.AccaoDominio.Adicionou, newPesos.IDSubDominio, sdi.Designacao)
        Next

        actDirty.Invoke()
    End Sub

    ''' <summary>
    ''' Always creates periods 1 to 4, whatever columns are visible, so every weight cell has a tag.
    ''' </summary>
    Private Function CriaPesos(idSubDominio As Integer) As CriteriosAvalV2
        Dim lp As New List(Of CriteriosAvalV2.PesoPorPerido)
        For i = 1 To 4
            lp.Add(New CriteriosAvalV2.PesoPorPerido With {.Periodo = i, .Peso = 0R})
        Next

        Return New CriteriosAvalV2 With {.IDSubDominio = idSubDominio, .Pesos = lp}

    End Function

    Private Sub DGInstrumentosDeAvaliacao_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        If Not state Then Exit Sub
        If DG.SkipCellClick(e) Then Exit Sub

        Dim columns As Integer() = {dgtIntervaloDeDatas.Index, dgt1P.Index, dgt2P.Index, dgt3P.Index, dgt4P.Index, dgcApagar.Index}

        If Not columns.Contains(e.ColumnIndex) Then Exit Sub

        If e.ColumnIndex = dgcApagar.Index Then
            ' Deletion is refused when the factory reports the criterion in use. Otherwise the row
            ' index is handed to ApagaLinha once the user confirms.
            If DataAcessFactorys.CriteriosV2Factory.VerificaEmUso(CType(DG.Rows(e.RowIndex).Tag, CriteriosAvalV2).Id) Then
                MyMsg.W("Este subdomínio encontra-se em uso, pelo que não pode ser apagado.")
                Exit Sub
            End If
            MyMsg.YN("Deseja remover o subdomínio selecionado?", AddressOf ApagaLinha, e.RowIndex)
        ElseIf e.ColumnIndex = dgtIntervaloDeDatas.Index Then
            MostraPopUpEditarDatas()
        Else
            MostraPopUpEditarPesos(e)

        End If

    End Sub

    ''' <summary>
    ''' The parameter has no declared type and is converted with CInt, so it can be passed as the
    ''' argument of the MyMsg.YN callback as well as called from RemoveDaLista.
    ''' </summary>
    Private Sub ApagaLinha(rowIndex)
        Dim i = CInt(rowIndex)

        Dim rowToDelete = DG.Rows(i)
        Dim CAv2ToDelete As CriteriosAvalV2 = rowToDelete.Tag
        DG.Rows.RemoveAt(i)

        ' Saved criteria (Id > 0) are matched by Id and unsaved ones by subdomain id. Saved ones
        ' are also deleted from the database right away, not on save.
        If CAv2ToDelete.Id > 0 Then myCriterios.RemoveAll(Function(x) x.Id = CAv2ToDelete.Id) Else myCriterios.RemoveAll(Function(x) x.IDSubDominio = CAv2ToDelete.IDSubDominio)

        If CAv2ToDelete.Id > 0 Then DataAcessFactorys.CriteriosV2Factory.DeleteById({CAv2ToDelete.Id}.ToList())

        MostrarContas(1)
        MostrarContas(2)
        MostrarContas(3)
        MostrarContas(4)

        SetLog(DTO.AccaoDominio.Removeu, CAv2ToDelete.IDSubDominio, "")
    End Sub

    ''' <summary>
    ''' Uses the semester dialog when the school uses semesters in the current session year, and the
    ''' plain one otherwise. Both are prefilled with the current dates or empty strings. Both raise
    ''' EscolheuDatas into AtualizaData, which edits DG.CurrentRow, so that row must still be the
    ''' one clicked.
    ''' </summary>
    Private Sub MostraPopUpEditarDatas()

        Dim criterio As CriteriosAvalV2 = TryCast(DG.CurrentRow.Tag, CriteriosAvalV2)
        If EnsinoBasico.Vars.SingularCases.EscolaUsaSemestres(SessionHelper.GetFromSession.AnoLectivo.Inteiro) Then
            Using j As New JSelecionarDatasSemestre
                j.PopulateForm(If(criterio.DataInico Is Nothing, "", criterio.DataInico.To_ddmmyyyy_ZeroPadded), If(criterio.DataFim Is Nothing, "", criterio.DataFim.To_ddmmyyyy_ZeroPadded), myIdOrganizacao)
                AddHandler j.EscolheuDatas, AddressOf AtualizaData
                j.ShowDialog()
            End Using
        Else
            Using j As New JSelecionarDatas
                j.PopulateForm(If(criterio.DataInico Is Nothing, "", criterio.DataInico.To_ddmmyyyy_ZeroPadded), If(criterio.DataFim Is Nothing, "", criterio.DataFim.To_ddmmyyyy_ZeroPadded))
                AddHandler j.EscolheuDatas, AddressOf AtualizaData
                j.ShowDialog()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Stores both dates on the row's criterion and rewrites the range text, clearing it when d1 is
    ''' Nothing. The log records the old and new text.
    ''' </summary>
    Private Sub AtualizaData(d1 As Date?, d2 As Date?)
        Dim SelectedRow = DG.CurrentRow
        Dim item = TryCast(SelectedRow.Tag, CriteriosAvalV2)

        item.DataInico = d1
        item.DataFim = d2

        Dim historicoData = Utils.CString(SelectedRow.Cells(dgtIntervaloDeDatas.Index).Value)

        SelectedRow.Cells(dgtIntervaloDeDatas.Index).Value = If(d1 Is Nothing, "", item.DataInico.To_ddmmyyyy_ZeroPadded & " - " & item.DataFim.To_ddmmyyyy_ZeroPadded)

        SetLog(DTO.AccaoDominio.Editou, item.IDSubDominio, "", "de '" & historicoData & "' para '" & Utils.CString(SelectedRow.Cells(dgtIntervaloDeDatas.Index).Value) & "'")
        actDirty.Invoke()
    End Sub

    ''' <summary>
    ''' The popup stays open for several entries. Each InserirPeso goes to AtualizaValor, which
    ''' writes at cenasDoPopUp: it starts at the clicked cell and then moves on. RemoveCores clears
    ''' the highlight in the current column.
    ''' </summary>
    Private Sub MostraPopUpEditarPesos(e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs)
        Dim coluna As Integer = e.ColumnIndex
        Dim linha As Integer = e.RowIndex

        Dim j As New JInserirPesosEspecialSemestre With {.Text = "INTRODUZIR PESOS"}
        j.SetLabelText("Prima Enter depois de inserir cada peso.")

        cenasDoPopUp.Coluna = coluna
        cenasDoPopUp.Linha = linha

        j.PopulateForm()
        AddHandler j.InserirPeso, AddressOf AtualizaValor
        AddHandler j.RemoveCores, AddressOf LimpaCoresColuna


        j.ShowDialog()
    End Sub

    Private Sub AtualizaValor(valor As String)
        Dim novoPeso As Double = CDbl(valor)

        Dim cell = DG.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)
        Dim peso = TryCast(cell.Tag, CriteriosAvalV2.PesoPorPerido)
        Dim sd = TryCast(DG.Rows(cenasDoPopUp.Linha).Tag, CriteriosAvalV2)

        ' The criterion is found by Id if saved, else by subdomain and both dates when a start
        ' date exists, else by subdomain alone.
        Dim cAval As CriteriosAvalV2 = Nothing
        If sd.Id > 0 Then
            cAval = myCriterios.FirstOrDefault(Function(x) x.Id = sd.Id)
        ElseIf sd.DataInico IsNot Nothing Then
            cAval = myCriterios.FirstOrDefault(Function(x) x.IDSubDominio = sd.IDSubDominio AndAlso x.DataInico.Value = sd.DataInico.Value AndAlso x.DataFim.Value = sd.DataFim.Value)
        Else
            cAval = myCriterios.FirstOrDefault(Function(x) x.IDSubDominio = sd.IDSubDominio)
        End If

        ' Attaches the placeholder weight made by FillDataGrid the first time its period is
        ' edited, so peso and peso2 become the same object.
        If Not cAval.Pesos.Any(Function(x) x.Periodo = peso.Periodo) Then cAval.Pesos.Add(peso)

        Dim peso2 = cAval.Pesos.FirstOrDefault(Function(x) x.Periodo = peso.Periodo)

        'Verifications
        If myCriterios.Sum(Function(x) x.PesoDoPeriodo(peso.Periodo)) - peso.Peso + novoPeso > 100 Then
            ' The column total is checked with the old value swapped for the new one. For example,
            ' a total of 90 with this cell at 30 and an entry of 45 gives 90 - 30 + 45 = 105 >
            ' 100, so nothing changes.
            MyMsg.W("O somatório do peso dos subdomínios não pode ultrapassar os 100%.")
            Exit Sub
        End If

        peso.Peso = novoPeso
        peso2.Peso = novoPeso

        RenderValorCelula(cenasDoPopUp.Coluna, cenasDoPopUp.Linha)

        DG.CurrentCell = Nothing

        cell.Style.BackColor = Drawing.Color.White

        ' Moves down one row, wrapping to row 0 after the last. The following lines then step to
        ' the next column. For example, with 3 rows, an entry in row 2 moves the cursor to row 0
        ' of the next column.
        cenasDoPopUp.Linha = If(cenasDoPopUp.Linha + 1 = DG.Rows.Count, 0, cenasDoPopUp.Linha + 1)

        ' Runs before the column advances, so the refreshed total is the one for the column just
        ' edited. Its period number is taken as the column index minus one.
        MostrarContas(cenasDoPopUp.Coluna - 1)

        If cenasDoPopUp.Linha = 0 Then cenasDoPopUp.Coluna += 1
        ' After the last visible weight column, the cursor goes back to the first period column.
        If cenasDoPopUp.Coluna > dgt4P.Index OrElse Not DG.Columns(cenasDoPopUp.Coluna).Visible Then cenasDoPopUp.Coluna = dgt1P.Index

        ' Highlights the cell the next entry will go to.
        DG.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Style.BackColor = Drawing.Color.FromArgb(192, 192, 255)

        actDirty.Invoke()
    End Sub

    ''' <summary>
    ''' Returns 0 when the domain weight is 0, otherwise the subdomain's share of it. For example,
    ''' 40 within a domain of 50 gives 50 * 40 / 100 = 20.
    ''' </summary>
    Private Function ConversorBase(pesoNoDominio As Double, pesoDoDominio As Double) As Double

        If pesoDoDominio = 0 Then
            Return pesoDoDominio
        Else
            Return (pesoDoDominio * pesoNoDominio) / 100
        End If

    End Function

    ''' <summary>
    ''' Sums PesoDoPeriodo across all criteria for the period. A zero total shows as blank.
    ''' </summary>
    Private Sub MostrarContas(periodo As Integer)

        lblsSum.FirstOrDefault(Function(x) CInt(x.Tag) = periodo).Text = FormatToShow(myCriterios.Sum(Function(x) x.PesoDoPeriodo(periodo)))

    End Sub

    'Apaga as cores da coluna individualmente
    Private Sub LimpaCoresColuna()
        ' Works on the popup's current column across every row.
        For Each dgvr As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            dgvr.Cells(cenasDoPopUp.Coluna).Style.BackColor = Drawing.Color.White
        Next
    End Sub

    ''' <summary>
    ''' Zero is shown as blank. Text longer than seven characters is cut to seven plus "...", so
    ''' 33.3333333 shows as "33.3333...".
    ''' </summary>
    Private Function FormatToShow(original As Double) As String

        If original = 0 Then Return ""

        Dim r As String = original.ToString()

        If r.Count > 7 Then r = r.Substring(0, 7) & "..."

        Return r
    End Function

    ''' <summary>
    ''' Each entry carries the domain id and the domain name shown in lblDominio.
    ''' </summary>
    Private Sub SetLog(Accao As DTO.AccaoDominio, CodigoInstrumento As Integer, Instrumento As String, Optional DescicaoExtra As String = "")
        Logs.Add(NovoLog(idDominio, lblDominio.Text, Accao, CodigoInstrumento, Instrumento, DescicaoExtra))
    End Sub

    ''' <summary>
    ''' Row and column that the weight popup writes to.
    ''' </summary>
    Private Class Cenas
        Public Property Coluna As Integer
        Public Property Linha As Integer
    End Class
    Private Class InformacaoParaGuardarNaLabel

        Public Periodo As Integer
        Public NumeroDaLabel As Integer

    End Class
End Class
