' Edits the evaluation criteria of one course offering for the ProfissionalPorModulo application,
' one year-and-discipline row and one module at a time. PopulateForm loads the display preference
' and the criteria, builds the distinct year/discipline grid and cascades into the first row's
' modules and the first module's domains. Each domain becomes a child control whose weight changes
' recompute nested domains and whose log entries are gathered per row and module until the next
' save. Saving, copying, importing and the domain dialog all act on the current selection and
' reload from the service. PopulateForm must run before any handler, because the criteria list,
' selection and log dictionary are only filled there.
Imports System.Drawing
Imports System.Linq
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarProfissionalDAL.DAL
Imports InovarServices
Imports InovarServices.CriteriosDeAvaliacaoSybenia.ModelsSybenia
Imports InovarServices.CriteriosDeAvaliacao.Models
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.Log
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional
Imports InovarServices.EnsinoBasico.Log.AlteracaoCriteriosProfissional.DTO
Imports InovarServices.Extensions
Imports InovarServices.GLOBAL_
Imports InovarServices.GLOBAL_.Profissional
Imports InovarServices.ImportacaoCriteriosSybenia
Imports InovarServices.Semestres
Imports InovarServices.Semestres.Criterios
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.Style


Public Class ConfigurarCriteriosDisciplinaPeriodoSybenia
    Inherits UserControlBase
    Implements IConfigureAccess
    Private Const NUMERO_DE_PERIODOS As Integer = 1

    Private dirtyWarning As New WarningOnDirty

    Private sCurriculo As New CurriculosService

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

    ''' <summary>
    ''' Disables the buttons and the whole control; domain controls created later copy this Enabled
    ''' value in CreateAnPopulateControl.
    ''' </summary>
    Public Sub SetState(estado As Boolean)

        btnGuardar.Enabled = estado
        btnCopiar.Enabled = estado
        Enabled = estado
    End Sub


    Private listaAnosDisciplinas As List(Of AnosDisciplinaHelper)
    Private criterios As New List(Of AnosCriteriosAvaliacaoSemestres)
    ''' <summary>
    ''' Stays False while PopulateForm sets the checkbox from the saved preference, so
    ''' cbxShowAll_CheckedChanged does not save the preference back or rebuild the grids during
    ''' loading.
    ''' </summary>
    Private populated As Boolean = False

    ''' <summary>
    ''' As a structure it is copied whenever it is assigned or read from a row Tag, so the selection
    ''' field holds its own copy of the row's values.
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
    End Structure

    ''' <summary>
    ''' Sorting is turned off so the grid keeps the order built in FillGridAnoDisciplina.
    ''' </summary>
    Public Sub ApplyCustomStyle()
        Dim col As DataGridViewColumn
        For Each col In DGAnoDisciplina.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.DefaultCellStyle.ForeColor = Color.FromArgb(64, 64, 64)
        Next
        DGAnoDisciplina.Update()
    End Sub

    Private ofertaCursoSelecionado As Integer

    ''' <summary>
    ''' Warnings are switched off for the whole load and switched on at the end, so filling grids
    ''' and creating domain controls does not mark the form as dirty.
    ''' </summary>
    Public Sub PopulateForm(idOfertaCurso As Integer)
        SessionHelper.GetFromSession()
        ofertaCursoSelecionado = idOfertaCurso
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        ApplyCustomStyle()

        Dim prefs As PreferenciasMostrarDisciplinasPauta = PreferenciasMostrarDisciplinasPauta.Get(ofertaCursoSelecionado, 0, AppItem.ProfissionalPorModulo)
        populated = False
        ' The preference object is kept in the Tag so the checkbox handler can change and save the
        ' same instance.
        cbxShowOnlyVisible.Tag = prefs
        cbxShowOnlyVisible.Checked = prefs.SoDisciplinasPauta
        populated = True

        criterios = Service.Get(ofertaCursoSelecionado, 0, -999999, AppItem.ProfissionalPorModulo)
        ' Runs once before any control exists, putting every criterion's nested domains into their
        ' recomputed state; it also sets edit mode, which the warnings being off keeps from
        ' surfacing.
        RefreshDominios()
        DistintaAnosDisciplinas()
        FillGridAnoDisciplina()
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub DistintaAnosDisciplinas()

        Dim lAnosDisciplinas As New List(Of AnosDisciplinaHelper)
        ' Only visible criteria produce rows; Distinct and the log keys compare every field set here.
        criterios.Where(Function(x) x.Visivel).ForEach(Sub(x) lAnosDisciplinas.Add(New AnosDisciplinaHelper With {.Disciplina = x.Disciplina, .OrdemDisciplina = x.OrdemDisciplina, .IDGrupoOpcaoDisciplinar = x.IDGrupoOpcaoDisciplinar, .IDDisciplina = x.IDDisciplina, .IDTipoDisciplina = x.IDTipoDisciplina, .IDAno = x.IDAno, .Ano = x.Ano, .OrdemAno = x.OrdemAno}))

        listaAnosDisciplinas = lAnosDisciplinas.Distinct.ToList

        ' Recreated on every load, so log entries not yet saved are dropped whenever PopulateForm
        ' runs again.
        dLogDisciplina = New Dictionary(Of Tuple(Of AnosDisciplinaHelper, Integer), List(Of LogDominio))

    End Sub

    Private Sub FillGridAnoDisciplina()
        DGAnoDisciplina.Rows.Clear()
        ' OrderBy is a stable sort, so the second call sets the main key and the first one breaks
        ' ties: rows with (OrdemAno, OrdemDisciplina) of (2,1), (1,3), (1,2) come out as (1,2),
        ' (1,3), (2,1).
        For Each adh As AnosDisciplinaHelper In listaAnosDisciplinas.OrderBy(Function(x) x.OrdemDisciplina).OrderBy(Function(x) x.OrdemAno)

            DGAnoDisciplina.Rows.Add(adh.Ano & " » " & adh.Disciplina)

            DGAnoDisciplina.LastRow.Tag = adh

        Next

        ' A non-zero row count converts to True; with no rows the previous selection is left as it
        ' was and no modules are loaded.
        If DGAnoDisciplina.Rows.Count Then

            anoDisciplinaSelecionada = DGAnoDisciplina.Rows(0).Tag
            PreencheModulosDisciplina()

        End If

    End Sub

    Private anoDisciplinaSelecionada As AnosDisciplinaHelper
    Private moduloSelecionado As ModuloCurricular

    ''' <summary>
    ''' Matches criteria by discipline, module and option group but not by year, then flattens every
    ''' matching criterion's domains into one control each. The log callback captures adh and
    ''' modulo, so a control's entries always go to the key of the selection it was built for, even
    ''' after the selection changes.
    ''' </summary>
    Private Sub FillListaDominios(adh As AnosDisciplinaHelper, modulo As ModuloCurricular)
        pnlControls.DisposeChildren()
        criterios.Where(Function(x) x.IDDisciplina = adh.IDDisciplina AndAlso x.IDModulo = modulo.Pk_ModuloCurricular AndAlso x.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar).SelectMany(Function(x) x.Dominios).ForEach(
            Sub(p)
                Dim ctrl As ConfigurarCriteriosDominioSybenia = CreateAnPopulateControl(p, adh.IDAno, modulo)
                pnlControls.Controls.Add(ctrl)
                AddHandler ctrl.UpdatePesos, AddressOf RefreshDominios
                ctrl.OnGerouLog = Sub(log) SetLog(adh, modulo, log)
                dirtyWarning.AddControlsToHandlerWhenDirty(ctrl)
                ' ForceApply and the styling run only after the control has been added to the
                ' panel and hooked for dirty tracking.
                ctrl.ForceApply()
                ctrl.AplyCustomStyle()
            End Sub)
    End Sub

    ''' <summary>
    ''' State is set before PopulateForm so the child is populated already enabled or disabled.
    ''' </summary>
    Private Function CreateAnPopulateControl(p As DominiosCriteriosAvaliacaoSemestres, idAno As Integer, modulo As ModuloCurricular) As ConfigurarCriteriosDominioSybenia
        Dim ctrl As New ConfigurarCriteriosDominioSybenia
        ctrl.SetState(Me.Enabled)
        ctrl.PopulateForm(p, idAno, modulo)
        Return ctrl
    End Function

    ''' <summary>
    ''' The row's Tag holds the structure stored by FillGridAnoDisciplina; selecting it reloads
    ''' modules and then the first module's domains.
    ''' </summary>
    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick
        If DGAnoDisciplina.SkipCellClick(e) Then Exit Sub

        anoDisciplinaSelecionada = DGAnoDisciplina.Rows(e.RowIndex).Tag
        PreencheModulosDisciplina()
    End Sub

    ''' <summary>
    ''' Modules depend on the checkbox and on the session's full school year, so the list changes
    ''' when either changes.
    ''' </summary>
    Private Sub PreencheModulosDisciplina()
        Dim lModulos As List(Of ModuloCurricular) = ProfissionalCursoService.GetListaModulosProfissional(ofertaCursoSelecionado,
                                                                                                         anoDisciplinaSelecionada.IDDisciplina,
                                                                                                         anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar,
                                                                                                         cbxShowOnlyVisible.Checked,
                                                                                                         SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro,
                                                                                                         False,
                                                                                                         False)

        DGModulo.Clear()

        For Each modulo As ModuloCurricular In lModulos

            DGModulo.Rows.Add(modulo.Codigo & " » " & modulo.Designacao)

            DGModulo.LastRow.Tag = modulo

            ' A log list is created only for keys not seen yet, so entries collected earlier for a
            ' module survive when the user returns to it; SetLog relies on these keys existing.
            If dLogDisciplina.ContainsKey(Tuple.Create(anoDisciplinaSelecionada, modulo.Pk_ModuloCurricular)) = False Then
                dLogDisciplina(Tuple.Create(anoDisciplinaSelecionada, modulo.Pk_ModuloCurricular)) = New List(Of LogDominio)
            End If

        Next

        ' With no modules the panel is cleared, but moduloSelecionado keeps whatever module was
        ' chosen before.
        If DGModulo.Rows.Count > 0 Then
            moduloSelecionado = DGModulo.Rows(0).Tag
            FillListaDominios(anoDisciplinaSelecionada, moduloSelecionado)
        Else
            pnlControls.DisposeChildren()
        End If


    End Sub
    ''' <summary>
    ''' Keys pair the year/discipline values with a module id; tuple and structure equality compare
    ''' by value, so a copy read back from a row Tag finds the same entry.
    ''' </summary>
    Private dLogDisciplina As Dictionary(Of Tuple(Of AnosDisciplinaHelper, Integer), List(Of LogDominio))
    Private Sub DGModulo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGModulo.CellClick
        If DGModulo.SkipCellClick(e) Then Exit Sub
        moduloSelecionado = DGModulo.Rows(e.RowIndex).Tag
        FillListaDominios(anoDisciplinaSelecionada, moduloSelecionado)
    End Sub
    ''' <summary>
    ''' Handler for every domain control's UpdatePesos event, and also called once during load.
    ''' </summary>
    Private Sub RefreshDominios()
        dirtyWarning.IsInEditMode = True
        criterios.ForEach(Sub(x) x.UpdateNestedDominios())
    End Sub
    ''' <summary>
    ''' Saves only the criteria of the selected discipline, option group, type and module in this
    ''' offering and application, whatever their year. The 100% check looks only at the first
    ''' matching criterion's domains that have instruments, shows at most one warning and never
    ''' stops the save; the collected log is written after saving.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Dim toSave As IEnumerable(Of AnosCriteriosAvaliacaoSemestres) = criterios.Where(Function(x) x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso x.IDCurriculo = ofertaCursoSelecionado AndAlso x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina AndAlso x.IDModulo = moduloSelecionado.Pk_ModuloCurricular AndAlso x.AplicacaoOrigem = AppItem.ProfissionalPorModulo)
        If toSave.Count > 0 Then
            Dim l As AnosCriteriosAvaliacaoSemestres = toSave.FirstOrDefault
            For Each d As DominiosCriteriosAvaliacaoSemestres In l.Dominios
                If d.Instrumentos.Count Then
                    If d.SomaPesoPorPeriodoComResto_MenorQue100Percent(1) Then
                        MyMsg.W("Há dominios para os quais não foram esgotados os 100% da avaliação")
                        Exit For
                    End If
                End If
            Next
        End If

        Service.Save(toSave, SessionHelper.GetFromSession.User.Username)
        SaveLog(anoDisciplinaSelecionada, moduloSelecionado)
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click

        ' The current selection is removed from the targets so the dialog cannot offer copying a
        ' configuration onto itself.
        Dim toCopyTo As List(Of AnosDisciplinarParaAplicarConfig) = Service.GetDisciplinasAnosParaCopia(ofertaCursoSelecionado, SessionHelper.GetFromSession.AnoLectivo.Inteiro, cbxShowOnlyVisible.Checked, InovarMais.Core.Shared.AppItem.ProfissionalPorModulo)
        toCopyTo.RemoveAll(Function(x) x.IDCurso = ofertaCursoSelecionado AndAlso x.Fk_Disciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso x.Fk_GrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso x.Fk_TipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina AndAlso x.FK_Modulo = moduloSelecionado.Pk_ModuloCurricular AndAlso x.AplicacaoOrigem = InovarMais.Core.Shared.AppItem.ProfissionalPorModulo)

        Dim jdtCopyTo As New JCopiarParaSybenia

        jdtCopyTo.PopulateForm(toCopyTo)

        jdtCopyTo.OnSelecionou = AddressOf CopiaParaOutrosAnosDisciplinas
        jdtCopyTo.ShowDialog()

    End Sub

    ''' <summary>
    ''' Uses the same filter as the save button as the source, then reloads every criterion from the
    ''' service and redraws only the domain panel; the year/discipline grid and the pending logs are
    ''' left as they are.
    ''' </summary>
    Private Sub CopiaParaOutrosAnosDisciplinas(l As IEnumerable(Of AnosDisciplinarParaAplicarConfig))
        Dim Fonte As IEnumerable(Of AnosCriteriosAvaliacaoSemestres) = criterios.Where(Function(x) x.IDCurriculo = ofertaCursoSelecionado AndAlso x.IDDisciplina = anoDisciplinaSelecionada.IDDisciplina AndAlso x.IDGrupoOpcaoDisciplinar = anoDisciplinaSelecionada.IDGrupoOpcaoDisciplinar AndAlso x.IDTipoDisciplina = anoDisciplinaSelecionada.IDTipoDisciplina AndAlso x.IDModulo = moduloSelecionado.Pk_ModuloCurricular AndAlso x.AplicacaoOrigem = AppItem.ProfissionalPorModulo)

        Service.CopyTo(Fonte, l, SessionHelper.GetFromSession.User.Nome, Me.GetCallerIP)
        criterios = Service.Get(ofertaCursoSelecionado, 0, -999999, AppItem.ProfissionalPorModulo)
        FillListaDominios(anoDisciplinaSelecionada, moduloSelecionado)

    End Sub

    ''' <summary>
    ''' The selection is copied before FillGridAnoDisciplina, which resets it to the first row. Rows
    ''' are then found again by ids rather than by position, and the old module is reselected by its
    ''' key; when the discipline is no longer listed, the first row and its first module stay
    ''' selected.
    ''' </summary>
    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowOnlyVisible.CheckedChanged
        If populated Then
            Dim adh As AnosDisciplinaHelper = anoDisciplinaSelecionada
            Dim mp As ModuloCurricular = moduloSelecionado

            Dim bShow As Boolean = cbxShowOnlyVisible.Checked
            Dim prefs As PreferenciasMostrarDisciplinasPauta = TryCast(cbxShowOnlyVisible.Tag, PreferenciasMostrarDisciplinasPauta)
            prefs.SoDisciplinasPauta = bShow
            PreferenciasMostrarDisciplinasPauta.Save(prefs)
            FillGridAnoDisciplina()

            For Each r As DataGridViewRow In DGAnoDisciplina.Rows
                Dim rAdh As AnosDisciplinaHelper = r.Tag
                If rAdh.IDAno = adh.IDAno AndAlso rAdh.IDDisciplina = adh.IDDisciplina AndAlso rAdh.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar AndAlso rAdh.IDTipoDisciplina = adh.IDTipoDisciplina Then
                    DGAnoDisciplina.CurrentCell = DGAnoDisciplina.Rows(r.Index).Cells(0)
                    anoDisciplinaSelecionada = rAdh
                    PreencheModulosDisciplina()
                End If
            Next
            For Each r As DataGridViewRow In DGModulo.Rows
                Dim rModulo As ModuloCurricular = CType(r.Tag, ModuloCurricular)
                If rModulo.Pk_ModuloCurricular = mp.Pk_ModuloCurricular Then
                    DGModulo.CurrentCell = DGModulo.Rows(r.Index).Cells(0)
                    moduloSelecionado = rModulo
                    FillListaDominios(anoDisciplinaSelecionada, mp)
                End If
            Next

        End If
    End Sub

    ''' <summary>
    ''' The save button becomes the dirty indicator, and every child control present at load is
    ''' watched; domain controls added later are registered in FillListaDominios.
    ''' </summary>
    Private Sub ConfigurarCriteriosDisciplinaPeriodo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnGuardar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
    Private Sub btDominios_Click(sender As Object, e As EventArgs) Handles btDominios.Click

        Dim dlgDominios As New JConfigDominiosSybenia
        ' ForceRefresh is handed to the dialog, which reruns the full load and so discards unsaved
        ' logs and edits.
        dlgDominios.PopulateForm(ofertaCursoSelecionado, AddressOf ForceRefresh)

        dlgDominios.ShowDialog()

    End Sub

    Private Sub ForceRefresh()
        PopulateForm(ofertaCursoSelecionado)
    End Sub
    ''' <summary>
    ''' Entries whose key was never created in PreencheModulosDisciplina are silently dropped.
    ''' </summary>
    Private Sub SetLog(adh As AnosDisciplinaHelper, modulo As ModuloCurricular, Log As LogDominio)

        Dim k As Tuple(Of AnosDisciplinaHelper, Integer) = Tuple.Create(adh, modulo.Pk_ModuloCurricular)
        If dLogDisciplina IsNot Nothing AndAlso dLogDisciplina.ContainsKey(k) Then
            dLogDisciplina(k).Add(Log)
        End If
    End Sub
    ''' <summary>
    ''' Writes one audit record for the selection only when entries are pending, then starts a fresh
    ''' list so the next save does not record the same changes again.
    ''' </summary>
    Private Sub SaveLog(adh As AnosDisciplinaHelper, modulo As ModuloCurricular)
        Dim k As Tuple(Of AnosDisciplinaHelper, Integer) = Tuple.Create(adh, modulo.Pk_ModuloCurricular)
        If dLogDisciplina IsNot Nothing AndAlso dLogDisciplina.ContainsKey(k) AndAlso dLogDisciplina(k).HasItems Then
            Dim l As New AlteracaoCriteriosProfissional
            Dim dto As New AlteracaoCriteriosProfissional.DTO
            dto.IDOfertaCursoSelecionado = ofertaCursoSelecionado
            dto.Curso = ""

            dto.IDAno = adh.IDAno
            dto.Ano = adh.Ano

            dto.IDDisciplina = adh.IDDisciplina
            dto.Disciplina = adh.Disciplina

            dto.IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar
            dto.IDTipoDisciplina = adh.IDTipoDisciplina

            dto.IDModulo = modulo.Pk_ModuloCurricular
            dto.Modulo = modulo.Designacao
            dto.CodigoModulo = modulo.Codigo

            dto.Logs = dLogDisciplina(k)

            l.SetLog(dto, SessionHelper.GetFromSession.User.Nome, Me.GetCallerIP)
            dLogDisciplina(k) = New List(Of LogDominio)

        End If
    End Sub
    Private Sub btNiveis_Click(sender As Object, e As EventArgs) Handles btNiveis.Click
        Dim jnd As New JNiveisDesempenho
        jnd.Populate()
        jnd.ShowDialog()
    End Sub

    ''' <summary>
    ''' Only the visible year/discipline rows built by DistintaAnosDisciplinas are passed to the
    ''' import dialog, which calls FullRefresh to reload the whole form.
    ''' </summary>
    Private Sub btImp_Click(sender As Object, e As EventArgs) Handles btImp.Click
        Dim lDisc As New List(Of Disciplina)

        listaAnosDisciplinas.ForEach(Sub(x) lDisc.Add(New Disciplina With {.Ano = x.Ano, .Disciplina = x.Disciplina, .IDAno = x.IDAno, .IDDisciplina = x.IDDisciplina, .IDGrupoOpcaoDisciplinar = x.IDGrupoOpcaoDisciplinar, .IDTipoDisciplina = x.IDTipoDisciplina, .OrdemAno = x.OrdemAno, .OrdemDisciplina = x.OrdemDisciplina}))
        Dim jlic As New JImpCriteriosSybenia
        jlic.Populate(lDisc, ofertaCursoSelecionado, cbxShowOnlyVisible.Checked, AddressOf FullRefresh)
        jlic.ShowDialog()
    End Sub
    Private Sub FullRefresh()
        PopulateForm(ofertaCursoSelecionado)
    End Sub
End Class
