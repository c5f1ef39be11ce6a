' Lets a user set up semester assessment criteria for a course: domains, instruments and weights
' per subject and year, for one organization at a time. PopulateForm loads the criteria once,
' builds a list of distinct subject-year keys and fills the grid from it. Each grid row's Tag
' holds its key, and selecting a row rebuilds one CriteriosDominioSemestre control per domain. The
' criteria list is shared by every handler, and after each save, copy or migration it is reloaded
' from Service.Get. Migration runs as a chain: domain mapping, then instrument mapping, then
' copying last year's criteria, and a mapping dialog appears only when something is unmapped.
Imports InovarServices
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO
Imports InovarServices.Semestres.Criterios
Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.Style
Imports InovarServices.EnsinoBasico

Partial Public Class CriteriosSemestres
    Inherits InovarMais.Core.Web.UserControlBase
    Implements InovarServices.IConfigureAccess

    Dim sCurriculo As New CurriculosService
    ''' <summary>
    ''' Distinct subject-year keys built from the visible criteria, and the source for the grid
    ''' rows.
    ''' </summary>
    Dim listaAnosDisciplinas As List(Of AnosDisciplinaHelper)
    ''' <summary>
    ''' Every criterion for the course, year, organization and application currently shown; all
    ''' filtering happens in memory on this list.
    ''' </summary>
    Dim criterios As New List(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosCriteriosAvaliacaoSemestres)
    ''' <summary>
    ''' Key of the grid row shown last. Save, copy and migration act on this key.
    ''' </summary>
    Dim anoDisciplinaSelecionada As AnosDisciplinaHelper
    Dim idCursoSelecionado As Integer
    Dim dirtyWarning As New WarningOnDirty
    Dim anoLetivo As Integer
    Dim visibilidadeDisciplinas As List(Of InovarServices.Semestres.Criterios.DisciplinasPauta)
    ''' <summary>
    ''' False while PopulateForm sets cbxShowOnlyVisible, so the CheckedChanged handler neither
    ''' saves the preference nor rebuilds the grid during the load.
    ''' </summary>
    Dim populated As Boolean = False
    ''' <summary>
    ''' Previous-year to current-year domain correspondences, filled by CheckDominios or by the
    ''' mapping dialog and passed to MigrarCriterios.
    ''' </summary>
    Dim mapasDominios As New List(Of InovarServices.CriteriosDeAvaliacao.MapeadorDeDominio)
    ''' <summary>
    ''' Instrument correspondences, filled the same way as mapasDominios and used by the same
    ''' migration call.
    ''' </summary>
    Dim mapasInstrumentos As New List(Of InovarServices.Semestres.Criterios.MapeadorDeInstrumentos)

    ''' <summary>
    ''' Pending domain change logs for each subject-year key. Child controls add to it through
    ''' SetLog, SaveLog writes the key's entries on save and then clears them.
    ''' DistintaAnosDisciplinas rebuilds it, which drops any unsaved entries.
    ''' </summary>
    Dim dLogDisciplina As Dictionary(Of AnosDisciplinaHelper, List(Of LogDominio))

    Private AplicacaoOrigem As AppItem

#Region " Nested Data types "

    ''' <summary>
    ''' Subject-year key. Being a structure, Distinct and the dictionary compare it field by field,
    ''' so two keys match only when every property matches, names included.
    ''' </summary>
    Private Structure AnosDisciplinaHelper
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

    End Structure

#End Region

    Public ReadOnly Property Grupo As String Implements InovarServices.IConfigureAccess.Grupo
        Get
            ' Puts this screen under the course menu group for access configuration.
            Return MenuCursos.MENU_NAME
        End Get
    End Property

    Public ReadOnly Property NomeDescritivo As String Implements InovarServices.IConfigureAccess.NomeDescritivo
        Get
            Return "Critérios de avaliação"
        End Get
    End Property

