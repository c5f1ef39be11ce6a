' Provides the screen for editing evaluation criteria by discipline and year, or by module, for
' one course in the session's school year. PopulateForm must run first: it sets the course, the
' application, the year, the usage settings and the visibility preference, fills the organisation
' combo and builds the year/discipline grid. Selecting a grid row creates one child control per
' domain in pnlControls. Saving reads those controls back, checks that weights stay within 100%
' per period, stamps the selection's identifiers on each row and persists them. The selected row
' is mirrored into the session's EB208 report fields, and dirtyWarning tracks unsaved edits
' between row changes.
Imports InovarDal
Imports InovarDal.IdentOrmModel
Imports InovarDal.IdentOrmModel.Organizacao
Imports InovarMais.Core
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI.General
Imports InovarMais.Core.Web.Extensions.UI.DataGrids
Imports InovarMais.Core.Shared
Imports InovarServices
Imports InovarServices.CriteriosDeAvaliacao
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.Log
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO
Imports InovarServices.Semestres.Criterios

Public Class CriteriosV2
    Inherits UserControlBase
    Implements IConfigureAccess

    ''' <summary>
    ''' Child domain controls set IsInEditMode through the ActivateDirty callback.
    ''' DGAnoDisciplina_CellClick reads it to offer saving before another row is loaded, and
    ''' LeaveItem resets it.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty

#Region "Properties"

    ''' <summary>
    ''' Grupo returns the MenuCursos menu name and NomeDescritivo supplies the descriptive label,
    ''' both for the IConfigureAccess contract.
    ''' </summary>
    Public ReadOnly Property Grupo As String Implements IConfigureAccess.Grupo
        Get
            Return MenuCursos.MENU_NAME
        End Get
    End Property
    Public ReadOnly Property NomeDescritivo As String Implements IConfigureAccess.NomeDescritivo
        Get
            Return "Critérios de avaliação"
        End Get
    End Property
