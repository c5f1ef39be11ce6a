' Configures the evaluation criteria of one course for the current school year, one
' year-and-discipline pair at a time. PopulateForm loads the criteria, reduces them to distinct
' year/discipline entries shown in a grid, and renders one domain control per domain of the
' selected entry into a panel; clicking a row swaps the panel. The shared criterios list is the
' working copy: domain controls edit it, and Guardar saves the selected entry's slice and then
' writes the change log collected from those controls. Copy and migration run through dialogs
' whose events call back into this form, after which the criteria are reloaded from the service
' and the grid or panel is redrawn.
Imports System.Linq
Imports System.Drawing
Imports Gizmox.WebGUI.Forms
Imports InovarServices
Imports InovarMais.Core.Extensions.Collections
Imports InovarServices.CriteriosDeAvaliacao.Models

''' <summary>
''' Every button handler reads idCursoSelecionado, criterios and anoDisciplinaSelecionada, which are
''' set in PopulateForm(idCurso), so PopulateForm must run first.
''' </summary>
Public Class ConfigurarCriteriosDisciplinaPeriodo
    Implements InovarServices.IConfigureAccess

    ''' <summary>
    ''' Number of periods requested from Service.Get on every load; the weight check in the save
    ''' handler tests periods 1, 2 and 3 explicitly and does not read this constant.
    ''' </summary>
    Private Const NUMERO_DE_PERIODOS As Integer = 3

    ''' <summary>
    ''' Identifies one year/discipline entry of the grid. As a Structure it compares by the values
    ''' of all ten fields. Both Distinct in DistintaAnosDisciplinas and the dLogDisciplina keys rely
    ''' on this, so an entry copied out of a row Tag still finds its log list.
    ''' </summary>
    Private Structure AnosDisciplinaHelper
        Property Disciplina As String
        Property Ano As String
        Property IDAno As Integer
        Property IDTipoDisciplina As Integer
        Property IDGrupoOpcaoDisciplinar As Integer
        Property IDDisciplina As Integer
        Property OrdemAno As Integer
        Property OrdemDisciplina As Integer
        Property IDModulo As Integer
        Property AplicacaoOrigem As Integer
    End Structure

    ''' <summary>
    ''' Origin application passed to service calls and used in the filters of save, copy and
    ''' migration; some calls name the same AppItem value directly.
    ''' </summary>
    Private Const AplicacaoOrigem = InovarMais.Core.Shared.AppItem.Inovar_Mais_Secundario

    Private sCurriculo As New InovarServices.EnsinoBasico.CurriculosService

    ''' <summary>
    ''' Distinct year/discipline entries of the visible criteria, rebuilt by
    ''' DistintaAnosDisciplinas; the grid is filled from it.
    ''' </summary>
    Private listaAnosDisciplinas As List(Of AnosDisciplinaHelper)
    ''' <summary>
    ''' Working copy of the course's criteria for the school year: domain controls edit the objects
    ''' inside it, and save and copy send slices of it to the service. It is replaced wholesale
    ''' after copy and migration.
    ''' </summary>
    Private criterios As New List(Of AnosCriteriosAvaliacao)
    ''' <summary>
    ''' Entry whose domains are shown in pnlControls; being a Structure, it holds a copy rather than
    ''' a reference to the row Tag.
    ''' </summary>
    Private anoDisciplinaSelecionada As AnosDisciplinaHelper
    Private idCursoSelecionado As Integer
    Private dirtyWarning As New WarningOnDirty
    Private anoLetivo As Integer
    Private visibilidadeDisciplinas As List(Of InovarServices.CriteriosDeAvaliacao.DisciplinasPauta)
    ''' <summary>
    ''' False while PopulateForm sets cbxShowOnlyVisible.Checked, so the CheckedChanged handler
    ''' neither saves the preference back nor refills the grid.
    ''' </summary>
    Private populated As Boolean = False
    ''' <summary>
    ''' Mappings collected along the migration chain: CheckDominios or RecebeDominios fills this
    ''' one, CheckInstrumentos or RecebeInstrumentos the next, and MigraCriterios passes both.
    ''' </summary>
    Private mapasDominios As New List(Of InovarServices.CriteriosDeAvaliacao.MapeadorDeDominio)
    Private mapasInstrumentos As New List(Of InovarServices.CriteriosDeAvaliacao.MapeadorDeInstrumentos)

    ''' <summary>
    ''' Pending change logs per entry, fed by the domain controls through SetLog and flushed by
    ''' SaveLog on save. It is recreated empty each time DistintaAnosDisciplinas runs, so a rebuild
    ''' drops logs not yet saved.
    ''' </summary>
    Private dLogDisciplina As Dictionary(Of AnosDisciplinaHelper, List(Of InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio))

    ''' <summary>
    ''' Menu group under which this configuration is listed, taken from MenuCursos.
    ''' </summary>
    Public ReadOnly Property Grupo As String Implements InovarServices.IConfigureAccess.Grupo
        Get
            Return MenuCursos.MENU_NAME
        End Get
    End Property

    Public ReadOnly Property NomeDescritivo As String Implements InovarServices.IConfigureAccess.NomeDescritivo
        Get
            Return "Critérios de avaliação"
        End Get
    End Property

    ''' <summary>
    ''' Enables or disables the action buttons and the domain panel together; new domain controls
    ''' take their state from Me.Enabled in CreateAnPopulateControl instead.
    ''' </summary>
    Public Sub SetState(estado As Boolean)
        btnMigrar.Enabled = estado
        btnGuardar.Enabled = estado
        btnCopiar.Enabled = estado
        btnDefinirIntevalos.Enabled = estado
        Me.pnlControls.Enabled = estado
    End Sub

    Public Sub FillCombo(ByVal tipoPercentagem As Integer)

        ' The handler is detached while the list is bound and the value is set, because
        ' ValorComboAlterado saves the setting for every course and shows a warning; loading the
        ' stored value must not trigger that.
        RemoveHandler Me.cbxTipoPercentagem.SelectedValueChanged, AddressOf Me.ValorComboAlterado

        Dim dt As New DataTable()
        ' Key 0 means weights are a percentage of the domain and key 1 a percentage of the final
        ' grade; the SelectedValue set below is expected to be one of these.
        dt.SetStructure()
        dt.Rows.Add(0, "% Do dominio")
        dt.Rows.Add(1, "% Da nota final")
        Me.cbxTipoPercentagem.SetDataSource(dt,
              "Key",
              "Value")

        Me.cbxTipoPercentagem.SelectedValue = tipoPercentagem
        AddHandler Me.cbxTipoPercentagem.SelectedValueChanged, AddressOf Me.ValorComboAlterado

    End Sub

    Public Sub SetCbxApenasInstrumentosGrelha(ByVal value As Boolean)
        ' Same detach/attach pattern as FillCombo, so setting the loaded value does not save it
        ' again.
        RemoveHandler cbxApenasInstrumentos.CheckedChanged, AddressOf ValorComboAlterado
        cbxApenasInstrumentos.Checked = value
        AddHandler cbxApenasInstrumentos.CheckedChanged, AddressOf ValorComboAlterado
    End Sub

    Private Sub ValorComboAlterado(ByVal sender As Object, e As EventArgs)
        ' Both options are saved together, whichever control changed, by reading the current value
        ' of the other one.
        InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursosService.Save(CInt(Me.cbxTipoPercentagem.SelectedValue), cbxApenasInstrumentos.Checked, InovarMais.Core.Shared.AppItem.Inovar_Mais_Secundario)
        MyMsg.W("Esta alteração é aplicada globalmente e não apenas à disciplina visível na janela.")
    End Sub

    Public Sub PopulateForm(ByVal idCurso As Integer)

        Dim utilizador = SessionHelper.GetFromSession().User

        ' Only INOVAR, executive or administrator users may change the two global options; the
        ' delete-all button appears only for one specific INOVAR support account.
        Me.cbxTipoPercentagem.Enabled = (utilizador.E_INOVAR OrElse utilizador.E_Executivo OrElse utilizador.E_Administrador)
        Me.cbxApenasInstrumentos.Enabled = (utilizador.E_INOVAR OrElse utilizador.E_Executivo OrElse utilizador.E_Administrador)
        Me.btnDeleteAll.Visible = (utilizador.Username.ToLower() = "admin_suporte" AndAlso utilizador.E_INOVAR)

        Dim config = InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursosService.Get(AplicacaoOrigem)

        Me.FillCombo(config.Opcao)
        Me.SetCbxApenasInstrumentosGrelha(config.ApenasIntrumentosDaGrelha)

        ' Flattens the equivalent level ids of every level graded 0 to 20; the intervals button is
        ' hidden when the course's level is one of them.
        Dim niveisQueUsamNotas = InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.NiveisQueUsamNotasZeroVinte.SelectMany(Function(x) x.NiveisMisicorrespondentes)

        Dim idNivelEnsino As Integer = Me.sCurriculo.DaIDNivelEnsinoPeloCurso(idCurso)

        btnDefinirIntevalos.Visible = Not niveisQueUsamNotas.Contains(idNivelEnsino)
        ' Dirty tracking is off while the form is filled and is switched back on only at the end;
        ' an empty grid exits before that and leaves it off.
        dirtyWarning.SetWarningsToEnableTo(False)
        Me.dirtyWarning.SetOriginalWarningControlTemplate()
        Me.idCursoSelecionado = idCurso
        Me.AplyCustomStyle()
        Me.anoLetivo = SessionHelper.GetFromSession().AnoLectivo.Inteiro
        Dim pref As InovarServices.CriteriosDeAvaliacao.Models.PreferenciasMostrarDisciplinasPauta = InovarServices.CriteriosDeAvaliacao.Models.PreferenciasMostrarDisciplinasPauta.Get(idCurso, Me.anoLetivo, AplicacaoOrigem)
        Me.populated = False
        ' The preferences object is kept in Tag so cbxShowAll_CheckedChanged can update and save
        ' that same instance.
        Me.cbxShowOnlyVisible.Tag = pref
        Me.cbxShowOnlyVisible.Checked = pref.SoDisciplinasPauta
        Me.populated = True
        ' The migrate button set below is offered only when none of these criteria has a non-zero
        ' Id and the previous school year has a configuration.
        Me.criterios = InovarServices.CriteriosDeAvaliacao.Service.Get(idCurso, Me.anoLetivo, NUMERO_DE_PERIODOS, InovarMais.Core.Shared.AppItem.Inovar_Mais_Secundario)
        Me.visibilidadeDisciplinas = InovarServices.CriteriosDeAvaliacao.Service.VisibilidaDisciplinasPauta(idCurso)
        'Ano de disciplina com id = 0 e um lixo. Mas ha dados no desenvolvimento
        'que estão associados a este lixo, vou deixa-lo ficar.

        btnMigrar.Visible = (criterios.Where(Function(x) x.Id <> 0).Count = 0 AndAlso InovarServices.CriteriosDeAvaliacao.Service.ExistsConfig(idCurso, Me.anoLetivo - 1, AplicacaoOrigem))

        ' Order matters: nested domains are refreshed on the loaded criteria before those criteria
        ' are grouped into entries, and the grid is built from those entries.
        Me.RefreshDominios()
        Me.DistintaAnosDisciplinas()
        Me.FillGridAnoDisciplina()

        If Me.DGAnoDisciplina.Rows.Count = 0 Then
            Exit Sub
        End If
        ' The first grid row (first year, then first discipline) becomes the selection, so save
        ' and copy have an entry from the start.
        anoDisciplinaSelecionada = DirectCast(DGAnoDisciplina.Rows(0).Tag, AnosDisciplinaHelper)
        Me.FillListaDominios(anoDisciplinaSelecionada)
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub DistintaAnosDisciplinas()

        ''''''''''''''''''''LOGS'''''''''''''''''''''''''
        '' Esta lista conterá as areas de log de todas as disciplinas
        dLogDisciplina = New Dictionary(Of AnosDisciplinaHelper, List(Of InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio))
        ''
        '''''''''''''''''''''''''''''''''''''''''''''''''''

        Dim visibleCriterios = From x In criterios Where x.Visivel
        ' Only criteria with Visivel set produce entries. Criteria with equal values in all ten
        ' fields collapse into one entry through Distinct; for example, three criteria for the
        ' same year, discipline, group, type, module and origin give a single grid row.
        Dim helperResults As New List(Of AnosDisciplinaHelper)
        ForEach(visibleCriterios, Sub(x) helperResults.Add(New AnosDisciplinaHelper With {
             .Ano = x.Ano,
             .Disciplina = x.Disciplina,
             .IDAno = x.IDAno,
             .IDTipoDisciplina = x.IDTipoDisciplina,
             .OrdemAno = x.OrdemAno,
             .OrdemDisciplina = x.OrdemDisciplina,
             .IDGrupoOpcaoDisciplinar = x.IDGrupoOpcaoDisciplinar,
             .IDDisciplina = x.IDDisciplina,
             .IDModulo = x.IDModulo,
             .AplicacaoOrigem = x.AplicacaoOrigem
             }))

        ' After deduplication each entry gets its own empty log list in dLogDisciplina, replacing
        ' the dictionary created at the top.
        Me.listaAnosDisciplinas = helperResults.Distinct.ToList()

        ''''''''''''''''''''LOGS''''''''''''''''''''''''''''''''
        '' Instanciar cada  areas de log
        dLogDisciplina = Me.listaAnosDisciplinas.ToDictionary(Of AnosDisciplinaHelper, List(Of InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio))(Function(k) k, Function(v) New List(Of InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio))
        '''
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    End Sub

    Private Sub FillGridAnoDisciplina()

        ' Maps IDGrupoOpcaoDisciplinar to a label appended to the row text; Try yields an empty
        ' suffix for groups that are not in the map.
        Dim tiposDisciplinas = InovarServices.CriteriosDeAvaliacao.Service.HashGruposOpcao()

        Me.DGAnoDisciplina.Rows.Clear()
        ' OrderBy is stable, so sorting by discipline order and then by year order lists rows by
        ' year first and by discipline within each year.
        For Each adh In listaAnosDisciplinas.OrderBy(Function(x) x.OrdemDisciplina).OrderBy(Function(x) x.OrdemAno)
            Dim ad = New AnosDisciplinaHelper With {.IDDisciplina = adh.IDDisciplina}

            ' With 'only visible' checked, an entry is skipped unless some visibility record for
            ' its discipline has MostraNaPauta set; a discipline with no record at all is skipped
            ' too.
            If cbxShowOnlyVisible.Checked AndAlso visibilidadeDisciplinas.Where(Function(x) x.IDDisciplina = ad.IDDisciplina AndAlso x.MostraNaPauta).Count = 0 Then
                Continue For
            End If

            Me.DGAnoDisciplina.Rows.Add(adh.Ano & "   " & adh.Disciplina & " " & tiposDisciplinas.Try(adh.IDGrupoOpcaoDisciplinar, ""))
            ' The entry travels with its row in Tag; the selection code reads it back from there.
            Me.DGAnoDisciplina.LastRow.Tag = adh
        Next

    End Sub
    Private Sub FillListaDominios(adh As AnosDisciplinaHelper)
        ' Existing domain controls are disposed before the domains of the new entry are added.
        pnlControls.DisposeChildren()

        ' Matches on all six ids of the entry, so criteria of another module or origin for the
        ' same discipline are left out.
        Dim ccc = From x In criterios
                  Where x.IDDisciplina = adh.IDDisciplina AndAlso
                      x.IDAno = adh.IDAno AndAlso
                      x.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar AndAlso
                      x.IDTipoDisciplina = adh.IDTipoDisciplina AndAlso
                      x.IDModulo = adh.IDModulo AndAlso
                      x.AplicacaoOrigem = adh.AplicacaoOrigem
        ForEach(ccc.SelectMany(Function(x) x.Dominios), Sub(p)
                                                             Dim res = CreateAnPopulateControl(p, adh.IDAno)
                                                             ' Each control reports its edits through OnGerouLog;
                                                             ' the captured entry routes them to that entry's log
                                                             ' list.
                                                             res.OnGerouLog = Sub(logDominio) SetLog(adh, logDominio)

                                                             Me.pnlControls.Controls.Add(res)

                                                         End Sub)
    End Sub

    Private Function CreateAnPopulateControl(p As DomoniosCriteriosAvaliacao, idAno As Integer) As ConfigurarCriteriosDominio
        Dim ctr = New ConfigurarCriteriosDominio
        ' The enabled state is set before PopulateForm fills the control.
        ctr.SetState(Me.Enabled)
        ctr.PopulateForm(p, idAno)
        Return ctr
    End Function

    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick

        ' Clicks rejected by SkipCellClick leave both the selection and the panel unchanged.
        If SkipCellClick(Me.DGAnoDisciplina, e) Then
            Exit Sub
        End If

        ' The row Tag is unboxed into a copy, which becomes the new selection.
        Dim adh = DirectCast(Me.DGAnoDisciplina.Rows(e.RowIndex).Tag, AnosDisciplinaHelper)
        Me.anoDisciplinaSelecionada = adh
        FillListaDominios(adh)
    End Sub

    Public Sub AplyCustomStyle()
        ' Sorting is disabled so the year/discipline order from FillGridAnoDisciplina is kept.
        For Each x As DataGridViewColumn In DGAnoDisciplina.Columns
            x.SortMode = DataGridViewColumnSortMode.NotSortable
            x.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            x.DefaultCellStyle.ForeColor = Color.FromArgb(64, 64, 64)
        Next
        Me.DGAnoDisciplina.Update()
    End Sub


    Private Sub RefreshDominios()
        ' Puts the dirty tracker into edit mode, then has every criterion rebuild its nested
        ' domains.
        Me.dirtyWarning.IsInEditMode = True
        criterios.ForEach(Sub(x) x.UpdateNestedDominios())
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        ' Selects the current entry's criteria for this course and origin with IDModulo 0; unlike
        ' FillListaDominios, it also matches IDCurriculo against the course id.
        Dim criteriosDaDisciplina = criterios.Where(Function(x) x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso
                     x.IDAno = anoDisciplinaSelecionada.IDAno AndAlso
                     x.IDCurriculo = idCursoSelecionado AndAlso
                     x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
                     x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina AndAlso
                     x.AplicacaoOrigem = AplicacaoOrigem AndAlso
                     x.IDModulo = 0
                     )

        If criteriosDaDisciplina.Count > 0 Then

            ' Only the domains of the first matching criterion are checked.
            Dim q = criteriosDaDisciplina.FirstOrDefault

            For Each dRem In q.Dominios

                ' Domains without instruments are not checked.
                If dRem.Instrumentos.Count = 0 Then
                    Continue For
                End If

                ' Periods 1 to 3 are tested in turn. The first period found below 100% (weights
                ' plus remainder) shows one warning, and Exit For ends the whole domain loop, so
                ' later domains are not tested.
                If dRem.SomaPesoPorPeriodoComResto_MenorQue100Percent(1) Then
                    MyMsg.W("Há dominios para os quais não foram esgotados os 100% da avaliação")
                    Exit For
                End If

                If dRem.SomaPesoPorPeriodoComResto_MenorQue100Percent(2) Then
                    MyMsg.W("Há dominios para os quais não foram esgotados os 100% da avaliação")
                    Exit For
                End If

                If dRem.SomaPesoPorPeriodoComResto_MenorQue100Percent(3) Then
                    MyMsg.W("Há dominios para os quais não foram esgotados os 100% da avaliação")
                    Exit For
                End If

            Next

        End If

        ' Runs even when criteriosDaDisciplina is empty and even after the warning, so incomplete weights are still
        ' saved.
        InovarServices.CriteriosDeAvaliacao.Service.Save(criteriosDaDisciplina)

        ' The entry's pending logs are written after the save; SaveLog returns without writing
        ' when there are none.
        SaveLog(Me.anoDisciplinaSelecionada)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click

        ' Targets come from the service for this course and the session school year, limited to
        ' visible disciplines when the checkbox is on.
        Dim destinos = InovarServices.CriteriosDeAvaliacao.Service.GetDisciplinasAnosParaCopia(Me.idCursoSelecionado,
                                                                                                  SessionHelper.GetFromSession().AnoLectivo.Inteiro,
                                                                                                  AplicacaoOrigem,
                                                                                                  Me.cbxShowOnlyVisible.Checked)

        ' The current entry itself is removed from the targets so it is never offered as a copy
        ' destination.
        destinos.RemoveAll(Function(x) _
                          x.IDCurso = idCursoSelecionado AndAlso _
                          x.Fk_Disciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso _
                          x.Fk_Ano = anoDisciplinaSelecionada.IDAno AndAlso _
                          x.Fk_GrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso _
                          x.Fk_TipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina AndAlso _
                          x.AplicacaoOrigem = AplicacaoOrigem)

        Dim jCopiarPara As New JCopiarPara
        jCopiarPara.PopulateForm(destinos) 'lista anosDisciplinas
        ' The dialog reports the chosen targets through Selecionou, which is handled by
        ' CopiaParaOutrosAnosDisciplinas.
        AddHandler jCopiarPara.Selecionou, AddressOf CopiaParaOutrosAnosDisciplinas
        jCopiarPara.ShowDialog()
    End Sub

    Private Sub CopiaParaOutrosAnosDisciplinas(ByVal l As IEnumerable(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig))
        ' Same source slice as the save handler, but without the IDCurriculo test.
        Dim criteriosDaDisciplina = criterios.Where(Function(x) x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso
                    x.IDAno = anoDisciplinaSelecionada.IDAno AndAlso
                    x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
                    x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina AndAlso
                    x.AplicacaoOrigem = AplicacaoOrigem AndAlso
                    x.IDModulo = 0
                    )
        InovarServices.CriteriosDeAvaliacao.Service.CopyTo(criteriosDaDisciplina, l)
        ' After copying, the criteria are reloaded so the working copy reflects stored data; the
        ' grid and dLogDisciplina are not rebuilt, only the domain panel is.
        Me.criterios = InovarServices.CriteriosDeAvaliacao.Service.Get(idCursoSelecionado, anoLetivo, NUMERO_DE_PERIODOS, AplicacaoOrigem)

        FillListaDominios(Me.anoDisciplinaSelecionada)
    End Sub


    Private Sub btnMigrar_Click(sender As Object, e As EventArgs) Handles btnMigrar.Click
        Dim session = SessionHelper.GetFromSession()
        ' First step of the migration chain: domains are migrated through the service, then
        ' CheckDominios, CheckInstrumentos and MigraCriterios follow, each possibly through a
        ' mapping dialog.
        InovarServices.CriteriosDeAvaliacao.DominiosHelper.ExecutaMigracaoDeDominios(idCursoSelecionado, anoLetivo, session.User.Username, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
        Me.CheckDominios()
    End Sub

    Private Sub CheckDominios()
        mapasDominios = InovarServices.CriteriosDeAvaliacao.Service.CorrespondenciaDominiosUsadosNosCriteriosDeAvaliacao(idCursoSelecionado, anoLetivo - 1, anoLetivo, AplicacaoOrigem)
        ' Any mapping with IDDominio 0 sends the user to JMapearDominios, and the chain resumes
        ' only through its MapeouDominios event in RecebeDominios; otherwise it goes straight on
        ' to CheckInstrumentos.
        If mapasDominios.Where(Function(x) x.IDDominio = 0).Count > 0 Then
            Dim jmd = New JMapearDominios
            jmd.PopulateForm(mapasDominios, idCursoSelecionado, anoLetivo)
            AddHandler jmd.MapeouDominios, AddressOf RecebeDominios
            jmd.ShowDialog()
        Else
            Me.CheckInstrumentos()
        End If
    End Sub

    Private Sub RecebeDominios(ByVal l As List(Of InovarServices.CriteriosDeAvaliacao.MapeadorDeDominio))
        ' The mappings returned by the dialog replace the ones the service produced.
        Me.mapasDominios = l
        Me.CheckInstrumentos()
    End Sub

    Private Sub CheckInstrumentos()
        mapasInstrumentos = InovarServices.CriteriosDeAvaliacao.Service.CorrespondenciaInstrumentosUsadosNosCriteriosDeAvaliacao(idCursoSelecionado, anoLetivo - 1, anoLetivo, AplicacaoOrigem)
        ' Same gate for instruments: any mapping with IDInstrumento 0 opens JMapearInstrumentos,
        ' whose MapeouInstrumentos event resumes in RecebeInstrumentos; otherwise migration runs
        ' directly.
        If mapasInstrumentos.Where(Function(x) x.IDInstrumento = 0).Count > 0 Then
            Dim jmd = New JMapearInstrumentos
            jmd.PopulateForm(mapasInstrumentos, idCursoSelecionado, anoLetivo)
            AddHandler jmd.MapeouInstrumentos, AddressOf RecebeInstrumentos
            jmd.ShowDialog()
        Else
            Me.MigraCriterios()
        End If
    End Sub

    Private Sub RecebeInstrumentos(ByVal l As List(Of InovarServices.CriteriosDeAvaliacao.MapeadorDeInstrumentos))
        Me.mapasInstrumentos = l
        Me.MigraCriterios()
    End Sub

    Private Sub MigraCriterios()
        ' This local reads the session value and shadows the field of the same name within the
        ' method.
        Dim anoLetivo As Integer = SessionHelper.GetFromSession().AnoLectivo.Inteiro
        InovarServices.CriteriosDeAvaliacao.Service.MigrarCriterios(idCursoSelecionado, anoLetivo - 1, anoLetivo, mapasDominios, InovarMais.Core.Shared.AppItem.Inovar_Mais_Secundario, mapasInstrumentos)
        Me.criterios = InovarServices.CriteriosDeAvaliacao.Service.Get(idCursoSelecionado, anoLetivo, NUMERO_DE_PERIODOS, InovarMais.Core.Shared.AppItem.Inovar_Mais_Secundario)
        ' Rebuilding the entries also recreates dLogDisciplina, so logs not yet saved are dropped.
        Me.DistintaAnosDisciplinas()
        Me.FillGridAnoDisciplina()

        'Só depois de selecionar é que reajusta a grelha.
        For Each row As DataGridViewRow In DGAnoDisciplina.Rows
            Dim adh = DirectCast(row.Tag, AnosDisciplinaHelper)
            ' Reselects the previous entry by four ids; IDModulo and origin are not compared. If
            ' no row matches, no cell is set, yet FillListaDominios below still uses
            ' anoDisciplinaSelecionada.
            If adh.IDAno = anoDisciplinaSelecionada.IDAno AndAlso
               adh.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso
               adh.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
               adh.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina Then
                DGAnoDisciplina.CurrentCell = DGAnoDisciplina.Rows(row.Index).Cells(0)
            End If
        Next

        Me.FillListaDominios(anoDisciplinaSelecionada)
    End Sub

    Private Sub btnDefinirIntevalos_Click(sender As Object, e As EventArgs) Handles btnDefinirIntevalos.Click
        Dim jDefinirIntervalos As New JDefinirIntervalos
        ' Intervals are edited for this course and the session school year.
        jDefinirIntervalos.PopulateForm(Me.idCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
        jDefinirIntervalos.ShowDialog()
    End Sub

    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowOnlyVisible.CheckedChanged

        ' Ignores the programmatic change made in PopulateForm.
        If Not populated Then
            Exit Sub
        End If

        Dim mostraApenasVisiveis = Me.cbxShowOnlyVisible.Checked
        ' Tag holds the preferences loaded in PopulateForm; the flag is updated on that object and
        ' saved.
        Dim ss = TryCast(Me.cbxShowOnlyVisible.Tag, PreferenciasMostrarDisciplinasPauta)
        ss.SoDisciplinasPauta = mostraApenasVisiveis
        PreferenciasMostrarDisciplinasPauta.Save(ss)

        ' Refilling applies the new filter, and the row reselection below matches the one in
        ' MigraCriterios. The panel keeps showing the selected entry even if its row is now
        ' filtered out.
        Me.FillGridAnoDisciplina()

        For Each row As DataGridViewRow In DGAnoDisciplina.Rows
            Dim adh = DirectCast(row.Tag, AnosDisciplinaHelper)
            If adh.IDAno = anoDisciplinaSelecionada.IDAno AndAlso
               adh.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso
               adh.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
               adh.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina Then
                DGAnoDisciplina.CurrentCell = DGAnoDisciplina.Rows(row.Index).Cells(0)
            End If
        Next

        Me.FillListaDominios(anoDisciplinaSelecionada)
    End Sub

    Private Sub ConfigurarCriteriosDisciplinaPeriodo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' btnGuardar is the control through which the dirty tracker warns, and every control of
        ' the form is watched for changes.
        dirtyWarning.SetWarningControl(btnGuardar)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles btnDeleteAll.Click
        ' Only the session school year is passed to DeleteAll; no course id is given.
        InovarServices.CriteriosDeAvaliacao.Service.DeleteAll(SessionHelper.GetFromSession().AnoLectivo.Inteiro)

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        InovarServices.CriteriosDeAvaliacao.Service.LimpaLixo()
    End Sub

    Private Sub lblManual_LinkClicked(sender As Object, e As Gizmox.WebGUI.Forms.LinkLabelLinkClickedEventArgs) Handles lblManual.LinkClicked
        ' Opens the help manual search dialog.
        Dim jPesquisaManuaisAjuda As New JPesquisaManuaisAjuda
        jPesquisaManuaisAjuda.PopulateForm("")
        jPesquisaManuaisAjuda.ShowDialog()

    End Sub

#Region "Log das alterações"

    ''' <summary>
    ''' Função para receber e criar a chave e colocar na lista dLogDominio
    ''' </summary>
    Private Sub SetLog(adh As AnosDisciplinaHelper, Log As InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio)

        ' Before DistintaAnosDisciplinas has run there is no dictionary, and incoming logs are
        ' dropped.
        If dLogDisciplina Is Nothing Then
            Exit Sub
        End If

        ' Entries missing from the dictionary, such as ones not produced by the last rebuild, are
        ' ignored; the lookup uses the Structure's field-by-field equality.
        If Not dLogDisciplina.ContainsKey(adh) Then
            Exit Sub
        End If

        dLogDisciplina(adh).Add(Log)

    End Sub

    ''' <summary>
    ''' Função para gravar as alterações feitas na lista dLogDomino para um determinado Domínio
    ''' </summary>
    Private Sub SaveLog(adh As AnosDisciplinaHelper)
        ' Esta função é executada quando efectuamos a gravação dos critérios.

        If dLogDisciplina Is Nothing Then
            ' Nothing is written when the dictionary is missing, the entry is not a key, or its
            ' list is empty.
            Exit Sub
        End If

        If Not dLogDisciplina.ContainsKey(adh) Then
            Exit Sub
        End If

        If Not dLogDisciplina(adh).HasItems Then
            Exit Sub
        End If

        Dim AlteracaoCriteriosIO As InovarServices.EnsinoBasico.Log.AlteracaoCriterios
        Dim AlteracaoDomimioDTO As InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO

        AlteracaoCriteriosIO = New InovarServices.EnsinoBasico.Log.AlteracaoCriterios

        Dim tiposDisciplinas = InovarServices.CriteriosDeAvaliacao.Service.HashGruposOpcao()
        AlteracaoDomimioDTO = New InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO

        ' The DTO carries the school year, the course id, the year and discipline ids and names,
        ' the group and type ids, and the entry's pending log list.
        With AlteracaoDomimioDTO
            .AnoLectivo = anoLetivo
            .IDCurso = idCursoSelecionado
            .Curso = ""
            .IDAno = adh.IDAno
            .Ano = adh.Ano
            .IDDisciplina = adh.IDDisciplina
            .Disciplina = adh.Disciplina
            .IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar
            .IDTipoDisciplina = adh.IDTipoDisciplina
            .Logs = dLogDisciplina(adh)
        End With

        ' The log is written with the session user's name and the caller's IP. The list is then
        ' replaced by a new one, so the next save sends only later changes.
        AlteracaoCriteriosIO.SetLog(AlteracaoDomimioDTO, SessionHelper.GetFromSession().User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        ' limpar a Lista
        dLogDisciplina(adh) = New List(Of InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.LogDominio)

    End Sub

#End Region
End Class