#Region " Populate Form/s "

    ''' <summary>
    ''' Turns the action buttons and the domain panel on or off together.
    ''' </summary>
    Public Sub SetState(estado As Boolean)
        Me.btnMigrar.Enabled = estado
        Me.btnGuardar.Enabled = estado
        Me.btnCopiar.Enabled = estado
        Me.btnDefinirIntevalos.Enabled = estado
        Me.pnlControls.Enabled = estado
    End Sub

    Public Sub FillCombo(tipoPercentagem As Integer)
        ' Detached so that setting the selection in code does not run ValorComboAlterado, which
        ' would save the global option and show the warning.
        RemoveHandler cbxTipoPercentagem.SelectedValueChanged, AddressOf ValorComboAlterado

        Dim dt As New DataTable : dt.SetStructure()

        ' Key 0 means weights are percentages of the domain, and key 1 means percentages of the
        ' final grade; the value passed in selects one of these rows.
        dt.Rows.Add(0, "% Do dominio")
        dt.Rows.Add(1, "% Da nota final")

        cbxTipoPercentagem.SetDataSource(dt, "Key", "Value")
        cbxTipoPercentagem.SelectedValue = tipoPercentagem

        AddHandler cbxTipoPercentagem.SelectedValueChanged, AddressOf ValorComboAlterado

    End Sub

    Public Sub SetCbxApenasInstrumentosGrelha(value As Boolean)
        ' Detached for the same reason as in FillCombo: only a user's change should save the
        ' global setting.
        RemoveHandler cbxApenasInstrumentos.CheckedChanged, AddressOf ValorComboAlterado
        Me.cbxApenasInstrumentos.Checked = value
        AddHandler cbxApenasInstrumentos.CheckedChanged, AddressOf ValorComboAlterado
    End Sub

    Private Sub ValorComboAlterado(sender As Object, e As EventArgs)
        ' Saves both options at once for the DesempenhoREF application, whichever control raised
        ' the event. The setting applies to every course, not just the subject on screen.
        CriteriosDeAvaliacaoConfigCursosService.Save(CInt(cbxTipoPercentagem.SelectedValue), cbxApenasInstrumentos.Checked, (AppItem.DesempenhoREF))
        MyMsg.W("Esta alteração é aplicada globalmente e não apenas à disciplina visível na janela.")
    End Sub

    Public Sub PopulateForm(idCurso As Integer)

        ' The steps below run in order. The organization combo must be filled before any
        ' Service.Get call reads its SelectedValue, and visibilidadeDisciplinas must be loaded
        ' before the grid is filled.
        Dim user = SessionHelper.GetFromSession.User

        AplicacaoOrigem = AppItem.DesempenhoREF

        PreencheOrganizacoes()

        ' Only INOVAR, executive or administrator users may change these global options.
        Me.cbxTipoPercentagem.Enabled = user.E_INOVAR OrElse user.E_Executivo OrElse user.E_Administrador
        Me.cbxApenasInstrumentos.Enabled = user.E_INOVAR OrElse user.E_Executivo OrElse user.E_Administrador

        ' Shown only to one fixed username that is also an INOVAR user.
        btnDeleteAll.Visible = (user.Username.ToLower = "dev_joaosilva" AndAlso user.E_INOVAR)

        Dim obj As CriteriosDeAvaliacaoConfigCursos = CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.DesempenhoREF)

        FillCombo(obj.Opcao)
        SetCbxApenasInstrumentosGrelha(obj.ApenasIntrumentosDaGrelha)

        ' Flattens the MISI level ids of every teaching level that grades on a 0–20 scale. The
        ' intervals button stays hidden when this course's level is among them.
        Dim niveisEB = InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.NiveisQueUsamNotasZeroVinte.SelectMany(Function(x) x.NiveisMisicorrespondentes)
        Dim idNivelCursoActual As Integer = sCurriculo.DaIDNivelEnsinoPeloCurso(idCurso)

        btnDefinirIntevalos.Visible = Not niveisEB.Contains(idNivelCursoActual)


        ' Dirty warnings stay off while the form is being built, so filling the controls is not
        ' seen as a user edit.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.idCursoSelecionado = idCurso
        ' The course id goes into the session report fields used by the EB208 print bar;
        ' MostraDisciplina adds the year, subject and group.
        SessionHelper.GetFromSession.Report.IDOfertaCurso_EB208 = idCurso

        AplyCustomStyle()

        anoLetivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro

        ' The per-course, per-year preference object is kept in the checkbox Tag so the
        ' CheckedChanged handler can change and save that same object.
        Dim newConfig As PreferenciasMostraDisciplinasPauta = PreferenciasMostraDisciplinasPauta.Get(idCurso, anoLetivo, AppItem.DesempenhoREF)

        populated = False
        cbxShowOnlyVisible.Tag = newConfig
        Me.cbxShowOnlyVisible.Checked = newConfig.SoDisciplinasPauta
        populated = True

        visibilidadeDisciplinas = Service.VisibilidaDisciplinasPauta(idCurso)

        ' The grid may still be empty here, in which case this only loads the criteria and the
        ' migrate button; DistintaAnosDisciplinas and FillGridAnoDisciplina then build the rows.
        PreencheInformacao()

        RefreshDominios()

        DistintaAnosDisciplinas()

        FillGridAnoDisciplina()

        If user.E_Administrador Then
            Me.BarraImpressoesBasico1.PopulateForm({New EB208(False, True, False, False, False)}, 2025, Nothing, InovarServices.ModalidadeDeEnsino.TODOS, "")
        End If

        ' Warnings are switched back on only when some subject is listed, because without rows
        ' there is nothing to edit.
        If Me.DGAnoDisciplina.Rows.Count <> 0 Then
            dirtyWarning.SetWarningsToEnableTo(True)
        End If


    End Sub

    Private Sub PreencheOrganizacoes()

        Dim dt As New DataTable
        dt.SetStructure

        Dim niveis = InovarServices.PeriodosConfiguraveis.PeriodosLetivosConfiguraveisService.GetByAnoLetivo(SessionHelper.GetFromSession.AnoLectivo.Inteiro)

        ' Only organizations marked Disponivel go into the combo, as Key/Value rows.
        niveis.Where(Function(x) x.Disponivel).ForEach(Sub(x) dt.Rows.Add(x.Id, x.Designacao))

        ' Detached while the data source and selection are set, so RefreshData does not reload
        ' criteria halfway through.
        RemoveHandler Me.cmbOrganizacao.SelectedValueChanged, AddressOf RefreshData

        Me.cmbOrganizacao.SetDataSource(dt, "Key", "Value")

        Dim oEscola = niveis.Where(Function(x) x.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Escola AndAlso x.Disponivel).FirstOrDefault()

        ' Picks the available organization of type Escola when there is one, otherwise the first
        ' available organization.
        Me.cmbOrganizacao.SelectedValue = If(oEscola Is Nothing, niveis.Where(Function(x) x.Disponivel).FirstOrDefault.Id, oEscola.Id)

        AddHandler Me.cmbOrganizacao.SelectedValueChanged, AddressOf RefreshData

        ' The organization combo is shown only when the school uses semesters for the session's
        ' school year, though a selection is always made.
        Me.cmbOrganizacao.Visible = EnsinoBasico.Vars.SingularCases.EscolaUsaSemestres(SessionHelper.GetFromSession.AnoLectivo.Inteiro)

    End Sub

    ''' <summary>
    ''' Changing organization reloads the criteria and redraws the first row's domains; the grid
    ''' rows themselves stay as they were.
    ''' </summary>
    Private Sub RefreshData(sender As Object, e As EventArgs)
        PreencheInformacao()
    End Sub

    Private Sub PreencheInformacao()

        criterios = Service.Get(idCursoSelecionado, anoLetivo, Me.cmbOrganizacao.SelectedValue, AplicacaoOrigem)

        ' Offered only when the conditions checked in TemCriteriosAMigrar hold.
        Me.btnMigrar.Visible = TemCriteriosAMigrar()

        ' Selects the first grid row and shows its domains.
        If DGAnoDisciplina.Rows.Count > 0 Then

            DataGrids.SelectAndSetCurrentRow(DGAnoDisciplina, 0)

            MostraDisciplina(DGAnoDisciplina.Rows(0).Tag)
        End If

    End Sub

    Private Function TemCriteriosAMigrar() As Boolean
        ' True only when no loaded criterion has a nonzero Id, meaning nothing for this year is
        ' stored yet, and the previous school year (anoLetivo - 1) has criteria for the same
        ' course, organization and application.
        Return Not criterios.Where(Function(x) x.Id <> 0).Any() AndAlso InovarDal.DataAcessFactorys.CriteriosFactory.ExistCriteriosNoCurso(idCursoSelecionado, anoLetivo - 1, Me.cmbOrganizacao.SelectedValue, AplicacaoOrigem)
    End Function

    Private Sub DistintaAnosDisciplinas()

        Dim lAuxAnoDisciplinas As New List(Of AnosDisciplinaHelper)

        ' Only criteria marked Visivel produce keys. Many criteria can give the same key, and
        ' Distinct below merges them.
        criterios.Where(Function(x) x.Visivel).ForEach(Sub(x) lAuxAnoDisciplinas.Add(New AnosDisciplinaHelper With {.AplicacaoOrigem = x.AplicacaoOrigem _
                                                                                                            , .Ano = x.Ano _
                                                                                                            , .Disciplina = x.Disciplina _
                                                                                                            , .IDAno = x.IDAno _
                                                                                                            , .IDTipoDisciplina = x.IDTipoDisciplina _
                                                                                                            , .OrdemAno = x.OrdemAno _
                                                                                                            , .OrdemDisciplina = x.OrdemDisciplina _
                                                                                                            , .IDGrupoOpcaoDisciplinar = x.IDGrupoOpcaoDisciplinar _
                                                                                                            , .IDDisciplina = x.IDDisciplina _
                                                                                                            , .IDModulo = x.IDModulo _
                                                                                                           }))

        listaAnosDisciplinas = lAuxAnoDisciplinas.Distinct.ToList

        ' Each key gets an empty log list. Distinct guarantees unique keys, so ToDictionary does
        ' not meet a duplicate.
        dLogDisciplina = listaAnosDisciplinas.ToDictionary(Function(x) x, Function(v) New List(Of LogDominio))

        If DGAnoDisciplina.Rows.Count > 0 Then

            DataGrids.SelectAndSetCurrentRow(DGAnoDisciplina, 0)

            FillListaDominios(DGAnoDisciplina.Rows(0).Tag)
        End If

    End Sub

    Private Sub FillGridAnoDisciplina()

        Dim htvoGrupos = InovarServices.EnsinoBasico.UtilService.HashNomesGrupoOpcaoDisciplinar(listaAnosDisciplinas.Select(Function(x) x.IDGrupoOpcaoDisciplinar).Distinct)

        DGAnoDisciplina.Rows.Clear()

        ' OrderBy is stable, so sorting by subject order and then by year order gives rows grouped
        ' by year, with subject order kept inside each year.
        For Each x In listaAnosDisciplinas.OrderBy(Function(o) o.OrdemDisciplina).OrderBy(Function(o) o.OrdemAno)
            ' With "only visible" checked, a subject is listed only when visibilidadeDisciplinas
            ' has an entry for it with MostraNaPauta set.
            If Not cbxShowOnlyVisible.Checked OrElse visibilidadeDisciplinas.Where(Function(y) y.IDDisciplina = x.IDDisciplina AndAlso y.MostraNaPauta).Count <> 0 Then
                ' Builds the label. For example, "7º ano" with subject "Matemática" becomes "7.º
                ' Matemática " plus the option group name, or nothing when the group has no name.
                DGAnoDisciplina.Rows.Add(x.Ano.Replace("º ano", ".º") & "   " & x.Disciplina & " " & htvoGrupos.Try(x.IDGrupoOpcaoDisciplinar, ""))

                ' The key is boxed into the row Tag, and click handlers read it back with a cast.
                DGAnoDisciplina.LastRow.Tag = x
            End If
        Next

        If DGAnoDisciplina.Rows.Count > 0 Then

            DataGrids.SelectAndSetCurrentRow(DGAnoDisciplina, 0)

            MostraDisciplina(DGAnoDisciplina.Rows(0).Tag)

        End If

    End Sub

    Private Sub FillListaDominios(adh As AnosDisciplinaHelper)

        ' The old domain controls are disposed before new ones are added, so the panel only ever
        ' shows one subject.
        pnlControls.DisposeChildren()

        ' Matches all five key ids and the selected organization, then adds one control for each
        ' domain of each matching criterion.
        criterios.Where(Function(x) x.IDDisciplina = adh.IDDisciplina AndAlso x.IDAno = adh.IDAno AndAlso x.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar AndAlso x.IDTipoDisciplina = adh.IDTipoDisciplina AndAlso x.IDModulo = adh.IDModulo AndAlso x.IDOrganizacao = Me.cmbOrganizacao.SelectedValue) _
                 .SelectMany(Function(x) x.Dominios) _
                 .ForEach(Sub(p)
                              Dim c As CriteriosDominioSemestre = CreateAnPopulateControl(p, adh.IDAno)
                              pnlControls.Controls.Add(c)

                              ' A weight change in any domain control updates the nested domains
                              ' of every criterion and marks the form as being edited.
                              AddHandler c.UpdatePesos, AddressOf RefreshDominios

                              ' The lambda captures this subject's key, so logs raised later are
                              ' filed under the subject shown when the control was made.
                              c.OnGerouLog = Sub(log) SetLog(adh, log)

                              dirtyWarning.AddControlsToHandlerWhenDirty(c)
                              Styler.ForceApply(c)
                              c.AplyCustomStyle()
                          End Sub)
    End Sub

    Private Function CreateAnPopulateControl(p As InovarDal.IdentOrmModel.CriteriosSemestre.DominiosCriteriosAvaliacaoSemestres, idAno As Integer) As CriteriosDominioSemestre

        ' The child control takes this control's Enabled state.
        Dim c As New CriteriosDominioSemestre() : c.SetState(Me.Enabled)

        c.PopulateForm(p, idAno, Me.cmbOrganizacao.SelectedValue)

        Return c
    End Function

    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick

        ' UiExtensions decides which clicks to ignore, and those do not change the selection.
        If UiExtensions.SkipCellClick(DGAnoDisciplina, e) Then Exit Sub

        MostraDisciplina(DGAnoDisciplina.Rows(e.RowIndex).Tag)

    End Sub

    ''' <summary>Makes the subject the selected one, for saving and for the print report, and shows its domains.</summary>
    Private Sub MostraDisciplina(adh As AnosDisciplinaHelper)
        ' Copying the structure means later changes to the grid do not alter this value.
        anoDisciplinaSelecionada = adh

        SessionHelper.GetFromSession.Report.IDAno_EB208 = anoDisciplinaSelecionada.IDAno
        SessionHelper.GetFromSession.Report.IDDisciplina_EB208 = anoDisciplinaSelecionada.IDDisciplina
        SessionHelper.GetFromSession.Report.IDGrupoOpcaoDisciplinar_EB208 = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar

        FillListaDominios(anoDisciplinaSelecionada)
    End Sub