#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Warnings are switched off until the end of this method, so the programmatic control changes
    ''' made during setup do not mark the form as dirty.
    ''' </summary>
    Public Sub PopulateForm(idCurso As Integer, aplicacao As AppItem)
        Me.AplicacaoOrigem = aplicacao
        idCursoSelecionado = idCurso

        Dim sessionUser = SessionHelper.GetFromSession().User
        ' The course ID goes into the session report state, so the EB208 report printed from this
        ' screen targets the same course.
        SessionHelper.GetFromSession.Report.IDOfertaCurso_EB208 = idCurso

        ' Preenche combo de organizaçoes
        PreencheOrganizacoes()


        ' Flattens the corresponding level codes of every level that grades from zero to twenty
        ' into one sequence, used below to decide whether intervals can be defined.
        Dim l = ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.NiveisQueUsamNotasZeroVinte.SelectMany(Function(x) x.NiveisMisicorrespondentes)

        ' Only GECAM loads per-discipline visibility and uses the course's level. The intervals
        ' button is hidden for zero-to-twenty levels, and qualitativo (level 1 or 2, for example)
        ' makes btnDefinirIntevalos open the qualitative dialog instead of the semester one.
        If aplicacao = AppItem.GECAM Then
            visibilidadeDisciplinas = InovarServices.CriteriosV2.Service.VisibilidaDisciplinasPauta(idCurso)
            Dim nivel = (New CurriculosService()).DaIDNivelEnsinoPeloCurso(idCurso)
            btnDefinirIntevalos.Visible = Not l.Contains(nivel)
            qualitativo = nivel <= 2
        Else
            ' Outside GECAM there are no intervals to define, and the visibility checkbox filters
            ' modules of the school year instead.
            btnDefinirIntevalos.Visible = False
            cbxShowOnlyVisible.Text = "Só módulos do ano letivo"
        End If

        'desativar avisos
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        anoLetivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        utilizacao = UtilizacaoInstrumentosDeAvaliacao.Get(anoLetivo)

        ' When nothing is stored for the year, previous periods default to not editable.
        If utilizacao Is Nothing Then
            utilizacao = New UtilizacaoInstrumentosDeAvaliacao.Utilizacao With {.PodeAlterarPeriodosAnteriores = False}
        End If

        ' Changing Checked here raises CheckBox1_CheckedChanged, which saves the usage setting
        ' right away.
        ckbRegistosParaTras.Checked = utilizacao.PodeAlterarPeriodosAnteriores

        Dim p As PreferenciasMostraDisciplinasPauta = PreferenciasMostraDisciplinasPauta.Get(idCurso, anoLetivo, aplicacao)
        ' populated stays False while Checked is set, so cbxShowAll_CheckedChanged neither saves
        ' the preference back nor rebuilds the grid. The Tag keeps the preference object that
        ' handler later changes and saves.
        populated = False
        cbxShowOnlyVisible.Tag = p
        cbxShowOnlyVisible.Checked = p.SoDisciplinasPauta
        populated = True
        ' anoLetivo must already be set here, because the grid query and the PreencheInformacao
        ' call at its end both use it.
        FillGridAnoDisciplina()

        ' Only administrators get the report bar. The EB208 button receives whether the app is
        ' INOVARMAIS and whether the year uses V2 criteria.
        If sessionUser.E_Administrador Then
            Dim usaV2 = DataAcessFactorys.CriteriosV2Factory.UsaCriteriosV2(anoLetivo)

            BarraImpressoesBasico1.PopulateForm(New IAmReportButton() {
                                                    New EB208(aplicacao = AppItem.INOVARMAIS, True, False, usaV2, False)
                                                }, 2025, Nothing, Nothing, "")
        End If
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    ''' <summary>
    ''' Criteria loaded for the selected row, split by domain when the child controls are built.
    ''' </summary>
    Private criterios As New List(Of CriteriosAvalV2)

    ''' <summary>
    ''' A value type: its default, with IDDisciplina 0, means no discipline is selected.
    ''' </summary>
    Private anoDisciplinaSelecionada As AnosDisciplinaHelper

    Private idCursoSelecionado As Integer

    ''' <summary>
    ''' Fills the combo with the available organisations for the year, as Key/Value rows built by
    ''' SetStructure.
    ''' </summary>
    Private Sub PreencheOrganizacoes()
        Dim dt As New DataTable
        dt.SetStructure()
        Dim anoLetivo As Integer = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        Dim nPeriodosList = PeriodosConfiguraveis.PeriodosLetivosConfiguraveisService.GetByAnoLetivo(anoLetivo)
        ' ForEach: Adicinar Regitos na Datra tabela
        nPeriodosList.Where(Function(x) x.Disponivel).ForEach(Sub(org) dt.Rows.Add(org.Id, org.Designacao))

        ' RefreshData is detached while the data source and default value are set, so filling the
        ' combo does not reload the criteria; it is attached again afterwards.
        RemoveHandler cmbOrganizacao.SelectedValueChanged, AddressOf RefreshData
        cmbOrganizacao.SetDataSource(dt, "Key", "Value")
        ' Prefers the first available organisation of type Escola and otherwise takes the first
        ' available one.
        Dim defaultOrg As Organizacao = nPeriodosList.
                                            FirstOrDefault(Function(x) x.Tipo = Organizacao.TipoOrganizacao.Escola AndAlso x.Disponivel = True)

        cmbOrganizacao.SelectedValue = If(defaultOrg Is Nothing,
                                                nPeriodosList.FirstOrDefault(Function(x) x.Disponivel).Id,
                                                defaultOrg.Id)
        AddHandler cmbOrganizacao.SelectedValueChanged, AddressOf RefreshData

        'verifica se escola usa semestres
        cmbOrganizacao.Visible = EnsinoBasico.Vars.SingularCases.EscolaUsaSemestres(anoLetivo)
        Panel1.Visible = EnsinoBasico.Vars.SingularCases.EscolaUsaSemestres(anoLetivo)

    End Sub

    ''' <summary>
    ''' A change of organisation reruns only the row selection and loading; it does not rebuild the
    ''' grid.
    ''' </summary>
    Private Sub RefreshData(sender As Object, e As EventArgs)
        PreencheInformacao()
    End Sub

    ''' <summary>
    ''' The migrate button shows outside INOVARMAIS only when there is something to migrate.
    ''' </summary>
    Private Sub PreencheInformacao()

        btnMigrar.Visible = AplicacaoOrigem <> AppItem.INOVARMAIS AndAlso TemCriteriosAMigrar()

        DGAnoDisciplina.ClearSelection()
        ' Outside INOVARMAIS the first row is selected and loaded automatically; in INOVARMAIS
        ' nothing loads until the user clicks a row. A module-mode header row carries no Tag, so
        ' the cast gives a default helper and FillListaDominios only clears the panel.
        If DGAnoDisciplina.Rows.Count > 0 And AplicacaoOrigem <> AppItem.INOVARMAIS Then
            SelectAndSetCurrentRow(DGAnoDisciplina, 0)
            anoDisciplinaSelecionada = CType(DGAnoDisciplina.Rows(0).Tag, AnosDisciplinaHelper)

            SessionHelper.GetFromSession.Report.IDAno_EB208 = anoDisciplinaSelecionada.IDAno
            SessionHelper.GetFromSession.Report.IDDisciplina_EB208 = anoDisciplinaSelecionada.IDDisciplina
            SessionHelper.GetFromSession.Report.IDGrupoOpcaoDisciplinar_EB208 = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar
            SessionHelper.GetFromSession.Report.IDModulo_EB208 = anoDisciplinaSelecionada.IDModulo
            FillListaDominios()
        End If
    End Sub

    ''' <summary>
    ''' True when the current year and organisation have no criteria for the course but the previous
    ''' year, with its matching organisation, has some. For example, no criteria this year and some
    ''' last year gives True.
    ''' </summary>
    Private Function TemCriteriosAMigrar() As Boolean
        Dim ids = GetIdsOrganizacaoAtualAnterior()
        Return Not DataAcessFactorys.CriteriosV2Factory.ExistCriteriosNoCurso(idCursoSelecionado, anoLetivo, ids.Item1, Me.AplicacaoOrigem) AndAlso
               DataAcessFactorys.CriteriosV2Factory.ExistCriteriosNoCurso(idCursoSelecionado, anoLetivo - 1, ids.Item2, Me.AplicacaoOrigem)
    End Function

    ''' <summary>
    ''' Item1 is the selected organisation and Item2 is the organisation of the same type in the
    ''' previous year. Both stay 0 when the combo is hidden.
    ''' </summary>
    Private Function GetIdsOrganizacaoAtualAnterior() As Tuple(Of Integer, Integer)
        Dim atual As Integer = 0
        Dim anteriot As Integer = 0
        If cmbOrganizacao.Visible Then
            atual = CInt(cmbOrganizacao.SelectedValue)
            anteriot = DataAcessFactorys.OrganizacaoFactory.GetIdDoMesmoTipoDeOutroAno(atual, anoLetivo - 1)
        End If
        Return Tuple.Create(atual, anteriot)
    End Function


    ''' <summary>
    ''' Stored as the Tag of each grid row. Being a structure, Distinct compares it field by field,
    ''' so identical service rows collapse into one grid row.
    ''' </summary>
    Public Structure AnosDisciplinaHelper
        Public Property Disciplina As String
        Public Property Ano As String
        Public Property IDAno As Integer
        Public Property IDTipoDisciplina As Integer
        Public Property IDGrupoOpcaoDisciplinar As Integer
        Public Property IDDisciplina As Integer
        Public Property OrdemAno As Integer
        Public Property OrdemDisciplina As Integer
        Public Property IDModulo As Integer
        Public Property AplicacaoOrigem As Integer

        Public Property Modulo As String
        Public Property CodModulo As String
    End Structure

    ''' <summary>
    ''' Rebuilds the left grid from the service's discipline list, filtered by organisation,
    ''' application and the visible-only checkbox.
    ''' </summary>
    Private Sub FillGridAnoDisciplina()
        Dim listaDisciplinas = InovarServices.CriteriosV2.Service.GetDisciplinasParaCriterios(idCursoSelecionado, anoLetivo, CInt(cmbOrganizacao.SelectedValue), AplicacaoOrigem, cbxShowOnlyVisible.Checked)
        Dim lH As New List(Of AnosDisciplinaHelper)
        listaDisciplinas.ForEach(Sub(x) lH.Add(New AnosDisciplinaHelper With
        {
            .Ano = x.Ano,
            .Disciplina = x.Disciplina,
            .OrdemAno = x.OrdemAno,
            .OrdemDisciplina = x.OrdemDisciplina,
            .IDAno = x.IDAno,
            .IDTipoDisciplina = x.IDTipoDisciplina,
            .IDGrupoOpcaoDisciplinar = x.IDGrupoOpcaoDisciplinar,
            .IDDisciplina = x.IDDisciplina,
            .IDModulo = x.IDModulo,
            .Modulo = x.Modulo
        }))

        Dim lHuni = lH.Distinct.ToList

        ' Maps each group option ID to its display name; the name is appended to the row text in
        ' non-module mode.
        Dim h As Dictionary(Of Integer, String) = InovarServices.EnsinoBasico.UtilService.HashNomesGrupoOpcaoDisciplinar(lHuni.Select(Function(x) x.IDGrupoOpcaoDisciplinar).Distinct, True)

        ' Any row with a module switches the grid to a layout grouped by discipline.
        Dim temModulos = lHuni.Any(Function(x) x.IDModulo > 0)

        DGAnoDisciplina.Rows.Clear()

        If temModulos Then
            ' Anonymous-type Key fields make Distinct compare only the discipline identity and
            ' order, giving one bold, untagged header row per discipline. Its module rows follow
            ' indented, each tagged with its helper.
            For Each dD In lHuni.Select(
                        Function(l) New With {Key .IDDisciplina = l.IDDisciplina,
                        Key .Disciplina = l.Disciplina, Key .IDGrupoOpcaoDisciplinar = l.IDGrupoOpcaoDisciplinar,
                        Key .IDTipoDisciplina = l.IDTipoDisciplina,
                        Key .OrdemDisciplina = l.OrdemDisciplina}).Distinct.OrderBy(Function(x) x.OrdemDisciplina)

                DGAnoDisciplina.Rows.Add(dD.Disciplina)
                LastRow(DGAnoDisciplina).Cells(0).Style.Font = New Drawing.Font("Tahoma", 8.25!, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CType(0, Byte))

                Dim modulosDoAno = lHuni.FindAll(
                        Function(x) x.IDDisciplina = dD.IDDisciplina And x.IDGrupoOpcaoDisciplinar = dD.IDGrupoOpcaoDisciplinar And x.IDTipoDisciplina = dD.IDTipoDisciplina)
                For Each m In modulosDoAno
                    DGAnoDisciplina.Rows.Add("  " & m.CodModulo & " » " & m.Modulo)
                    CType(LastRow(DGAnoDisciplina), Gizmox.WebGUI.Forms.DataGridViewRow).Tag = m
                Next
            Next
        Else
            ' Ordered by discipline order, then year order, then module. The text shortens "º
            ' ano", so "7º ano" followed by a discipline appears as "7.º   " plus the discipline
            ' name plus the group name, or nothing when the group has no name.
            For Each d In lHuni.OrderBy(Function(x) x.OrdemDisciplina).ThenBy(Function(x) x.OrdemAno).ThenBy(
                Function(x) x.Modulo)
                ' The visible-only filter applies only in GECAM in non-module mode, and only keeps
                ' disciplines marked to show on the grade sheet.
                If (Not cbxShowOnlyVisible.Checked) OrElse AplicacaoOrigem <> AppItem.GECAM OrElse visibilidadeDisciplinas.Where(Function(x) x.IDDisciplina = d.IDDisciplina AndAlso x.MostraNaPauta).Count > 0 Then
                    DGAnoDisciplina.Rows.Add(
                    d.Ano.Replace("º ano", ".º") & "   " & d.Disciplina & " " & h.Try(d.IDGrupoOpcaoDisciplinar, ""))
                    CType(LastRow(DGAnoDisciplina), Gizmox.WebGUI.Forms.DataGridViewRow).Tag = d
                End If
            Next
        End If
        ' Runs the selection logic again so the migrate button and the loaded criteria match the
        ' new grid.
        PreencheInformacao()
    End Sub

    ''' <summary>
    ''' Disposes the previous domain controls before building new ones.
    ''' </summary>
    Private Sub FillListaDominios()
        pnlControls.DisposeChildren()

        With anoDisciplinaSelecionada

            ' For an Integer, Nothing is 0, so header rows and an empty selection load nothing.
            If Not .IDDisciplina = Nothing Then

                Dim idOrg As Integer = 0
                If cmbOrganizacao.Visible Then
                    idOrg = CInt(cmbOrganizacao.SelectedValue)
                End If

                ' Criteria are fetched once for the whole selection, with organisation 0 when the
                ' combo is hidden.
                criterios = DataAcessFactorys.CriteriosV2Factory.
                    GetCriterios(idCursoSelecionado, anoLetivo, .IDDisciplina, .IDGrupoOpcaoDisciplinar,
                                   .IDTipoDisciplina, .IDAno, idOrg, .IDModulo, AplicacaoOrigem)

                ' One child control per domain of the course, year and application, each given
                ' only that domain's criteria. The module variant is used when the selection has a
                ' module.
                For Each dominio In DominiosHelper.GetDominios(idCursoSelecionado, anoLetivo, AplicacaoOrigem)

                    Dim lista = criterios.FindAll(Function(x) x.IDDominio = dominio.Key)

                    If .IDModulo > 0 Then
                        pnlControls.Controls.Add(CreateAnPopulateControlModulos(lista, dominio.Key))
                    Else
                        pnlControls.Controls.Add(CreateAnPopulateControl(lista, dominio.Key))

                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' The child copies the current Enabled state and receives the organisation, domain,
    ''' application and ActivateDirty callback, so edits inside it mark this screen as dirty.
    ''' </summary>
    Private Function CreateAnPopulateControl(lista As List(Of CriteriosAvalV2), idDominio As Integer) As CriteriosDominioV2
        Dim cd = New CriteriosDominioV2()
        cd.SetState(Me.Enabled)
        cd.PopulateForm(lista, CInt(cmbOrganizacao.SelectedValue), idDominio, Me.AplicacaoOrigem, AddressOf ActivateDirty)

        Return cd
    End Function

    Private Function CreateAnPopulateControlModulos(lista As List(Of CriteriosAvalV2), idDominio As Integer) As CriteriosDominioV2Modulos
        Dim cd = New CriteriosDominioV2Modulos()
        cd.SetState(Me.Enabled)
        cd.PopulateForm(lista, CInt(cmbOrganizacao.SelectedValue), idDominio, Me.AplicacaoOrigem, AddressOf ActivateDirty)

        Return cd
    End Function

    Private Sub ActivateDirty()
        dirtyWarning.IsInEditMode = True
    End Sub

    ''' <summary>
    ''' With unsaved edits the user is asked a yes/no question. Yes saves and moves only if the save
    ''' succeeds; no discards the edits by moving anyway. The row index is passed to either callback
    ''' as the state object.
    ''' </summary>
    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick
        If SkipCellClick(DGAnoDisciplina, e) Then Return
        If dirtyWarning.IsInEditMode Then
            MyMsg.YN("Existem alterações que não foram guardadas, deseja guardar essas alterações?",
                    AddressOf SaveBeforeLeaveItem, e.RowIndex,
                    AddressOf LeaveItem, e.RowIndex)
        Else
            LeaveItem(e.RowIndex)
        End If
    End Sub

    Private Sub SaveBeforeLeaveItem(rIndex As Object)
        If SaveCriterios() Then
            LeaveItem(rIndex)
        End If
    End Sub

    ''' <summary>
    ''' Clears the dirty flag, adopts the clicked row's helper, mirrors it into the EB208 report
    ''' fields, and reloads the domains.
    ''' </summary>
    Private Sub LeaveItem(rIndex As Object)
        dirtyWarning.IsInEditMode = False
        anoDisciplinaSelecionada = CType(DGAnoDisciplina.Rows(CInt(rIndex)).Tag, AnosDisciplinaHelper)
        SessionHelper.GetFromSession.Report.IDAno_EB208 = anoDisciplinaSelecionada.IDAno
        SessionHelper.GetFromSession.Report.IDDisciplina_EB208 = anoDisciplinaSelecionada.IDDisciplina
        SessionHelper.GetFromSession.Report.IDGrupoOpcaoDisciplinar_EB208 = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar
        SessionHelper.GetFromSession.Report.IDModulo_EB208 = anoDisciplinaSelecionada.IDModulo

        ' Header rows carry no helper, so their visual selection is removed.
        If anoDisciplinaSelecionada.IDDisciplina = 0 Then
            DGAnoDisciplina.ClearSelection()
        End If

        FillListaDominios()
    End Sub


    ''' <summary>
    ''' After a successful save the current row is reloaded, so the controls show the persisted data
    ''' and the dirty flag is cleared.
    ''' </summary>
    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        If SaveCriterios() Then
            LeaveItem(DGAnoDisciplina.CurrentRow.Index)
        End If
    End Sub


    ''' <summary>
    ''' An empty result signals rejection, and any empty result, including one with no domain data
    ''' at all, makes SaveCriterios return False. The keys 1 to 4 are created up front so the
    ''' per-period totals can be accumulated with +=.
    ''' </summary>
    Private Function GetDataToSave(showWarnings As Boolean) As List(Of CriteriosAvalV2)
        Dim r As List(Of CriteriosAvalV2) = New List(Of CriteriosAvalV2)()
        Dim p As Dictionary(Of Integer, Double) = New Dictionary(Of Integer, Double)()
        p.Item(1) = 0
        p.Item(2) = 0
        p.Item(3) = 0
        p.Item(4) = 0

        ' When warnings are requested, any invalid subdomain reported by any child control rejects
        ' the whole save, and the distinct names are listed in one message.
        If showWarnings Then
            Dim subDominiosNaoValidos As List(Of String) = New List(Of String)()

            For Each ctrl As Gizmox.WebGUI.Forms.Control In pnlControls.Controls

                Dim Cd1 = TryCast(ctrl, CriteriosDominioV2)
                If Cd1 IsNot Nothing Then

                    Dim aErrados As List(Of String) = Cd1.GetBadData()
                    If aErrados IsNot Nothing AndAlso aErrados.Any Then
                        subDominiosNaoValidos.AddRange(aErrados)
                    End If
                Else
                    Dim Cd2 = TryCast(ctrl, CriteriosDominioV2Modulos)
                    If Cd2 IsNot Nothing Then
                        Dim aErrados As List(Of String) = Cd2.GetBadData()
                        If aErrados IsNot Nothing AndAlso aErrados.Any Then
                            subDominiosNaoValidos.AddRange(aErrados)
                        End If
                    End If

                End If
            Next

            If subDominiosNaoValidos IsNot Nothing AndAlso subDominiosNaoValidos.Any Then
                MyMsg.W("Os seguintes subdomínios não são válidos e terão de ser removidos dos respetivos domínios:" & Environment.NewLine & String.Join(Environment.NewLine, subDominiosNaoValidos.Distinct))
                Return New List(Of CriteriosAvalV2)()
            End If
        End If

        ' Each domain must stay within 100% in every period, and p adds up all domains per period.
        ' For example, domains of 60 and 50 in period 2 each pass, but p(2) reaches 110 and the
        ' save is rejected below.
        For Each ctrl As Gizmox.WebGUI.Forms.Control In pnlControls.Controls

            Dim c = TryCast(ctrl, CriteriosDominioV2)
            If c IsNot Nothing Then

                Dim x As List(Of CriteriosAvalV2) = c.GetDataToSave()

                For i As Integer = 1 To 4
                    p.Item(i) += x.Sum(Function(y) y.PesoDoPeriodo(i))

                    If x.Sum(Function(y) y.PesoDoPeriodo(i)) > 100 Then

                        ' Without warnings, as when copying, an excess still returns an empty
                        ' list, just silently.
                        If showWarnings Then
                            MyMsg.W("Há domínios para os quais foram ultrapassados os 100% da avaliação.")
                        End If

                        Return New List(Of CriteriosAvalV2)()
                    End If
                Next

                r.AddRange(x)
            Else
                ' Module domains are only checked and totalled on period 1.
                Dim j = TryCast(ctrl, CriteriosDominioV2Modulos)
                If j IsNot Nothing Then
                    Dim z As List(Of CriteriosAvalV2) = j.GetDataToSave()

                    p.Item(1) += z.Sum(Function(x) x.PesoDoPeriodo(1))

                    If z.Sum(Function(x) x.PesoDoPeriodo(1)) > 100 Then
                        If showWarnings Then
                            MyMsg.W("Há domínios para os quais foram ultrapassados os 100% da avaliação.")
                        End If
                        Return New List(Of CriteriosAvalV2)()
                    End If

                    r.AddRange(z)
                End If
            End If
        Next

        If p.Where(Function(kvp) kvp.Value > 100).Any Then
            If showWarnings Then
                MyMsg.W("O total dos domínios ultrapassa os 100% da avaliação.")
            End If

            Return New List(Of CriteriosAvalV2)()
        End If

        Return r
    End Function

    ''' <summary>
    ''' Every row is stamped with the organisation (0 when hidden), the year, the application, the
    ''' course and the selected row's identifiers before it is saved. The method returns True only
    ''' after Service.Save and the log run.
    ''' </summary>
    Private Function SaveCriterios() As Boolean
        Dim l = GetDataToSave(True)

        If l.Count = 0 Then
            Return False
        Else
            l.ForEach(Sub(x)
                          x.IDOrganizacao = If(cmbOrganizacao.Visible, CInt(cmbOrganizacao.SelectedValue), 0)
                          x.AnoLetivo = anoLetivo
                          x.AplicacaoOrigem = AplicacaoOrigem

                          x.IDModulo = anoDisciplinaSelecionada.IDModulo
                          x.IDCurriculo = idCursoSelecionado
                          x.IDAno = anoDisciplinaSelecionada.IDAno
                          x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina
                          x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar
                          x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina
                      End Sub)

            InovarServices.CriteriosV2.Service.Save(l)

            ' SaveLog runs for the saved selection after every successful save.
            SaveLog(Me.anoDisciplinaSelecionada)

            Return True
        End If
    End Function

    Private Sub btnCopiar_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click
        ' Collects the current domain data without warnings; a weight excess gives an empty list
        ' for the copy dialog.
        Dim l As List(Of CriteriosAvalV2) = GetDataToSave(False)

        Dim idOrg As Integer = 0
        If cmbOrganizacao.Visible Then
            idOrg = CInt(cmbOrganizacao.SelectedValue)
        End If


        Using f As New JCopyCriteriosV2
            f.ShowDialog()
            f.Populate(AplicacaoOrigem, idCursoSelecionado, l, idOrg)
        End Using

    End Sub

    ''' <summary>
    ''' The dialog type follows qualitativo, set in PopulateForm from the course level.
    ''' </summary>
    Private Sub btnDefinirIntevalos_Click(sender As Object, e As EventArgs) Handles btnDefinirIntevalos.Click

        If qualitativo Then
            Using f As New JDefinirIntervalosQualitativo()
                f.PopulateForm(Me.idCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
                f.ShowDialog()
            End Using
        Else
            Using f As New JDefinirIntervalosSemestres()
                f.PopulateForm(Me.idCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
                f.ShowDialog()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Runs only after PopulateForm finishes. It saves the preference, rebuilds the grid and
    ''' reselects the previous row by year, discipline, group and type.
    ''' </summary>
    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowOnlyVisible.CheckedChanged
        If Me.populated Then
            Dim p As PreferenciasMostraDisciplinasPauta = TryCast(cbxShowOnlyVisible.Tag, PreferenciasMostraDisciplinasPauta)
            p.SoDisciplinasPauta = cbxShowOnlyVisible.Checked
            PreferenciasMostraDisciplinasPauta.Save(p)
            Dim anterior As AnosDisciplinaHelper = Me.anoDisciplinaSelecionada
            FillGridAnoDisciplina()

            For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In Me.DGAnoDisciplina.Rows
                Dim adh As AnosDisciplinaHelper = CType(row.Tag, AnosDisciplinaHelper)
                ' The module ID is not compared, so every matching module row is loaded in turn
                ' and the last one stays selected.
                If adh.IDAno = anterior.IDAno AndAlso
                    adh.IDDisciplina = anterior.IDDisciplina AndAlso
                    adh.IDGrupoOpcaoDisciplinar = anterior.IDGrupoOpcaoDisciplinar AndAlso
                    adh.IDTipoDisciplina = anterior.IDTipoDisciplina Then
                    Me.DGAnoDisciplina.CurrentCell = Me.DGAnoDisciplina.Rows(row.Index).Cells(0)
                    LeaveItem(row.Index)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' Ties the dirty warning, with the large alert template, to the save button.
    ''' </summary>
    Private Sub ConfigurarCriteriosDisciplinaPeriodo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarning.SetWarningControl(Me.btnGuardar, False)
    End Sub

    ''' <summary>
    ''' Deletes criteria through CriteriosFactory for the session year and the selected
    ''' organisation.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)
        DataAcessFactorys.CriteriosFactory.DeleteCriterios(SessionHelper.GetFromSession.AnoLectivo.Inteiro,
                                              CInt(cmbOrganizacao.SelectedValue))
    End Sub

#Region "Criterios Log"

    ''' <summary>
    ''' Appends the log entry to logsPorGravar.
    ''' </summary>
    Private Sub SetLog(adh As AnosDisciplinaHelper, log As LogDominio)
        logsPorGravar.Add(log)
    End Sub

    Private Sub SaveLog(adh As AnosDisciplinaHelper)
        GravaLog(adh)
    End Sub

    ''' <summary>
    ''' Migrates the previous year's criteria into the current year for this course and application.
    ''' </summary>
    Private Sub btnMigrar_Click(sender As Object, e As EventArgs) Handles btnMigrar.Click

        Dim sHelper = SessionHelper.GetFromSession

        Dim de_para As New Dictionary(Of Integer, Integer)

        If Me.AplicacaoOrigem = AppItem.GECAM Then

            ' GECAM domains are migrated first, so current-year domains exist before the ID map is
            ' built.
            DominiosHelper.ExecutaMigracaoDeDominios(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro, sHelper.User.Username, GetCallerIP(Me))

            Dim dominiosAnterior = DominiosHelper.GetDominios(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro - 1, AplicacaoOrigem)
            Dim dominiosActuaisUltimos = DominiosHelper.GetDominios(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro, AplicacaoOrigem)

            ' Each previous-year domain ID is mapped to the current-year domain with the same
            ' Value, letting recovered criteria point at the new domain IDs.
            For Each aDom In dominiosAnterior
                de_para(aDom.Key) = dominiosActuaisUltimos.FirstOrDefault(Function(xDom) xDom.Value = aDom.Value).Key
            Next

            Dim ccbA = CorrespondenciaNiveisBasico.Get(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro - 1)
            Dim ccqA = CorrespondenciaNiveisQualitBasico.Get(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro - 1)
            Dim ccb = CorrespondenciaNiveisBasico.Get(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro)
            Dim ccq = CorrespondenciaNiveisQualitBasico.Get(Me.idCursoSelecionado, sHelper.AnoLectivo.Inteiro)

            ' Level correspondences are copied from last year only when last year has some start
            ' value and this year has none, so an existing configuration is never overwritten.
            If ccbA.Niveis.Any(Function(x) Not String.IsNullOrEmpty(x.Inicio)) Then
                If ccb.Niveis.All(Function(x) String.IsNullOrEmpty(x.Inicio)) Then
                    ' é qd recupera configurações do ano passado
                    ccbA.AnoLectivo = sHelper.AnoLectivo.Inteiro
                    CorrespondenciaNiveisBasico.Save(ccbA)
                End If
            End If

            ' Likewise the qualitative levels, only when this year has none configured.
            If ccqA.Niveis.Any(Function(x) Not String.IsNullOrEmpty(x.Inicio)) Then
                If ccq.Niveis.All(Function(x) String.IsNullOrEmpty(x.Inicio)) Then
                    ' é qd recupera configurações do ano passado
                    ccqA.AnoLectivo = sHelper.AnoLectivo.Inteiro
                    CorrespondenciaNiveisQualitBasico.Save(ccqA)
                End If
            End If

        End If


        ' Criteria are recovered into the selected organisation (0 without semesters). Outside
        ' GECAM the domain map passed is empty.
        Dim idOrg = GetIdsOrganizacaoAtualAnterior()

        DataAcessFactorys.CriteriosV2Factory.RecuperaCriterios(sHelper.AnoLectivo.Inteiro, Me.idCursoSelecionado, AplicacaoOrigem, sHelper.User.Username, de_para, idOrg.Item1)

        ' Refreshes the migrate button, which hides once criteria exist for the year, and reloads
        ' the first row.
        PreencheInformacao()

    End Sub

#End Region

    ''' <summary>
    ''' Each toggle is saved immediately for the session year through the object loaded in
    ''' PopulateForm.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles ckbRegistosParaTras.CheckedChanged
        utilizacao.PodeAlterarPeriodosAnteriores = ckbRegistosParaTras.Checked
        UtilizacaoInstrumentosDeAvaliacao.Save(utilizacao, SessionHelper.GetFromSession().AnoLectivo.Inteiro)

    End Sub

