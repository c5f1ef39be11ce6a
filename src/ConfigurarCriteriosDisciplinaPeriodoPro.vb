' Edits the evaluation criteria of one professional course offer. PopulateForm loads the global
' percentage option, the grid-only-instruments flag, the saved show-only-visible preference and
' every criterion for the offer, then builds the year/discipline grid. Selecting a year/discipline
' loads its modules, and selecting a module rebuilds the panel with one domain control per domain
' of the matching criteria. Domain controls call back to recompute weights and to queue log
' entries per (year/discipline, module) key, and saving writes those entries and then clears them.
' Copy saves first, then opens a dialog that copies the selected module's criteria to other
' targets and reloads.
Imports System.Linq
Imports Gizmox.WebGUI.Forms
Imports InovarAlunos.GestaoCurricular.Services.GestaoCurricular
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core
Imports InovarMais.Core.[Shared]
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarProfissionalDAL.DAL
Imports InovarServices
Imports InovarServices.EnsinoBasico.Log
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO

''' <summary>
''' Grupo and NomeDescritivo give the menu group and display name that IConfigureAccess requires.
''' </summary>
Public Class ConfigurarCriteriosDisciplinaPeriodoPro
    Implements InovarServices.IConfigureAccess

    Private Const NUMERO_DE_PERIODOS As Integer = 1
    ''' <summary>
    ''' Tracks unsaved edits. Load makes btnGuardar its warning control, and PopulateForm switches
    ''' warnings off while it fills controls so that loading does not count as an edit.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty
    Private sCurriculo As New InovarServices.EnsinoBasico.CurriculosService

    ''' <summary>
    ''' Distinct year/discipline entries built from visible criteria. Each row of DGAnoDisciplina
    ''' carries one of them as its Tag.
    ''' </summary>
    Private listaAnosDisciplinas As List(Of AnosDisciplinaHelper)
    ''' <summary>
    ''' Every criterion of the offer for the Profissional app, held in memory and filtered by
    ''' discipline, option group, type and module. It is reloaded after a copy.
    ''' </summary>
    Private criterios As New List(Of AnosCriteriosAvaliacaoSemestres)

    ''' <summary>
    ''' The current year/discipline and module. Save, copy, log keys and the EB208 report fields all
    ''' read these.
    ''' </summary>
    Private anoDisciplinaSelecionada As AnosDisciplinaHelper
    Private moduloSelecionado As ModuloCurricular
    Private ofertaCursoSelecionado As Integer
    ''' <summary>
    ''' Set to False while PopulateForm sets cbxShowOnlyVisible.Checked, so that change does not
    ''' save the preference or rebuild the grids.
    ''' </summary>
    Private populated As Boolean = False

    ''' <summary>
    ''' Pending log entries per (year/discipline, module PK). Because AnosDisciplinaHelper is a
    ''' Structure, Tuple equality compares all its fields, so a helper rebuilt with the same values
    ''' finds the same list.
    ''' </summary>
    Private dLogDisciplina As Dictionary(Of Tuple(Of AnosDisciplinaHelper, Integer), List(Of LogDominio))

    ''' <summary>
    ''' Value equality of this structure lets Distinct merge criteria of the same year and
    ''' discipline. For example, criteria for modules 10 and 11 of one year/discipline give a single
    ''' entry, since the module is not a field.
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
    End Structure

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
    ''' Enables or disables save, copy and the domain panel together. New domain controls take their
    ''' state from Me.Enabled, not from this argument.
    ''' </summary>
    Public Sub SetState(estado As Boolean)
        Me.btnGuardar.Enabled = estado
        Me.btnCopiar.Enabled = estado
        Me.pnlControls.Enabled = estado
    End Sub

    ''' <summary>
    ''' Order matters here. The combos are filled without their handlers, warnings stay off until
    ''' the end, populated brackets the checkbox assignment, and criterios must be loaded before the
    ''' distinct list and the grid. The grid fill then cascades into module and domain selection.
    ''' </summary>
    Public Sub PopulateForm(idOfertaCurso As Integer)

        Dim sh = SessionHelper.GetFromSession

        Me.ofertaCursoSelecionado = idOfertaCurso
        ' Both settings apply to every course, so only these user types may change them.
        Me.cbxTipoPercentagem.Enabled = (sh.User.E_INOVAR OrElse sh.User.E_Executivo OrElse sh.User.E_Administrador)

        Me.cbxApenasInstrumentos.Enabled = (sh.User.E_INOVAR OrElse sh.User.E_Executivo OrElse sh.User.E_Administrador)

        Dim config As Semestres.Criterios.CriteriosDeAvaliacaoConfigCursos
        config = Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.Profissional)
        FillCombo(config.Opcao)
        SetCbxApenasInstrumentosGrelha(config.ApenasIntrumentosDaGrelha)

        Me.dirtyWarning.SetWarningsToEnableTo(False)
        Me.dirtyWarning.SetOriginalWarningControlTemplate()

        ' The preference object is kept in the checkbox Tag so cbxShowAll_CheckedChanged can
        ' update and save the same instance.
        Dim dbMostraDisciplinasPauta = Semestres.Criterios.PreferenciasMostraDisciplinasPauta.Get(Me.ofertaCursoSelecionado, 0, AppItem.Profissional)
        populated = False
        Me.cbxShowOnlyVisible.Tag = dbMostraDisciplinasPauta
        Me.cbxShowOnlyVisible.Checked = dbMostraDisciplinasPauta.SoDisciplinasPauta

        populated = True

        ' Loads all criteria of the offer for the Profissional app. RefreshDominios then
        ' recomputes nested domains and puts the dirty tracker in edit mode.
        criterios = Semestres.Criterios.Service.Get(ofertaCursoSelecionado, 0, -999999, AppItem.Profissional)
        Me.RefreshDominios()

        Me.DistintaAnosDisciplinas()
        Me.FillGridAnoDisciplina()

        ' The EB208 print bar is filled only for administrators.
        If sh.User.E_Administrador Then
            Me.BarraImpressoesBasico1.PopulateForm(
                    {
                        New EB208(True, True, False, False, False)
                    }, 2025, Nothing, ModalidadeDeEnsino.AllAll, "")
        End If

        Me.dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

    ''' <summary>
    ''' The handler is removed while binding and selecting, so showing the stored value does not
    ''' call ValorComboAlterado, which would save and show the global warning. Key 0 is percentage
    ''' of the domain and 1 is percentage of the final grade.
    ''' </summary>
    Public Sub FillCombo(tipoPercentagem As Integer)
        RemoveHandler Me.cbxTipoPercentagem.SelectedValueChanged, AddressOf ValorComboAlterado
        Dim dt As New DataTable
        dt.SetStructure()
        dt.Rows.Add(0, "% Do dominio")
        dt.Rows.Add(1, "% Da nota final")

        Me.cbxTipoPercentagem.SetDataSource(dt, "Key", "Value")
        Me.cbxTipoPercentagem.SelectedValue = tipoPercentagem
        AddHandler Me.cbxTipoPercentagem.SelectedValueChanged, AddressOf ValorComboAlterado
    End Sub

    ''' <summary>
    ''' Same pattern as FillCombo: it sets the stored value without firing the save handler.
    ''' </summary>
    Public Sub SetCbxApenasInstrumentosGrelha(value As Boolean)
        RemoveHandler Me.cbxApenasInstrumentos.CheckedChanged, AddressOf ValorComboAlterado
        cbxApenasInstrumentos.Checked = value
        AddHandler Me.cbxApenasInstrumentos.CheckedChanged, AddressOf ValorComboAlterado
    End Sub

    ''' <summary>
    ''' Shared by both controls, it always saves the current pair (percentage type and grid-only
    ''' flag) together, so changing either one persists both.
    ''' </summary>
    Private Sub ValorComboAlterado(sender As Object, e As EventArgs)
        Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Save(CInt(Me.cbxTipoPercentagem.SelectedValue), Me.cbxApenasInstrumentos.Checked, AppItem.Profissional)
        MyMsg.W("Esta alteração é aplicada globalmente e não apenas à disciplina visível na janela.")

    End Sub

    ''' <summary>
    ''' Only criteria with Visivel set produce grid entries. The log dictionary is recreated here,
    ''' so reloading the form discards unsaved log entries.
    ''' </summary>
    Private Sub DistintaAnosDisciplinas()
        Dim lAnosDisciplinas As New List(Of AnosDisciplinaHelper)

        Me.criterios.Where(Function(x) x.Visivel = True).ForEach(
            Sub(x)
                lAnosDisciplinas.Add(New AnosDisciplinaHelper With {.Disciplina = x.Disciplina, .OrdemDisciplina = x.OrdemDisciplina, .IDGrupoOpcaoDisciplinar = x.IDGrupoOpcaoDisciplinar, .IDDisciplina = x.IDDisciplina, .IDTipoDisciplina = x.IDTipoDisciplina, .IDAno = x.IDAno, .Ano = x.Ano, .OrdemAno = x.OrdemAno})
            End Sub
                    )
        Me.listaAnosDisciplinas = lAnosDisciplinas.Distinct.ToList
        dLogDisciplina = New Dictionary(Of Tuple(Of AnosDisciplinaHelper, Integer), List(Of LogDominio))
    End Sub

    ''' <summary>
    ''' Rebuilds the year/discipline grid and auto-selects the first row. If there are no rows, the
    ''' previous selection, module grid and panel stay as they were.
    ''' </summary>
    Private Sub FillGridAnoDisciplina()

        Me.DGAnoDisciplina.Rows.Clear()

        ' Two consecutive Order By clauses re-sort with a stable OrderBy, so rows end up by
        ' OrdemAno with ties kept in OrdemDisciplina order. For example, (ano 1, disc 2), (ano 1,
        ' disc 1), (ano 2, disc 1) becomes (1,1), (1,2), (2,1).
        For Each item In From x In Me.listaAnosDisciplinas Order By x.OrdemDisciplina Order By x.OrdemAno

            Me.DGAnoDisciplina.Rows.Add(String.Concat(item.Ano, " » ", item.Disciplina))
            Me.DGAnoDisciplina.LastRow.Tag = item

        Next

        ' The Integer count converts to Boolean, so any nonzero count selects the first row.
        If Me.DGAnoDisciplina.Rows.Count Then
            Me.anoDisciplinaSelecionada = Me.DGAnoDisciplina.Rows(0).Tag


            ' These session report fields make the EB208 print follow the current selection, and
            ' the cell click handler sets them the same way.
            SessionHelper.GetFromSession.Report.IDAno_EB208 = Me.anoDisciplinaSelecionada.IDAno
            SessionHelper.GetFromSession.Report.IDDisciplina_EB208 = Me.anoDisciplinaSelecionada.IDDisciplina
            SessionHelper.GetFromSession.Report.IDGrupoOpcaoDisciplinar_EB208 = Me.anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar
            SessionHelper.GetFromSession.Report.IDOfertaCurso_EB208 = Me.ofertaCursoSelecionado


            Me.PreencheModulosDisciplina()

        End If

    End Sub

    ''' <summary>
    ''' Disposes the previous domain controls and adds one control per domain of the criteria
    ''' matching the discipline, option group and module.
    ''' </summary>
    Private Sub FillListaDominios(adh As AnosDisciplinaHelper, modulo As ModuloCurricular)

        Me.pnlControls.DisposeChildren()
        Dim addControles = Sub(p As DominiosCriteriosAvaliacaoSemestres)

                               Dim cDomCriterio = CreateAnPopulateControl(p, adh.IDAno, modulo)
                               Me.pnlControls.Controls.Add(cDomCriterio)
                               ' A weight change in any domain control recomputes nested domains
                               ' across all criteria, not only the ones shown.
                               AddHandler cDomCriterio.UpdatePesos, AddressOf RefreshDominios
                               ' The lambda captures adh and modulo, so each log goes to the key
                               ' of the selection the control was built for, even after the
                               ' selection changes.
                               cDomCriterio.OnGerouLog = Sub(log) Me.SetLog(adh, modulo, log)
                               dirtyWarning.AddControlsToHandlerWhenDirty(cDomCriterio)
                               InovarMais.Core.Web.Style.Styler.ForceApply(cDomCriterio)
                               cDomCriterio.AplyCustomStyle()
                           End Sub

        Dim lca = Me.criterios.Where(Function(x) x.IDDisciplina = adh.IDDisciplina AndAlso x.IDModulo = modulo.Pk_ModuloCurricular AndAlso x.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar)
        lca.SelectMany(Function(x) x.Dominios).ForEach(addControles)
    End Sub

    ''' <summary>
    ''' State is applied before PopulateForm, so the control is filled already enabled or disabled
    ''' like this form.
    ''' </summary>
    Private Function CreateAnPopulateControl(p As DominiosCriteriosAvaliacaoSemestres, idAno As Integer, modulo As ModuloCurricular) As ConfigurarCriteriosDominioPro
        Dim control As New ConfigurarCriteriosDominioPro

        control.SetState(Me.Enabled)
        control.PopulateForm(p, idAno, modulo)

        Return control

    End Function

    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick

        ' The click is ignored when SkipCellClick says so, for example for clicks the grid helper
        ' treats as not selecting a row.
        If Me.DGAnoDisciplina.SkipCellClick(e) Then
            Exit Sub
        End If


        Me.anoDisciplinaSelecionada = Me.DGAnoDisciplina.Rows(e.RowIndex).Tag

        SessionHelper.GetFromSession.Report.IDAno_EB208 = Me.anoDisciplinaSelecionada.IDAno
        SessionHelper.GetFromSession.Report.IDDisciplina_EB208 = Me.anoDisciplinaSelecionada.IDDisciplina
        SessionHelper.GetFromSession.Report.IDGrupoOpcaoDisciplinar_EB208 = Me.anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar
        SessionHelper.GetFromSession.Report.IDOfertaCurso_EB208 = Me.ofertaCursoSelecionado

        Me.PreencheModulosDisciplina()

    End Sub

    ''' <summary>
    ''' Lists the modules of the selected discipline and option group for the whole school year, and
    ''' passes the show-only-visible flag to the query. It selects the first module, or empties the
    ''' panel when there are none.
    ''' </summary>
    Private Sub PreencheModulosDisciplina()
        Dim modulos As List(Of ModuloCurricular)
        modulos = InovarServices.GLOBAL_.Profissional.ProfissionalCursoService.GetListaModulosProfissional(Me.ofertaCursoSelecionado, Me.anoDisciplinaSelecionada.IDDisciplina, Me.anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar, Me.cbxShowOnlyVisible.Checked, SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro, False, False)
        Me.DGModulo.Clear()
        For Each m In modulos
            Me.DGModulo.Rows.Add(m.Codigo & " » " & m.Designacao)
            Me.DGModulo.LastRow.Tag = m
            Dim key = Tuple.Create(anoDisciplinaSelecionada, m.Pk_ModuloCurricular)

            ' Ensures a log list exists for each listed module so SetLog has a target. Existing
            ' lists are kept, so pending entries survive switching back and forth.
            If Not Me.dLogDisciplina.ContainsKey(key) Then
                Me.dLogDisciplina(key) = New List(Of LogDominio)
            End If
        Next
        If Me.DGModulo.Rows.Count > 0 Then
            Me.moduloSelecionado = Me.DGModulo.Rows(0).Tag
            SessionHelper.GetFromSession.Report.IDModulo_EB208 = Me.moduloSelecionado.Pk_ModuloCurricular
            Me.FillListaDominios(Me.anoDisciplinaSelecionada, Me.moduloSelecionado)
        Else
            Me.pnlControls.DisposeChildren()
        End If
    End Sub

    Private Sub DGModulo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGModulo.CellClick
        If Me.DGModulo.SkipCellClick(e) Then
            Exit Sub
        End If

        Me.moduloSelecionado = Me.DGModulo.Rows(e.RowIndex).Tag
        SessionHelper.GetFromSession.Report.IDModulo_EB208 = Me.moduloSelecionado.Pk_ModuloCurricular
        Me.FillListaDominios(Me.anoDisciplinaSelecionada, Me.moduloSelecionado)
    End Sub

    ''' <summary>
    ''' Marks the form as edited and recomputes nested domains of every loaded criterion.
    ''' </summary>
    Private Sub RefreshDominios()

        Me.dirtyWarning.IsInEditMode = True
        Me.criterios.ForEach(Sub(x) x.UpdateNestedDominios())

    End Sub

    ''' <summary>
    ''' Saves the criteria of the current selection, matched also on curriculum and app. A domain
    ''' with instruments whose period-1 check reports under 100% triggers one warning, which does
    ''' not stop the save.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click

        Dim tupleAnoDisciplina = (From c In Me.criterios Where c.IDDisciplina = Me.anoDisciplinaSelecionada.IDDisciplina AndAlso
                                  c.IDCurriculo = Me.ofertaCursoSelecionado AndAlso
                                  c.IDGrupoOpcaoDisciplinar = Me.anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
                                  c.IDTipoDisciplina = Me.anoDisciplinaSelecionada.IDTipoDisciplina AndAlso
                                  c.IDModulo = Me.moduloSelecionado.Pk_ModuloCurricular AndAlso
                                  c.AplicacaoOrigem = AppItem.Profissional)

        If tupleAnoDisciplina.Count Then
            ' Only the first matching criterion is checked for the warning, while Save receives
            ' the whole match.
            Dim clientSaving = tupleAnoDisciplina.FirstOrDefault

            For Each dom In clientSaving.Dominios
                If dom.Instrumentos.Count AndAlso dom.SomaPesoPorPeriodoComResto_MenorQue100Percent(1) Then
                    MyMsg.W("Há dominios para os quais não foram esgotados os 100% da avaliação")
                    Exit For
                End If
            Next
        End If

        Semestres.Criterios.Service.Save(tupleAnoDisciplina, SessionHelper.GetFromSession.User.Username)
        ' After saving the criteria, any log entries queued for this selection are written.
        SaveLog(Me.anoDisciplinaSelecionada, Me.moduloSelecionado)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click

        ' Saves first so the copy starts from persisted data, then leaves edit mode so the dirty
        ' warning does not reappear.
        If Me.moduloSelecionado Is Nothing Then Exit Sub
        Me.Button4_Click(Me.btnGuardar, Nothing)
        Me.dirtyWarning.IsInEditMode = False

        Dim lDisciplinaAnos = Semestres.Criterios.Service.GetDisciplinasAnosParaCopia(ofertaCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro, Me.cbxShowOnlyVisible.Checked, AppItem.Profissional)
        ' The current discipline/module itself is removed from the copy targets.
        lDisciplinaAnos.RemoveAll(Function(x) x.IDCurso = Me.ofertaCursoSelecionado AndAlso x.Fk_Disciplina = Me.anoDisciplinaSelecionada.IDDisciplina AndAlso
                                  x.Fk_GrupoOpcaoDisciplinar = Me.anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
                                  x.Fk_TipoDisciplina = Me.anoDisciplinaSelecionada.IDTipoDisciplina AndAlso
                                  x.FK_Modulo = Me.moduloSelecionado.Pk_ModuloCurricular AndAlso
                                  x.AplicacaoOrigem = AppItem.Profissional)
        Dim f As New JCopiarParaPro
        f.PopulateForm(lDisciplinaAnos)

        ' The dialog calls CopiaParaOutrosAnosDisciplinas with the chosen targets.
        f.OnSelecionou = AddressOf CopiaParaOutrosAnosDisciplinas
        f.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies the selected module's criteria to the chosen targets with the user name and caller
    ''' IP. It then reloads criterios and rebuilds only the domain panel, while the two grids keep
    ''' their rows.
    ''' </summary>
    Private Sub CopiaParaOutrosAnosDisciplinas(l As IEnumerable(Of AnosDisciplinarParaAplicarConfig))

        Semestres.Criterios.Service.CopyTo(Me.criterios.Where(Function(x) x.IDCurriculo = Me.ofertaCursoSelecionado AndAlso
                                                                  x.IDDisciplina = Me.anoDisciplinaSelecionada.IDDisciplina AndAlso
                                                                  x.IDGrupoOpcaoDisciplinar = Me.anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso
                                                                  x.IDTipoDisciplina = Me.anoDisciplinaSelecionada.IDTipoDisciplina AndAlso
                                                                  x.IDModulo = Me.moduloSelecionado.Pk_ModuloCurricular AndAlso
                                                                  x.AplicacaoOrigem = AppItem.Profissional
                                                                  ),
                                           l,
                                           SessionHelper.GetFromSession.User.Nome,
                                           Me.GetCallerIP)
        criterios = Semestres.Criterios.Service.Get(ofertaCursoSelecionado, 0, -999999, AppItem.Profissional)
        Me.FillListaDominios(Me.anoDisciplinaSelecionada, Me.moduloSelecionado)
    End Sub

    ''' <summary>
    ''' Saves the preference, rebuilds the grid (which resets the selection to the first row) and
    ''' then restores the previous year/discipline by its four IDs and the previous module by its
    ''' PK. The old selection is captured first because FillGridAnoDisciplina overwrites it.
    ''' </summary>
    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowOnlyVisible.CheckedChanged
        If Me.populated Then

            Dim selectedYearHelper = Me.anoDisciplinaSelecionada
            Dim selectedModuloCurricular = Me.moduloSelecionado
            Dim selectedChecked = Me.cbxShowOnlyVisible.Checked

            Dim dbMostraDisciplinasPauta = TryCast(Me.cbxShowOnlyVisible.Tag, InovarServices.Semestres.Criterios.PreferenciasMostraDisciplinasPauta)
            dbMostraDisciplinasPauta.SoDisciplinasPauta = selectedChecked
            Semestres.Criterios.PreferenciasMostraDisciplinasPauta.Save(dbMostraDisciplinasPauta)

            Me.FillGridAnoDisciplina()

            For Each r As DataGridViewRow In Me.DGAnoDisciplina.Rows

                Dim currentAno As AnosDisciplinaHelper = CType(r.Tag, AnosDisciplinaHelper)

                If currentAno.IDAno = selectedYearHelper.IDAno AndAlso
                    currentAno.IDDisciplina = selectedYearHelper.IDDisciplina AndAlso
                    currentAno.IDGrupoOpcaoDisciplinar = selectedYearHelper.IDGrupoOpcaoDisciplinar AndAlso
                    currentAno.IDTipoDisciplina = selectedYearHelper.IDTipoDisciplina Then
                    Me.DGAnoDisciplina.CurrentCell = Me.DGAnoDisciplina.Rows(r.Index).Cells(0)
                    Me.anoDisciplinaSelecionada = currentAno
                    ' Reloading modules here applies the new checkbox value to the module list.
                    Me.PreencheModulosDisciplina()
                End If
            Next

            For Each row As DataGridViewRow In Me.DGModulo.Rows

                Dim currentModulo As ModuloCurricular = row.Tag

                ' If the previous module is no longer listed, the module left selected is
                ' whichever PreencheModulosDisciplina chose, usually the first.
                If currentModulo.Pk_ModuloCurricular = selectedModuloCurricular.Pk_ModuloCurricular Then
                    Me.DGModulo.CurrentCell = Me.DGModulo.Rows(row.Index).Cells(0)
                    Me.moduloSelecionado = currentModulo
                    Me.FillListaDominios(Me.anoDisciplinaSelecionada, selectedModuloCurricular)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Makes btnGuardar the warning control and hooks every child control so any edit marks the
    ''' form dirty.
    ''' </summary>
    Private Sub ConfigurarCriteriosDisciplinaPeriodo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(Me.btnGuardar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    ''' <summary>
    ''' Reloads everything for the current offer, which also discards pending logs.
    ''' </summary>
    Private Sub ForceRefresh()
        PopulateForm(ofertaCursoSelecionado)
    End Sub