#End Region

#Region " Custom style "

    Public Sub AplyCustomStyle()

        ' Columns are set to not sortable, which keeps the row order from FillGridAnoDisciplina.
        For Each col As Gizmox.WebGUI.Forms.DataGridViewColumn In DGAnoDisciplina.Columns
            col.SortMode = Gizmox.WebGUI.Forms.DataGridViewColumnSortMode.NotSortable
            col.DefaultCellStyle.Alignment = Gizmox.WebGUI.Forms.DataGridViewContentAlignment.MiddleLeft
            col.DefaultCellStyle.ForeColor = System.Drawing.Color.FromArgb(64, 64, 64)
        Next

        DGAnoDisciplina.Update()


    End Sub

#End Region

#Region " Events "

    Private Sub RefreshDominios()

        ' Marks the form as edited so the dirty warning applies.
        dirtyWarning.IsInEditMode = True

        ' Recalculates the nested domains of every loaded criterion, not only those of the
        ' selected subject.
        criterios.ForEach(Sub(x) x.UpdateNestedDominios)

    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        ' Selects the criteria of the selected subject in this course and organization, for
        ' IDModulo 0 only. The query is lazy and runs again at the Count check and at Save.
        Dim critTocriar = criterios.Where(Function(x) x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina _
                                                 AndAlso x.IDAno = anoDisciplinaSelecionada.IDAno _
                                                 AndAlso x.IDCurriculo = idCursoSelecionado _
                                                AndAlso x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar _
                                                AndAlso x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina _
                                                AndAlso x.IDModulo = 0 _
                                                AndAlso x.IDOrganizacao = Me.cmbOrganizacao.SelectedValue)

        Dim auxOrganizacao As InovarDal.IdentOrmModel.Organizacao = InovarDal.DataAcessFactorys.OrganizacaoFactory.GetById(Me.cmbOrganizacao.SelectedValue)
        Dim periodosMostrar As New List(Of Integer)
        ' Periods checked per organization type: three for Escola, four for NivelEscola_3P and two
        ' for NivelEscola_2P. Any other type leaves the list empty, so no check is made.
        If auxOrganizacao.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Escola Then periodosMostrar = {1, 2, 3}.ToList
        If auxOrganizacao.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.NivelEscola_3P Then periodosMostrar = {1, 2, 3, 4}.ToList
        If auxOrganizacao.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.NivelEscola_2P Then periodosMostrar = {1, 2}.ToList

        If critTocriar.Count > 0 Then
            Dim selected As InovarDal.IdentOrmModel.CriteriosSemestre.AnosCriteriosAvaliacaoSemestres = critTocriar.FirstOrDefault
            For Each dominio As InovarDal.IdentOrmModel.CriteriosSemestre.DominiosCriteriosAvaliacaoSemestres In selected.Dominios
                ' Domains without instruments are left out of the weight check.
                If dominio.Instrumentos.Count = 0 Then Continue For
                For Each p In periodosMostrar
                    If dominio.SomaPesoPorPeriodoComResto_MenorQue100Percent(p) Then
                        MyMsg.W("Há dominios para os quais não foram esgotados os 100% da avaliação")
                        ' Stops checking this domain after its first short period, so each domain
                        ' warns at most once. The warning does not stop the save below.
                        Exit For
                    End If
                Next
            Next
        End If

        Service.Save(critTocriar, SessionHelper.GetFromSession.User.Username)

        ' Writes the pending change logs only after the criteria have been saved.
        SaveLog(anoDisciplinaSelecionada)

        ' Reloaded so the list holds the stored state, ids included, and the panel is then rebuilt
        ' from it.
        criterios = Service.Get(idCursoSelecionado, anoLetivo, Me.cmbOrganizacao.SelectedValue, AplicacaoOrigem)

        FillListaDominios(anoDisciplinaSelecionada)

    End Sub


    Private Sub btnCopiar_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click

        ' Saves the current subject first, so what gets copied is what is on screen.
        Button4_Click(btnGuardar, Nothing)

        dirtyWarning.IsInEditMode = False

        Dim lDisciplinasAnos As List(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig) = Service.GetDisciplinasAnosParaCopia(idCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro, cbxShowOnlyVisible.Checked, AplicacaoOrigem)
        ' Removes the subject being copied from the list of targets.
        lDisciplinasAnos.RemoveAll(Function(x) x.IDCurso = idCursoSelecionado AndAlso x.Fk_Disciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso x.Fk_Ano = anoDisciplinaSelecionada.IDAno AndAlso x.Fk_GrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso x.Fk_TipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina)

        Using form As New JCopiarParaSemestres
            form.PopulateForm(lDisciplinasAnos)
            ' The copy happens only if the dialog raises Selecionou, with the targets the user
            ' picked.
            AddHandler form.Selecionou, AddressOf CopiaParaOutrosAnosDisciplinas
            form.ShowDialog()
        End Using

    End Sub

    Private Sub CopiaParaOutrosAnosDisciplinas(l As IEnumerable(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig))

        ' Copies the selected subject's criteria, filtered the same way as in Save, to every
        ' chosen target, recording the user's name and IP.
        Service.CopyTo(criterios.Where(Function(x) x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina _
                                                AndAlso x.IDAno = anoDisciplinaSelecionada.IDAno _
                                                AndAlso x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar _
                                                AndAlso x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina _
                                                AndAlso x.IDModulo = 0 _
                                                AndAlso x.IDOrganizacao = Me.cmbOrganizacao.SelectedValue), l, SessionHelper.GetFromSession.User.Nome, UI.General.GetCallerIP(Me))

        criterios = Service.Get(idCursoSelecionado, anoLetivo, Me.cmbOrganizacao.SelectedValue, AplicacaoOrigem)

        FillListaDominios(anoDisciplinaSelecionada)

    End Sub