#End Region

#Region "Private members"

    ''' <summary>
    ''' The session's school year, set in PopulateForm and used by loading, saving and migration.
    ''' </summary>
    Private anoLetivo As Integer

    Private AplicacaoOrigem As AppItem

    Private qualitativo As Boolean

    ''' <summary>
    ''' Loaded only in GECAM and read only by the GECAM branch of the visibility filter.
    ''' </summary>
    Private visibilidadeDisciplinas As List(Of InovarServices.CriteriosV2.DisciplinasPauta)

    Private utilizacao As UtilizacaoInstrumentosDeAvaliacao.Utilizacao

    ''' <summary>
    ''' Guards cbxShowAll_CheckedChanged against the programmatic Checked change in PopulateForm.
    ''' </summary>
    Private populated As Boolean = False

    Private isCef As Boolean

#End Region

#Region "Ensino Basico"


    ''' <summary>
    ''' Enables or disables the editing buttons and the domain panel. Domain controls created later
    ''' take their state from Me.Enabled, not from this call.
    ''' </summary>
    Public Sub SetState(estado As Boolean)
        btnMigrar.Enabled = estado
        btnGuardar.Enabled = estado
        btnCopiar.Enabled = estado
        btnDefinirIntevalos.Enabled = estado
        pnlControls.Enabled = estado
    End Sub


#End Region

End Class
