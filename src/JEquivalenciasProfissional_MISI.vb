' Maps each subject of a class, or the vocational subject list, to an MISI subject code, with a
' parameter and an export flag for each, and saves those mappings. The caller sets the properties
' and then calls PopulateForm. PopulateForm fills the combos and calls PreencheTabela, which
' builds grid rows tagged with their DTOs. The Inicio flag tells the class and export-box handlers
' to ignore changes the code makes itself. btGravar_Click copies grid values back into the DTOs,
' may ask whether changed mappings apply to other classes, then saves through GravaDadosComEquiv
' or GravaDadosSemEquiv. Double-clicking a row opens a parameter dialog chosen by MISI code, whose
' Gravou event writes the result back into the row.
Imports System.ComponentModel
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports InovarAlunos.EmbeddedResources
Imports InovarDal
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports InovarServices.GLOBAL_
Imports InovarServices.GLOBAL_.MISI

Public Class JEquivalenciasProfissional_MISI
    Inherits FormBase

    ''' <summary>
    ''' Shared service for every MISI read and save made by this window.
    ''' </summary>
    Dim ServicoMISI As New Global.InovarServices.GLOBAL_.MISIService
    ''' <summary>
    ''' True while the form fills its own controls; cmbTurma_SelectedValueChanged and
    ''' chkNaoExportaTurma_CheckedChanged do nothing while it is set.
    ''' </summary>
    Dim Inicio As Boolean = True
    ''' <summary>
    ''' Switched off during PopulateForm and on again at its end, so filling the controls does not
    ''' count as an edit.
    ''' </summary>
    Dim dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Maps PK_Disciplina to subject name for rows whose MISI code changed in this save; rebuilt on
    ''' each click and passed to the save service. Two rows with the same PK_Disciplina would make
    ''' Add throw.
    ''' </summary>
    Dim ListaParaPerguntarMesmaEquiv As New Dictionary(Of Integer, String)
    ''' <summary>
    ''' DTOs from every grid row, rebuilt on each save click and handed to
    ''' GravaEquivalenciaDisciplinasMISI as one batch.
    ''' </summary>
    Dim listaParaGravar As New List(Of DTOEquivalenciaDisciplinasMISI)
    Dim _canEditCursoCEF As Boolean = True
    ''' <summary>
    ''' Set by PreencheTabela from the class's levels; the double-click handler uses it to choose
    ''' between the two language dialogs.
    ''' </summary>
    Dim _TurmaSecundarioRegular As Boolean = False
    ''' <summary>
    ''' Codes offered in the MISI combo; PreencheTabela shows a stored code only if it appears here,
    ''' otherwise "--".
    ''' </summary>
    Dim ListaCodDisciplinas As New List(Of String)
    ''' <summary>
    ''' Backs both the grid's MISI combo column and the search window. Its columns are added once in
    ''' PreencheComboDisciplinasMISI, so PopulateForm must run only once per instance, since
    ''' re-adding a column name throws.
    ''' </summary>
    Private _dtDisciplinasMISI As New DataTable()

    Private _iconPesquisar As AssemblyResourceHandle = MyResources.GetIcon(MyResourcesIcons.lupa1)

    ''' <summary>
    ''' Raised after each save, before the window may close.
    ''' </summary>
    Public Event GravouDados()

    ''' <summary>
    ''' When True the grid lists the vocational subjects supplied by the caller, and the class
    ''' combo, contract type and CEF course are hidden.
    ''' </summary>
    <Browsable(False)> Public Property DisciplinasDoProfissional As Boolean
    ''' <summary>
    ''' When False, PreencheTabela lists only rows whose Cod_Misi is 0, that is, subjects with no
    ''' mapping yet.
    ''' </summary>
    <Browsable(False)> Public Property MostraTodasAsDisciplinas As Boolean
    ''' <summary>
    ''' In profissional mode the caller must supply this list; in class mode PreencheTabela reloads
    ''' it for the selected class.
    ''' </summary>
    <Browsable(False)> Public Property ListaDisciplinasEquiv As List(Of DTOEquivalenciaDisciplinasMISI)
    ''' <summary>
    ''' Class id to label. It must be set before PopulateForm in class mode, and RefereshListaTurmas
    ''' replaces its contents after a save.
    ''' </summary>
    <Browsable(False)> Public Property ListaTurmas As Dictionary(Of Integer, String)
    ''' <summary>
    ''' Shows the MISI combo, the search column, the export box and the parameter checkbox. It also
    ''' decides whether export flags are read from the grid on save.
    ''' </summary>
    <Browsable(False)> Public Property VeioDasTurmas As Boolean


    ''' <summary>
    ''' Leaves no contract type selected; VerificaTipoContratoME later selects the one stored for
    ''' the class.
    ''' </summary>
    Private Sub ComboTipoContratoME()

        Dim services As New GLOBAL_.UtilService
        Dim Dtipos As New DataTable
        Dtipos = services.DaListaValoresContratoME(True)
        Gui.FillCombo(cmbTipoContrato, Dtipos, "Descricao", "ID")
        cmbTipoContrato.SelectedItem = Nothing
    End Sub

    ''' <summary>
    ''' Builds the MISI subject list. The first row ("--", code 0) means no mapping; the remaining
    ''' rows come from the vocational or general list depending on mode. Each label is "Name
    ''' (code)", and each code is also kept in ListaCodDisciplinas for the lookup in PreencheTabela.
    ''' </summary>
    Private Sub PreencheComboDisciplinasMISI()
        _dtDisciplinasMISI.Columns.Add("CodME", GetType(String))
        _dtDisciplinasMISI.Columns.Add("Disciplina", GetType(String))
        _dtDisciplinasMISI.AcceptChanges()
        _dtDisciplinasMISI.Rows.Add(New Object() {0, "--"})
        If DisciplinasDoProfissional Then
            Dim lista As Dictionary(Of String, String) = ServicoMISI.DaListaDisciplinasProfissionaisMISI
            For Each Codigo As String In lista.Keys
                _dtDisciplinasMISI.Rows.Add(New Object() {Codigo, lista(Codigo) + " (" + Codigo + ")"})
                ListaCodDisciplinas.Add(Codigo)
            Next
        Else
            For Each ds In ServicoMISI.DaListaDisciplinasMISI
                _dtDisciplinasMISI.Rows.Add(New Object() {ds.Value.CodDisc, ds.Value.Disciplina & " (" & ds.Value.CodDisc & ")"})
                ListaCodDisciplinas.Add(ds.Value.CodDisc)
            Next
        End If

        _dtDisciplinasMISI.AcceptChanges()
        Gui.FillCombo(dgcmbDisciplinasMISI, _dtDisciplinasMISI, "Disciplina", "CodME")
    End Sub

    ''' <summary>
    ''' Arts courses of the current school year, sorted by name, keyed by CodCurso; nothing is
    ''' selected so PreencheTabela can select the class's course.
    ''' </summary>
    Private Sub PreencheCursosArtisticosMISI()
        Dim dtCursos As New DataTable
        dtCursos.SetStructure()
        Dim servicoCursoMisi As New MISI.CursoArtistico
        For Each curso In servicoCursoMisi.GetCursos(SessionHelper.GetFromSession.AnoLectivo.Inteiro).OrderBy(Function(x) x.Curso)
            dtCursos.Rows.Add(New Object() {curso.CodCurso, curso.Curso})
        Next
        dtCursos.AcceptChanges()
        cmbCursosArtisticos.SetDataSource(dtCursos, "Key", "Value")
        cmbCursosArtisticos.SelectedItem = Nothing
    End Sub

    ''' <summary>
    ''' Rebuilds the grid and the class-dependent controls. In class mode it reloads the DTOs for
    ''' the selected class and leaves the grid empty when none is selected. Each row holds the
    ''' label, MISI code, search icon, parameter, export flag and a copy of the loaded code.
    ''' </summary>
    Private Sub PreencheTabela()

        DGEquivalenciasMISI.Clear()
        Dim estaSeleccionadoAlgumaDisciplina As Boolean = False

        If DisciplinasDoProfissional = False Then
            If cmbTurma.SelectedItem Is Nothing Then Exit Sub
            ListaDisciplinasEquiv = ServicoMISI.DaTabelaEquivalenciaDisciplinasMISI(cmbTurma.SelectedValue, "JEquivaProfissional_MISI")
        End If
        If MostraTodasAsDisciplinas Then
            For Each Reg As DTOEquivalenciaDisciplinasMISI In ListaDisciplinasEquiv
                ' "0" selects the "--" row whenever the stored code is not among the combo's
                ' codes, so the combo cell never holds a value outside its list.
                Dim Disc As String = "0"
                If ListaCodDisciplinas.Contains(Reg.Cod_Misi) Then
                    Disc = Reg.Cod_Misi
                End If
                Dim CursoAlcunhaDis As String = Reg.NomeExtenso
                ' Only the displayed label gets the (LE1)/(LE2) suffix; the DTO's NomeExtenso is
                ' unchanged.
                Select Case Reg.FK_GrupoOpcaoDisciplinar
                    Case 22
                        CursoAlcunhaDis += " (LE1)"
                    Case 24
                        CursoAlcunhaDis += " (LE2)"
                End Select

                If Reg.ExportarDisciplina_MISI Then estaSeleccionadoAlgumaDisciplina = True

                ' The final value copies Disc into the initial-code column; btGravar_Click
                ' compares the edited code against it to find changed mappings.
                DGEquivalenciasMISI.Rows.Add(New Object() {CursoAlcunhaDis, Disc, _iconPesquisar, Reg.ParametroDisciplina, Reg.ExportarDisciplina_MISI, Disc})
                Dim linha = DGEquivalenciasMISI.LastRow

                linha.Cells("dgtParametro").ToolTipText = "Duplo click para Inserir/Alterar Parâmetro"
                linha.Cells("dgtExportarDisciplinaMISI").ToolTipText = "Exportar Disciplina para o MISI"

                ' The Tag keeps the DTO, so saving writes the edits back into the same object that
                ' was loaded.
                linha.Tag = Reg
            Next
        Else
            For Each Reg As DTOEquivalenciaDisciplinasMISI In ListaDisciplinasEquiv
                ' With Cod_Misi always 0 in this branch, Disc stays "0" and every row starts on
                ' "--".
                If Reg.Cod_Misi = 0 Then

                    Dim Disc As String = "0"
                    If ListaCodDisciplinas.Contains(Reg.Cod_Misi) Then
                        Disc = Reg.Cod_Misi
                    End If

                    Dim CursoAlcunhaDis As String = Reg.NomeExtenso
                    Select Case Reg.FK_GrupoOpcaoDisciplinar
                        Case 22
                            CursoAlcunhaDis += " (LE1)"
                        Case 24
                            CursoAlcunhaDis += " (LE2)"
                    End Select

                    If Reg.ExportarDisciplina_MISI Then estaSeleccionadoAlgumaDisciplina = True

                    DGEquivalenciasMISI.Rows.Add(New Object() {CursoAlcunhaDis, Disc, _iconPesquisar, Reg.ParametroDisciplina, Reg.ExportarDisciplina_MISI, Disc})
                    Dim linha = DGEquivalenciasMISI.LastRow

                    linha.Cells("dgtParametro").ToolTipText = "Duplo click para Inserir/Alterar Parâmetro"
                    linha.Cells("dgtExportarDisciplinaMISI").ToolTipText = "Exportar Disciplina para o MISI"

                    linha.Tag = Reg
                End If
            Next
        End If
        ' Class-mode layout is wider, showing the MISI combo, the search column and the export
        ' box.
        If VeioDasTurmas Then
            Me.Width = 755
            dgcmbDisciplinasMISI.Visible = True
            colPesquisaDisciplinaMISI.Visible = True
            DGEquivalenciasMISI.Width = 735
            chkNaoExportaTurma.Visible = True
            ' Its callers set Inicio = True, so setting Checked here leaves each row's stored export
            ' flag as it is.
            chkNaoExportaTurma.Checked = estaSeleccionadoAlgumaDisciplina = False
        Else
            Me.Width = 660
            dgcmbDisciplinasMISI.Visible = False
            colPesquisaDisciplinaMISI.Visible = False
            DGEquivalenciasMISI.Width = 637
            chkNaoExportaTurma.Visible = False
        End If

        ' Wrapping plus AutoResizeRows lets long subject names grow the row height instead of
        ' being cut.
        DGEquivalenciasMISI.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGEquivalenciasMISI.AutoResizeRows()

        DGEquivalenciasMISI.Focus()

        ' The contract type applies only to private schools in class mode. Profissional mode also
        ' hides the CEF course.
        If Not DisciplinasDoProfissional Then
            If ApplicationHelper.GetFromApplication.Escola.Privada Then
                lblTipoContrato.Visible = True
                cmbTipoContrato.Visible = True
                VerificaTipoContratoME()
            Else
                lblTipoContrato.Visible = False
                cmbTipoContrato.Visible = False
            End If
        Else
            lblTipoContrato.Visible = False
            cmbTipoContrato.Visible = False
            lblCursoCEFMISI.Visible = False
            cmbCursoCEF.Visible = False
            _canEditCursoCEF = False
        End If

        ' The arts course and the vocational area are those of the class now shown. With no class
        ' selected, which is always the case in profissional mode, the id falls back to 0.
        Dim idTurma As Integer = cmbTurma.GetSelectedItem(Of Integer)("ID", 0)
        Dim ServicoTurma As New Global.InovarServices.EnsinoBasico.TurmaService

        ' The arts-course panel appears only for classes with students in integrated articulated
        ' teaching. The selection is cleared first so a class without a stored course shows none.
        Dim hasArticuladoIntegrado As Boolean = ServicoTurma.VerificaSeTurmaTemAlunosNoEnsinoArticuladoIntegrado(idTurma)
        pnlCursosArtisticos.Visible = hasArticuladoIntegrado
        cmbCursosArtisticos.SelectedItem = Nothing
        If hasArticuladoIntegrado Then
            PreencheCursosArtisticosMISI()
            Dim cursoArtisticoTurma As MISI.CursoArtistico.CursoArtisticoDetalhes = New CursoArtistico().GetCursoDaTurma(idTurma)
            If cursoArtisticoTurma IsNot Nothing Then cmbCursosArtisticos.SelectedValue = cursoArtisticoTurma.CodCurso
        End If

        Dim ServicoNovoLayout = New TurmaServiceNovoLayout
        ' The lookups below expect entries for both Vocacional and Regular; a missing key makes
        ' the dictionary indexer throw.
        Dim AnosTurma As Dictionary(Of NivelEnsino, Boolean) = ServicoNovoLayout.VerificaAnoTurmaPelaTurma(idTurma)

        Dim TemVocacional As Boolean = AnosTurma(NivelEnsino.Vocacional)
        _TurmaSecundarioRegular = AnosTurma(NivelEnsino.Regular)

        ' A vocational class gets its area list and its stored training area selected.
        If TemVocacional Then
            PAVocSec.Visible = True
            PreencheComboAreasVocSec()
            Dim AreaFormacaoVocSec As Integer = New GLOBAL_.UtilService().GetAreaFormacaoVocSecundario(idTurma)
            cmbVocSec.SelectedValue = AreaFormacaoVocSec
        End If

    End Sub

    ''' <summary>
    ''' Selects the contract type stored for the selected class; does nothing when no class is
    ''' selected.
    ''' </summary>
    Private Sub VerificaTipoContratoME()

        If cmbTurma.SelectedItem IsNot Nothing Then
            Dim idTurma As Integer = cmbTurma.SelectedValue
            Dim idtipoContrato As Integer = ServicoMISI.DaTipoContratoMETurma(idTurma)
            cmbTipoContrato.SelectedValue = idtipoContrato
        End If
    End Sub

    ''' <summary>
    ''' Unbinds and clears the combo before rebinding, so the old class list is fully replaced;
    ''' nothing is left selected.
    ''' </summary>
    Private Sub PreencheComboTurmas()
        Dim dtTurmas As New DataTable
        cmbTurma.DataSource = Nothing
        cmbTurma.Items.Clear()
        dtTurmas.Columns.Add("ID", GetType(Integer))
        dtTurmas.Columns.Add("Turma", GetType(String))
        dtTurmas.AcceptChanges()
        For Each item As Integer In ListaTurmas.Keys
            dtTurmas.Rows.Add(item, ListaTurmas(item))
        Next
        dtTurmas.AcceptChanges()

        Gui.FillCombo(cmbTurma, dtTurmas, "Turma", "ID")
        cmbTurma.SelectedItem = Nothing
    End Sub

    ''' <summary>
    ''' Entry point after the properties are set. The MISI subject list is filled before the grid,
    ''' because the grid's combo column needs it. Inicio stays True so that selecting index 0 does
    ''' not trigger a second PreencheTabela through SelectedValueChanged; the explicit call fills
    ''' the grid once.
    ''' </summary>
    Public Sub PopulateForm()
        Me.Cursor = Cursors.WaitCursor
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Inicio = True
        PreencheComboDisciplinasMISI()

        ComboTipoContratoME()

        If DisciplinasDoProfissional Then
            dgtDisciplinasEnsinoBasico.HeaderText = "Ensino Profissional"
            lblTurma.Visible = False
            cmbTurma.Visible = False
            chkAplicarParametros.Visible = False
            PreencheTabela()
        Else
            dgtDisciplinasEnsinoBasico.HeaderText = "Disciplinas na Turma"
            PreencheComboTurmas()
            If cmbTurma.Items.Count > 0 Then cmbTurma.SelectedIndex = 0
            chkAplicarParametros.Visible = VeioDasTurmas
            PreencheTabela()
        End If
        ' Applying parameters to other classes is enabled only for administrator or services
        ' users.
        chkAplicarParametros.Enabled = SessionHelper.GetFromSession.User.E_Administrador OrElse SessionHelper.GetFromSession.User.E_Servicos

        Inicio = False
        Me.Cursor = Cursors.Default

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheComboAreasVocSec()
        cmbVocSec.SetDataSource(UtilsNewLayout.GetAreaFormacaoVocSec, "Key", "Value")
    End Sub

    ''' <summary>
    ''' Collects every row into listaParaGravar and notes mappings whose code changed. It then saves
    ''' the arts course, asks about applying changes to other classes when any changed, and saves
    ''' the vocational area.
    ''' </summary>
    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        Me.Cursor = Cursors.WaitCursor

        'Guarda Aqui as Disciplinas a Gravar para diminuir o numero de acessos à BD
        listaParaGravar.Clear()
        ListaParaPerguntarMesmaEquiv.Clear()


        For Each Linha As DataGridViewRow In DGEquivalenciasMISI.Rows
            Dim guardaCodMisiInicial As Integer
            Dim Reg As DTOEquivalenciaDisciplinasMISI = CType(Linha.Tag, DTOEquivalenciaDisciplinasMISI)
            ' The code loaded into the row when the grid was filled, read from the copy column.
            guardaCodMisiInicial = CInt(Linha.Cells(dgCodigoMisiInicial.Name).Value)
            Reg.Cod_Misi = CInt(Linha.Cells(dgcmbDisciplinasMISI.Name).Value)
            Reg.ParametroDisciplina = CStr(Linha.Cells(dgtParametro.Name).Value)
            ' The export column is read only in class mode; otherwise every subject is saved as
            ' exported.
            If VeioDasTurmas Then
                Reg.ExportarDisciplina_MISI = CBool(Linha.Cells(dgtExportarDisciplinaMISI.Name).Value)
            Else
                Reg.ExportarDisciplina_MISI = True
            End If

            listaParaGravar.Add(Reg)

            ' Profissional mode and rows left on "--" never join the question list. Subjects 13 to
            ' 16 are also excluded below.
            If DisciplinasDoProfissional OrElse Reg.Cod_Misi = 0 Then Continue For

            Select Case Reg.PK_Disciplina
                Case 13, 14, 15, 16
                    Continue For

                Case Else
                    ' Example: a row loaded as "--" that the user sets to a code is excluded above
                    ' only if the new code is 0. A row loaded with code A and changed to code B is
                    ' added, while an unchanged row is not.
                    If guardaCodMisiInicial <> Reg.Cod_Misi Then
                        ListaParaPerguntarMesmaEquiv.Add(Reg.PK_Disciplina, Reg.NomeExtenso)
                    End If

            End Select

        Next

        Dim idTurma As Integer = cmbTurma.GetSelectedItem(Of Integer)("ID", 0)
        Dim idCursoArtistico As Integer = cmbCursosArtisticos.GetSelectedItem(Of Integer)("Key", 0)

        Dim ss = SessionHelper.GetFromSession

        Dim servicoCursoMisi As New MISI.CursoArtistico

        ' With no arts course chosen or no class, the class's course link is marked deleted;
        ' otherwise it is stored. This runs before the equivalence save, whatever the answer to
        ' the question.
        If idCursoArtistico = 0 OrElse idTurma = 0 Then
            servicoCursoMisi.SetCursoComoApagado(idTurma, ss.User.Nome, Extensions.UI.General.GetCallerIP(Me))
        Else
            servicoCursoMisi.SetCurso(idCursoArtistico, idTurma, ss.User.Nome, Extensions.UI.General.GetCallerIP(Me))
        End If

        ' The question lists each changed subject on its own line. Yes saves through
        ' GravaDadosComEquiv, No through GravaDadosSemEquiv.
        If ListaParaPerguntarMesmaEquiv.Count > 0 Then
            Me.Cursor = Cursors.Default
            Dim Str As String = "Pretente aplicar a mesma correspondência destas disciplinas às restantes turmas" & vbNewLine
            For Each key As Integer In ListaParaPerguntarMesmaEquiv.Keys
                Str += vbNewLine & " » " + ListaParaPerguntarMesmaEquiv(key)
            Next
            MyMsg.YN(Str,
                     Sub() GravaDadosComEquiv(),
                     Sub() GravaDadosSemEquiv())
        Else
            GravaDadosSemEquiv()
        End If

        Dim s As New Global.InovarServices.EnsinoBasico.TurmaServiceNovoLayout
        ' The training area is saved only for vocational classes; in profissional mode idTurma is
        ' 0.
        Dim AnosTurma As Dictionary(Of NivelEnsino, Boolean) = s.VerificaAnoTurmaPelaTurma(idTurma)

        Dim TemVocacional As Boolean = AnosTurma(NivelEnsino.Vocacional)

        If TemVocacional Then
            Dim AreaFormacaoVocSec As Integer = cmbVocSec.SelectedValue
            Dim serv As New Global.InovarServices.GLOBAL_.UtilService
            serv.SetAreaFormacaoVocSecundario(idTurma, AreaFormacaoVocSec, ss.User.Username)

        End If

    End Sub

    ''' <summary>
    ''' Writes the chosen contract type to all students of the class, but only for a private school
    ''' in class mode with the combo visible and a value selected.
    ''' </summary>
    Private Sub GravaTipoContratoME()
        If ApplicationHelper.GetFromApplication.Escola.Privada = True Then
            If Not DisciplinasDoProfissional Then
                If cmbTipoContrato.Visible Then
                    If cmbTipoContrato.SelectedItem IsNot Nothing Then
                        ServicoMISI.ColocaTipoContratoMETodosAlunosDaTurma(cmbTurma.SelectedValue, cmbTipoContrato.SelectedValue,
                                                                            SessionHelper.GetFromSession.User.Username, Extensions.UI.General.GetCallerIP(Me))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves with the flag set to True, so the service receives the changed subjects to apply to
    ''' the other classes, along with the parameter checkbox state.
    ''' </summary>
    Private Sub GravaDadosComEquiv()
        'Guarda Dados que é necessário perguntar se quer associar a todas as turmas
        Me.Cursor = Cursors.WaitCursor
        ServicoMISI.GravaEquivalenciaDisciplinasMISI(listaParaGravar, DisciplinasDoProfissional, ListaParaPerguntarMesmaEquiv, True, chkAplicarParametros.Checked,
                                                     SessionHelper.GetFromSession.User.Username, Extensions.UI.General.GetCallerIP(Me))

        GravaTipoContratoME()

        Me.Cursor = Cursors.Default
        ' Raised before the window can close, because closing removes every handler.
        RaiseEvent GravouDados()
        ' With only one class in the combo the window closes; otherwise the class list is
        ' reloaded.
        If cmbTurma.Items.Count = 1 Then
            Dispose()
            Close()
            DisposeHandlers()
        Else
            RefereshListaTurmas()
        End If

    End Sub

    ''' <summary>
    ''' Same as GravaDadosComEquiv, but with the flag set to False so the changes stay with this
    ''' class only.
    ''' </summary>
    Private Sub GravaDadosSemEquiv()
        'Guarda Dados que NÃO é necessário perguntar se quer associar a todas as turmas
        Me.Cursor = Cursors.WaitCursor
        ServicoMISI.GravaEquivalenciaDisciplinasMISI(listaParaGravar, DisciplinasDoProfissional, ListaParaPerguntarMesmaEquiv, False, chkAplicarParametros.Checked,
                                                     SessionHelper.GetFromSession.User.Username, Extensions.UI.General.GetCallerIP(Me))
        GravaTipoContratoME()
        Me.Cursor = Cursors.Default
        RaiseEvent GravouDados()
        ' Unlike GravaDadosComEquiv, profissional mode also closes here, since it has no class
        ' list to reload.
        If cmbTurma.Items.Count = 1 Or DisciplinasDoProfissional Then
            Dispose()
            Close()
            DisposeHandlers()
        Else
            RefereshListaTurmas()
        End If
    End Sub

    ''' <summary>
    ''' Detaches subscribers of GravouDados before disposing.
    ''' </summary>
    Private Sub JEquivalenciasProfissional_MISI_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DisposeHandlers()
        Dispose()

    End Sub

    Private Sub BtFechar_Click(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Reloads the grid when the user picks another class; changes made while the form fills its
    ''' own controls are ignored.
    ''' </summary>
    Private Sub cmbTurma_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbTurma.SelectedValueChanged
        If Inicio = False AndAlso cmbTurma.SelectedItem IsNot Nothing Then
            Me.Cursor = Cursors.WaitCursor
            ' Inicio = True keeps the export box, set to the new class's flags, from rewriting them.
            Inicio = True
            PreencheTabela()
            Inicio = False
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Reloads the classes of this school and year that the service returns as still lacking MISI
    ''' subject codes. Each label reads "year - class - school". Inicio blocks a grid reload during
    ''' rebinding, and the grid is left empty until a class is chosen.
    ''' </summary>
    Private Sub RefereshListaTurmas()
        Me.Cursor = Cursors.WaitCursor
        Dim ListaT As List(Of DTOTurmas) = ServicoMISI.DaListaTurmasSemCodigosDisciplinaMISI(ApplicationHelper.GetFromApplication.Escola.ID,
                                                                                             SessionHelper.GetFromSession.AnoLectivo.Inteiro, 4)
        ListaTurmas.Clear()
        For Each Reg As DTOTurmas In ListaT
            Dim Txt As String = Reg.NomeAnoEscolarFinal & " - " & Reg.NomeTurma & " - " & Reg.NomeEscola
            ListaTurmas.Add(Reg.PK_Turma, Txt)
        Next
        Inicio = True
        PreencheComboTurmas()
        DGEquivalenciasMISI.Clear()
        Inicio = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The search column opens JPesquisar over the same subject table; the chosen code goes into
    ''' the MISI combo cell of the clicked row.
    ''' </summary>
    Private Sub DGEquivalenciasMISI_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGEquivalenciasMISI.CellClick
        If DGEquivalenciasMISI.CurrentRow Is Nothing OrElse e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex = colPesquisaDisciplinaMISI.Index Then
            Dim JanPesq As New JPesquisar
            JanPesq.OnSelectedValueChanged = Sub(x) DGEquivalenciasMISI(dgcmbDisciplinasMISI.Index, e.RowIndex).Value = x
            JanPesq.Populate(_dtDisciplinasMISI, "Pesquisar (Código MISI, Disciplina)")
            JanPesq.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking any column except the search column opens a parameter dialog chosen by the
    ''' row's MISI code; a missing code or one of 0 or less only shows a warning.
    ''' </summary>
    Private Sub DGEquivalenciasMISI_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGEquivalenciasMISI.CellDoubleClick
        If DGEquivalenciasMISI.CurrentRow Is Nothing OrElse e.RowIndex < 0 Then Exit Sub

        If e.ColumnIndex <> colPesquisaDisciplinaMISI.Index Then
            If DGEquivalenciasMISI.Rows(e.RowIndex).Cells(dgcmbDisciplinasMISI.Name).Value Is Nothing Then
                MyMsg.W("Não indicou a Disciplina do MISI")
                Exit Sub
            ElseIf DGEquivalenciasMISI.Rows(e.RowIndex).Cells(dgcmbDisciplinasMISI.Name).Value <= 0 Then
                MyMsg.W("Não indicou a Disciplina do MISI")
                Exit Sub
            Else
                ' Código MISI
                Dim codigoMISI As String = CStr(DGEquivalenciasMISI.Rows(e.RowIndex).Cells(dgcmbDisciplinasMISI.Name).Value)
                ' Canto Direito da Tabela - Parâmetro
                Dim Parametro As String = DGEquivalenciasMISI.Rows(e.RowIndex).Cells(dgtParametro.Name).Value
                Dim NomeDisciplina As String = DGEquivalenciasMISI.Rows(e.RowIndex).Cells(dgcmbDisciplinasMISI.Name).FormattedValue
                Dim reg As DTOEquivalenciaDisciplinasMISI = DGEquivalenciasMISI.Rows(e.RowIndex).Tag

                ' Example: code 22101 in school year 2023 or later opens the per-student dialog,
                ' and in earlier years the general one. Codes not listed here also use the general
                ' dialog.
                Select Case codigoMISI
                    Case "22101" 'secundário - geral
                        If SessionHelper.GetFromSession.AnoLectivo.Inteiro >= 2023 Then
                            AbreJanelaParametroPorAlunoGenerico(reg.PK_DisciplinaTurmaMISI, codigoMISI, Parametro, NomeDisciplina, reg.PK_Disciplina)
                        Else
                            AbreJanelaParametroGeral(codigoMISI, Parametro, NomeDisciplina)
                        End If

                    Case "21201", "21202", "21239", "21241", "21242", "21243" 'instrumentos
                        AbreJanelaParametroIntrumentos(reg.PK_DisciplinaTurmaMISI, codigoMISI, Parametro, NomeDisciplina, reg.PK_Disciplina)

                    Case "21240", "21266", "21274" 'teclas 
                        AbreJanelaParametroTeclas(reg.PK_DisciplinaTurmaMISI, codigoMISI, Parametro, NomeDisciplina, reg.PK_Disciplina)

                    Case "22213", "22214", "22215", "22216", "22217", "22218", "22219", "22220", "22221", "22222", "22223", "22224"
                        If _DisciplinasDoProfissional OrElse Not _TurmaSecundarioRegular OrElse reg.PK_Disciplina >= 20000 Then 'Se é turma do ensinoBásico Profissional ou não é secundário regula ou é a disciplina de Oferta Específica
                            AbreJanelaParametroLinguas(codigoMISI, Parametro, NomeDisciplina)
                        Else
                            AbreJanelaParametroLinguasEE(reg.PK_DisciplinaTurmaMISI, codigoMISI, Parametro, NomeDisciplina, reg.PK_Disciplina, reg.FK_MatrizCurricular)
                        End If

                    Case "99921" 'Decidir pela escola dasDisciplinas
                        AbreJanelaParametroDecidirEscola(codigoMISI, Parametro, NomeDisciplina)
                    Case Else
                        AbreJanelaParametroGeral(codigoMISI, Parametro, NomeDisciplina)

                End Select

            End If
        End If

    End Sub
    ''' <summary>
    ''' Every AbreJanela method follows the same order: build the dialog, subscribe Gravou to
    ''' RefrescaParametro, populate it, then show it modally. The general, school and plain language
    ''' dialogs receive only the code, parameter and name. The others also receive the class and the
    ''' row's DTO keys.
    ''' </summary>
    Private Sub AbreJanelaParametroGeral(CodigoMisi As String, NomeParametro As String, NomeDisciplina As String)

        Dim JanParametroMISIGeral As New JParametroMISIGeral With {.CodigoMISI = CodigoMisi,
            .NomeDisciplina = NomeDisciplina, .NomeParametro = NomeParametro}
        AddHandler JanParametroMISIGeral.Gravou, AddressOf RefrescaParametro
        JanParametroMISIGeral.PopulateForm()
        JanParametroMISIGeral.ShowDialog()

    End Sub

    Private Sub AbreJanelaParametroIntrumentos(PKDisciplinaTurmaMISI As Integer, CodigoMisi As String, NomeParametro As String, NomeDisciplina As String, idDisciplina As Integer)

        Dim JanParametroMISIInstrumentos As New JParametroMISIInstrumentos With {.FkTurmaDisciplinaMISI = PKDisciplinaTurmaMISI, .FkTurma = cmbTurma.SelectedValue, .NomeDisciplina = NomeDisciplina, .FkDisciplina = idDisciplina}
        AddHandler JanParametroMISIInstrumentos.Gravou, AddressOf RefrescaParametro
        JanParametroMISIInstrumentos.PopulateForm()
        JanParametroMISIInstrumentos.ShowDialog()

    End Sub

    Private Sub AbreJanelaParametroDecidirEscola(CodigoMisi As String, NomeParametro As String, NomeDisciplina As String)

        Dim JanParametroMISIEscola As New JParametroMISIEscola With {.CodigoMISI = CodigoMisi, .NomeDisciplina = NomeDisciplina, .NomeParametro = NomeParametro}
        AddHandler JanParametroMISIEscola.Gravou, AddressOf RefrescaParametro
        JanParametroMISIEscola.PopulateForm()
        JanParametroMISIEscola.ShowDialog()

    End Sub

    Private Sub AbreJanelaParametroTeclas(PKDisciplinaTurmaMISI As Integer, CodigoMisi As String, NomeParametro As String, NomeDisciplina As String, idDisciplina As Integer)
        Dim JanParametroMISITeclas As New JParametroMISITeclas With {.FkTurmaDisciplinaMISI = PKDisciplinaTurmaMISI, .NomeDisciplina = NomeDisciplina,
            .FkTurma = cmbTurma.SelectedValue, .FkDisciplina = idDisciplina}
        AddHandler JanParametroMISITeclas.Gravou, AddressOf RefrescaParametro
        JanParametroMISITeclas.PopulateForm()
        JanParametroMISITeclas.ShowDialog()

    End Sub

    Private Sub AbreJanelaParametroLinguas(CodigoMisi As String, NomeParametro As String, NomeDisciplina As String)

        Dim JanParametroMISILinguas As New JParametroMISILinguas With {.CodigoMISI = CodigoMisi, .NomeDisciplina = NomeDisciplina, .NomeParametro = NomeParametro}
        AddHandler JanParametroMISILinguas.Gravou, AddressOf RefrescaParametro
        JanParametroMISILinguas.PopulateForm()
        JanParametroMISILinguas.ShowDialog()

    End Sub

    Private Sub AbreJanelaParametroLinguasEE(PKDisciplinaTurmaMISI As Integer, CodigoMisi As String, NomeParametro As String, NomeDisciplina As String, idDisciplina As Integer, idMatrizCurricular As Integer)
        Dim JanParametroMISILinguaE As New JParametroMISILinguaE With {.FkTurmaDisciplinaMISI = PKDisciplinaTurmaMISI,
            .NomeDisciplina = NomeDisciplina, .FkTurma = cmbTurma.SelectedValue, .FkDisciplina = idDisciplina, .PkMatrizCurricular = idMatrizCurricular}
        AddHandler JanParametroMISILinguaE.Gravou, AddressOf RefrescaParametro
        JanParametroMISILinguaE.PopulateForm()
        JanParametroMISILinguaE.ShowDialog()

    End Sub

    Private Sub AbreJanelaParametroPorAlunoGenerico(PKDisciplinaTurmaMISI As Integer, CodigoMisi As String, NomeParametro As String, NomeDisciplina As String, idDisciplina As Integer)
        Dim JanParametroMISILinguas As New JParametroMISIPorAlunoGenerico With {.FkTurmaDisciplinaMISI = PKDisciplinaTurmaMISI, .NomeDisciplina = NomeDisciplina, .FkTurma = cmbTurma.SelectedValue, .FkDisciplina = idDisciplina}
        AddHandler JanParametroMISILinguas.Gravou, AddressOf RefrescaParametro
        JanParametroMISILinguas.PopulateForm()
        JanParametroMISILinguas.ShowDialog()
    End Sub

    ''' <summary>
    ''' Writes the returned parameter into the current row, which must still be the row that was
    ''' double-clicked.
    ''' </summary>
    Private Sub RefrescaParametro(Parametro As String)
        DGEquivalenciasMISI.CurrentRow.Cells(dgtParametro.Name).Value = Parametro
        DGEquivalenciasMISI.Update()
    End Sub

    ''' <summary>
    ''' Setting the box clears the export flag on every row, and clearing it sets the flag on every
    ''' row. Nothing happens while Inicio is set, with an empty grid, or with no class selected.
    ''' </summary>
    Private Sub chkNaoExportaTurma_CheckedChanged(sender As Object, e As EventArgs) Handles chkNaoExportaTurma.CheckedChanged
        If Inicio = True OrElse DGEquivalenciasMISI.Rows.Count = 0 OrElse cmbTurma.SelectedItem Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        For Each linha As DataGridViewRow In DGEquivalenciasMISI.Rows
            If chkNaoExportaTurma.Checked Then
                linha.Cells(dgtExportarDisciplinaMISI.Name).Value = False
            Else
                linha.Cells(dgtExportarDisciplinaMISI.Name).Value = True
            End If
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the invocation list and removes each subscriber of GravouDados, so the form no longer
    ''' holds any caller's handler.
    ''' </summary>
    Private Sub DisposeHandlers()
        If GravouDadosEvent IsNot Nothing Then
            Dim list = GravouDadosEvent.GetInvocationList()
            For Each d As [Delegate] In list
                RemoveHandler GravouDados, DirectCast(d, GravouDadosEventHandler)
            Next
        End If
    End Sub

    ''' <summary>
    ''' btGravar becomes the control that signals unsaved changes, and every control on the form is
    ''' watched for edits.
    ''' </summary>
    Private Sub JEquivalenciasProfissional_MISI_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