#End Region

    Private Sub btnMigrar_Click(sender As Object, e As EventArgs) Handles btnMigrar.Click

        Dim session As SessionHelper = SessionHelper.GetFromSession

        ' Migrates the domains first; CheckDominios then starts the mapping chain that ends in
        ' MigraCriterios.
        InovarServices.CriteriosDeAvaliacao.DominiosHelper.ExecutaMigracaoDeDominios(idCursoSelecionado, anoLetivo, session.User.Username, UI.General.GetCallerIP(Me))

        CheckDominios()

    End Sub

    Private Sub CheckDominios()

        mapasDominios = Service.CorrespondenciaDominiosUsadosNosCriteriosDeAvaliacao(idCursoSelecionado, anoLetivo - 1, anoLetivo, Me.cmbOrganizacao.SelectedValue, AplicacaoOrigem)

        ' Any entry with IDDominio 0 makes the user map domains in the dialog. Migration continues
        ' only when the dialog raises MapeouDominios, otherwise it stops here.
        If mapasDominios.Where(Function(x) x.IDDominio = 0).Count > 0 Then
            Using form As New JMapearDominiosSemestre
                form.PopulateForm(mapasDominios, idCursoSelecionado, anoLetivo)
                AddHandler form.MapeouDominios, AddressOf RecebeDominios
                form.ShowDialog()
            End Using
        Else
            CheckInstrumentos()
        End If

    End Sub

    Private Sub RecebeDominios(l As List(Of InovarServices.CriteriosDeAvaliacao.MapeadorDeDominio))
        ' Takes the user's mappings in place of the computed ones and moves on to instruments.
        mapasDominios = l : CheckInstrumentos()
    End Sub

    Private Sub CheckInstrumentos()

        mapasInstrumentos = Service.CorrespondenciaInstrumentosUsadosNosCriteriosDeAvaliacao(idCursoSelecionado, anoLetivo - 1, anoLetivo, Me.cmbOrganizacao.SelectedValue, AplicacaoOrigem)

        ' The same gate as for domains: entries with IDInstrumento 0 open the instrument mapping
        ' dialog, and MigraCriterios runs through RecebeInstrumentos.
        If mapasInstrumentos.Where(Function(x) x.IDInstrumento = 0).Count > 0 Then
            Using form As New JMapearInstrumentosSemestre
                form.PopulateForm(mapasInstrumentos, idCursoSelecionado, anoLetivo)
                AddHandler form.MapeouInstrumentos, AddressOf RecebeInstrumentos
                form.ShowDialog()
            End Using
        Else
            MigraCriterios()
        End If

    End Sub

    Private Sub RecebeInstrumentos(l As List(Of MapeadorDeInstrumentos))
        mapasInstrumentos = l

        MigraCriterios()
    End Sub

    Private Sub MigraCriterios()

        ' A local variable read again from the session, which hides the field of the same name
        ' inside this method.
        Dim anoLetivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro

        Dim organizacao As Integer = Me.cmbOrganizacao.SelectedValue

        ' Copies the previous year's criteria into the current year using both sets of mappings.
        Service.MigrarCriterios(idCursoSelecionado, anoLetivo - 1, anoLetivo, organizacao, mapasDominios, mapasInstrumentos, AplicacaoOrigem)

        criterios = Service.Get(idCursoSelecionado, anoLetivo, organizacao, AplicacaoOrigem)

        Me.btnMigrar.Visible = TemCriteriosAMigrar()

        ' The subject keys and grid are rebuilt because migration can add subjects that were not
        ' listed before.
        DistintaAnosDisciplinas()

        FillGridAnoDisciplina()

        For Each dgRow As Gizmox.WebGUI.Forms.DataGridViewRow In DGAnoDisciplina.Rows
            Dim x As AnosDisciplinaHelper = dgRow.Tag
            ' Places the current cell on the row matching anoDisciplinaSelecionada by year,
            ' subject, group and subject type.
            If x.IDAno = anoDisciplinaSelecionada.IDAno AndAlso x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina Then
                DGAnoDisciplina.CurrentCell = DGAnoDisciplina.Rows(dgRow.Index).Cells(0)
            End If
        Next

        FillListaDominios(anoDisciplinaSelecionada)

    End Sub

    Private Sub btnDefinirIntevalos_Click(sender As Object, e As EventArgs) Handles btnDefinirIntevalos.Click
        Using frm As New JDefinirIntervalosSemestres()
            frm.PopulateForm(idCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowOnlyVisible.CheckedChanged

        ' Skipped while PopulateForm sets the checkbox.
        If populated Then

            Dim mostraSoVisiveis As Boolean = cbxShowOnlyVisible.Checked

            Dim config As PreferenciasMostraDisciplinasPauta = TryCast(cbxShowOnlyVisible.Tag, PreferenciasMostraDisciplinasPauta)
            config.SoDisciplinasPauta = mostraSoVisiveis
            ' Saves the choice in the per-course, per-year preference object kept in the Tag.
            PreferenciasMostraDisciplinasPauta.Save(config)

            ' Kept before the grid is rebuilt, because FillGridAnoDisciplina calls
            ' MostraDisciplina on the first row and so replaces anoDisciplinaSelecionada.
            Dim anterior As AnosDisciplinaHelper = anoDisciplinaSelecionada
            FillGridAnoDisciplina()

            For Each dgRow As Gizmox.WebGUI.Forms.DataGridViewRow In DGAnoDisciplina.Rows
                Dim x As AnosDisciplinaHelper = dgRow.Tag
                If x.IDAno = anterior.IDAno AndAlso x.IDDisciplina = anterior.IDDisciplina AndAlso x.IDGrupoOpcaoDisciplinar = anterior.IDGrupoOpcaoDisciplinar AndAlso x.IDTipoDisciplina = anterior.IDTipoDisciplina Then
                    DGAnoDisciplina.CurrentCell = DGAnoDisciplina.Rows(dgRow.Index).Cells(0)
                    ' Reselects the earlier subject through the click handler, which updates the
                    ' session report ids and redraws its domains.
                    DGAnoDisciplina_CellClick(DGAnoDisciplina, New Gizmox.WebGUI.Forms.DataGridViewCellEventArgs(0, dgRow.Index))
                End If
            Next

        End If

    End Sub

    Private Sub ConfigurarCriteriosDisciplinaPeriodo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Makes btnGuardar the control that shows the dirty warning, and registers every child
        ' control so edits mark the form.
        dirtyWarning.SetWarningControl(Me.btnGuardar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

#Region " Delete All Dados"

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles btnDeleteAll.Click

        ' Deletes criteria by school year and organization only; no course or subject is passed.
        InovarDal.DataAcessFactorys.CriteriosFactory.DeleteCriterios(SessionHelper.GetFromSession.AnoLectivo.Inteiro, Me.cmbOrganizacao.SelectedValue)

    End Sub

#End Region

#Region " Save Log "

    Private Sub SetLog(adh As AnosDisciplinaHelper, Log As LogDominio)
        ' Logs for a key not in the dictionary, or raised before it is built, are dropped.
        If Me.dLogDisciplina IsNot Nothing AndAlso Me.dLogDisciplina.ContainsKey(adh) Then
            Me.dLogDisciplina(adh).Add(Log)
        End If
    End Sub

    Private Sub SaveLog(adh As AnosDisciplinaHelper)

        ' Nothing is written when this subject has no pending entries.
        If Me.dLogDisciplina Is Nothing OrElse Not Me.dLogDisciplina.ContainsKey(adh) OrElse Not Me.dLogDisciplina(adh).Any() Then Return

        Dim logger As New InovarServices.EnsinoBasico.Log.AlteracaoCriterios
        Dim dLog As New InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO
        dLog.AnoLectivo = anoLetivo
        dLog.IDCurso = idCursoSelecionado
        ' The course name is left empty; only the course id is recorded.
        dLog.Curso = ""
        dLog.IDAno = adh.IDAno
        dLog.Ano = adh.Ano
        dLog.IDDisciplina = adh.IDDisciplina
        dLog.Disciplina = adh.Disciplina
        dLog.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar
        dLog.IDTipoDisciplina = adh.IDTipoDisciplina

        dLog.Logs = Me.dLogDisciplina(adh)

        logger.SetLog(dLog, SessionHelper.GetFromSession.User.Nome, UI.General.GetCallerIP(Me))

        ' The list is replaced after writing, so the next save does not repeat these entries.
        Me.dLogDisciplina(adh) = New List(Of LogDominio)

    End Sub
#End Region


End Class