#Region "Log"

    ''' <summary>
    ''' Queues a log entry only if the key was prepared by PreencheModulosDisciplina. Otherwise the
    ''' entry is dropped.
    ''' </summary>
    Private Sub SetLog(adh As AnosDisciplinaHelper, modulo As ModuloCurricular, Log As LogDominio)
        Dim key = Tuple.Create(adh, modulo.Pk_ModuloCurricular)
        If Me.dLogDisciplina IsNot Nothing AndAlso Me.dLogDisciplina.ContainsKey(key) Then
            Me.dLogDisciplina(key).Add(Log)
        End If
    End Sub

    ''' <summary>
    ''' Writes one change record for the year/discipline and module when entries are pending. The
    ''' record's Curso field is empty.
    ''' </summary>
    Private Sub SaveLog(adh As AnosDisciplinaHelper, modulo As ModuloCurricular)
        Dim key = Tuple.Create(adh, modulo.Pk_ModuloCurricular)
        If Me.dLogDisciplina IsNot Nothing AndAlso Me.dLogDisciplina.ContainsKey(key) AndAlso Me.dLogDisciplina(key).HasItems Then
            Dim log As New AlteracaoCriteriosProfissional()
            Dim DTO As New AlteracaoCriteriosProfissional.DTO With
            {
                .IDOfertaCursoSelecionado = Me.ofertaCursoSelecionado,
                .Curso = "",
                .IDAno = adh.IDAno,
                .Ano = adh.Ano,
                .IDDisciplina = adh.IDDisciplina,
                .Disciplina = adh.Disciplina,
                .IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar,
                .IDTipoDisciplina = adh.IDTipoDisciplina,
                .IDModulo = modulo.Pk_ModuloCurricular,
                .Modulo = modulo.Designacao,
                .CodigoModulo = modulo.Codigo,
                .Logs = Me.dLogDisciplina(key)
            }

            log.SetLog(DTO, SessionHelper.GetFromSession.User.Nome, Me.GetCallerIP)
            ' A new list replaces the written one, so the next save does not repeat these entries,
            ' and the DTO keeps its own reference to the old list.
            Me.dLogDisciplina(key) = New List(Of LogDominio)
        End If
    End Sub

#End Region
End Class
