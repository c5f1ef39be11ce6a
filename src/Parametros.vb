' Manages the assessment parameters of one curricular matrix in a web grid. Each row is a
' parameter with a name, an optional domain and an order, followed by one checkbox column per
' school year. DisciplinaEscolhida decides whether this grid or one of two embedded child controls
' is shown. For the grid it loads the domain combo first (PreencheComboAreas), then rebuilds the
' year columns (PreencheParametros), which fills the rows (PreencheTabela). Each row's Tag holds
' its DTO, cell edits are written into it, and GravaParametros saves all rows through
' CurriculosService and reloads. Profissional courses take years, domains and the offer number
' from the course's turmas and offer; other apps take them from the current school year and
' teaching level.
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Forms.Office
Imports i9.ExcelManager
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.Extensions.UI.General
Imports InovarServices.GLOBAL_.Profissional.ProfisionalService
Imports System.Drawing

Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports GUICaracterizacao
Imports InovarServices.EnsinoBasico.ParametroAvaliacao
Imports InovarMais.Core.Extensions.Collections
Imports GUICaracterizacao.PopupCaracterizaPais

Partial Public Class Parametros
    Inherits UserControlBase
    Implements IConfigureAccess

    ''' <summary>
    ''' Controlo do método InovarMais.Core.Web.UserControlBase.cs WarningDirty() para mostrar o aviso de dados por gravar.
    ''' </summary>
    ''' <remarks></remarks>
    Private _dirtyWarning As New WarningOnDirty()

    ''' <summary>
    ''' Set by DefineAcesso. Its Gravar and PCriar flags are read again in PreencheParametros to
    ''' enable the domain and new-parameter buttons after every rebuild.
    ''' </summary>
    Private _configAcesso As AcessoMenusAlunos.ConfiguracaoDeAcesso

    ''' <summary>
    ''' Child views hosted in PASuport, created on first use and reused. Only one of them, or
    ''' pnlParametros, is visible at a time.
    ''' </summary>
    Dim _ctrlParametrosSecundario As ParametrosSecundario
    Dim _ctrlParametrosGlobais As ParametrosDisciplina

    Private _lAnos As List(Of DTONomeAnoEscolar)
    Private ReadOnly _sCurriculo As New CurriculosService
    ''' <summary>
    ''' Maps a parameter key to whether it already has grades. It is rebuilt on every PreencheTabela
    ''' and used to lock the name cell of rows in use.
    ''' </summary>
    Private _hParametroEmUso As Dictionary(Of Integer, Boolean)

    ''' <summary>
    ''' Identifies this screen to the access configuration, grouped under the courses menu and shown
    ''' as "Parâmetros".
    ''' </summary>
    Public ReadOnly Property Grupo As String Implements InovarServices.IConfigureAccess.Grupo
        Get
            Return MenuCursos.MENU_NAME
        End Get
    End Property

    Public ReadOnly Property NomeDescritivo As String Implements InovarServices.IConfigureAccess.NomeDescritivo
        Get
            Return "Parâmetros"
        End Get
    End Property


    ''' <summary>
    ''' Stays False until the first PreencheTabela completes. CellEndEdit ignores edits while it is
    ''' False.
    ''' </summary>
    Dim _allowCellChangeParametros As Boolean
    Dim _pVM As New MenuCursosVM
    Dim _curso As MenuCursosVM.Curso
    Dim _disciplinaGlobal As Boolean
    Dim _idDisciplina As Integer
    Dim _idGrupoOpcaoDisciplinar As Integer
    Dim _idMatrizCurricular As Integer
    Dim _numeroOfertaCurso As Integer
    ''' <summary>
    ''' Keys (PK_NomeAnoEscolar) of the years the current discipline actually has. Year columns not
    ''' listed here are made read-only.
    ''' </summary>
    Dim _lAnosDisciplina As New List(Of Integer)
    ''' <summary>
    ''' Holds 0 for Profissional, otherwise the session's school year. It is stamped on every
    ''' parameter that is created or saved.
    ''' </summary>
    Dim _anoLetivo As Integer
    Dim _app As [Shared].AppItem

    Public Sub PopulateForm(ByVal app As [Shared].AppItem, ByVal configAcesso As AcessoMenusAlunos.ConfiguracaoDeAcesso, pVM As MenuCursosVM, curso As MenuCursosVM.Curso, idMatrizCurricular As Integer)

        ' The save button is the warning control and the grid is the watched control. Warnings
        ' stay off while the form loads, so the initial fill does not count as unsaved changes;
        ' they are switched on only after DisciplinaEscolhida returns.
        _dirtyWarning.SetWarningControl(btGravarParametro, True)
        _dirtyWarning.SetControlsToHandlerWhenDirty(DGParametrosPorDisciplina)
        _dirtyWarning.SetWarningsToEnableTo(False)
        _dirtyWarning.SetOriginalWarningControlTemplate()

        _app = app
        _pVM = pVM
        _curso = curso
        _idMatrizCurricular = idMatrizCurricular

        ' Profissional parameters are scoped by course offer with school year 0; other apps use
        ' the current school year with offer 0. These two values are sent with every load and
        ' save.
        If _app = [Shared].AppItem.Profissional Then
            _anoLetivo = 0
            _numeroOfertaCurso = _curso.OfertaCurso
            btCopiarParametros.Visible = False
        Else
            _anoLetivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro
            _numeroOfertaCurso = 0
            btCopiarParametros.Visible = True
        End If

        DGParametrosPorDisciplina.Tag = False
        ' Always goes down the disciplinaGlobal branch, with discipline -9999, so this entry point
        ' shows the ParametrosDisciplina child control. DefineAcesso inside it also overrides the
        ' copy-button visibility set just above.
        DisciplinaEscolhida(_app, configAcesso, _pVM, _curso, _curso.CursoId, True, _idMatrizCurricular, -9999, 0)
        _dirtyWarning.SetWarningsToEnableTo(True)
        _dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
    End Sub

    ''' <summary>
    ''' Rebuilds the year checkbox columns for the current matrix and then refills the rows.
    ''' PreencheComboAreas must have run before it, because PreencheTabela reads the combo's
    ''' DataView.
    ''' </summary>
    Private Sub PreencheParametros()
        Cursor = Cursors.WaitCursor

        '-----------------APAGA ANOS ---------------------'
        DGParametrosPorDisciplina.Clear()
        Dim deleteColumns As New List(Of DataGridViewColumn)
        ' Every column except the three fixed ones is a year column. Removal is deferred to a
        ' second loop so the Columns collection is not changed while it is being enumerated.
        For Each col As DataGridViewColumn In DGParametrosPorDisciplina.Columns
            If Not col.Name.IsIn(
                    Me.dgtParametro.Name,
                    Me.dgtOrdem.Name,
                    Me.dgtcmbDominio.Name) Then
                deleteColumns.Add(col)
            End If
        Next

        For Each colDaEliminar In deleteColumns
            DGParametrosPorDisciplina.Columns.Remove(colDaEliminar)
        Next
        '-----------------ADICIONA ANOS ---------------------'
        _lAnos = New List(Of DTONomeAnoEscolar)
        _lAnosDisciplina = New List(Of Integer)

        Dim IdNivelEnsino As Integer = (New CurriculosService).DaIDNivelEnsinoPelaMatrizCurricular(_idMatrizCurricular)

        If _app = [Shared].AppItem.Profissional Then
            Dim res As DadosAnosNomeEscolarTurma = InovarServices.GLOBAL_.Profissional.ProfisionalService.GetDadosAnosNomeEscolarTurma(_curso.Turma1Id, _curso.CursoId, ApplicationHelper.GetFromApplication.Config_profissional.AnoCurricular123)
            _lAnos = res.ListaNomeAnoEscolar

            If _lAnos.Any Then
                ' Maps each turma to the first year key found for it in _lAnos. For example, rows
                ' (turma 10, year 1), (turma 11, year 2) and (turma 12, year 3) give {10→1, 11→2,
                ' 12→3}.
                Dim dRes As Dictionary(Of Integer, Integer) = (From x In _lAnos Order By x.IdTurma Group By x.IdTurma Into Group Select Group.First.PK_NomeAnoEscolar, IdTurma).ToDictionary(Function(y) y.IdTurma, Function(y) y.PK_NomeAnoEscolar)

                For Each disciplina In (New InovarProfissionalDAL.DAL.CursoService).PreencheDisciplinasCursoDisponivel(_curso.Turma1Id, _curso.Turma2Id, _curso.Turma3Id)
                    ' Only the row for this discipline in this matrix counts. Each of the three
                    ' curricular years with hours above zero adds the year of the matching turma.
                    ' With Horas1Ano 30, Horas2Ano 0 and Horas3Ano 20 the list becomes [1, 3], so
                    ' the column for year 2 becomes read-only. Indexing dRes throws if that turma
                    ' has no entry in _lAnos.
                    If disciplina.Fk_Disciplina = _idDisciplina AndAlso disciplina.IDMatrizCurricular = _idMatrizCurricular Then
                        If disciplina.Horas1Ano > 0 Then
                            _lAnosDisciplina.Add(dRes(_curso.Turma1Id))
                        End If
                        If disciplina.Horas2Ano > 0 Then
                            _lAnosDisciplina.Add(dRes(_curso.Turma2Id))
                        End If
                        If disciplina.Horas3Ano > 0 Then
                            _lAnosDisciplina.Add(dRes(_curso.Turma3Id))
                        End If
                    End If
                Next
            End If

        Else
            ' Outside Profissional, the columns are all years of the matrix's teaching level, and
            ' the editable ones are the years that belong to the matrix itself.
            _lAnos = (New CurriculosServiceNovoLayout).DaListaAnosNivelEnsino(IdNivelEnsino, 0)

            _lAnosDisciplina = (New CurriculosServiceNovoLayout).DaAnosDaMatriz(_idMatrizCurricular)
        End If

        For Each ano In _lAnos
            Dim c As New DataGridViewCheckBoxColumn()
            ' CET courses label the column with the year's designation; other levels use the short
            ' name shown for turmas. The Tag always holds the year key, which the edit and new-row
            ' code use to match a column to an AnoDisponivel.
            If ano.FK_NivelEnsino = NivelEnsino.CursosCET Then
                c.Name = ano.Designacao
                c.HeaderText = ano.Designacao
            Else
                c.Name = ano.NomeAbreviadoParaTurma
                c.HeaderText = ano.NomeAbreviadoParaTurma
            End If
            c.Tag = ano.PK_NomeAnoEscolar

            c.ReadOnly = Not _lAnosDisciplina.Contains(ano.PK_NomeAnoEscolar)

            c.Visible = True
            c.Width = 60

            Me.DGParametrosPorDisciplina.Columns.Add(c)
        Next

        PreencheTabela(False)
        btConfigurarDominios.Enabled = _configAcesso.Gravar
        btNovoParametro.Enabled = _configAcesso.PCriar

        ' Runs after PreencheTabela has repositioned btNovoParametro. When that button sits less
        ' than 153 pixels in, there is no room for the full label, so the copy button shrinks to a
        ' 24-pixel "R".
        If (btNovoParametro.Left < 153) Then
            btCopiarParametros.Width = 24
            btCopiarParametros.Text = "R"
        Else
            btCopiarParametros.Width = 153
            btCopiarParametros.Text = "Recuperar parâmetros"
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads the matrix's parameters into rows, using the current year list and the app's offer and
    ''' school year. When foiBuscarDados is True, each DTO's key is reset to 0 after loading.
    ''' </summary>
    Private Sub PreencheTabela(foiBuscarDados As Boolean)

        Cursor = Cursors.WaitCursor

        ' Setting Tag to False makes the click, value-changed and end-edit handlers ignore the
        ' programmatic changes below until it is set back to True at the end.
        DGParametrosPorDisciplina.Tag = False
        DGParametrosPorDisciplina.Clear()
        DGParametrosPorDisciplina.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True


        ' Fails if PreencheComboAreas has not yet given the combo a DataView. The copy is used
        ' only to check whether each parameter's domain still exists.
        Dim dt_dominios As DataTable = DirectCast(dgtcmbDominio.DataSource, DataView).ToTable
        Dim l As New List(Of DTOParametroCurriculoDisciplina)

        l = _sCurriculo.DaListaParametrosDisciplinaCurriculo(_idMatrizCurricular, _numeroOfertaCurso, _lAnos, _anoLetivo, _app)

        _hParametroEmUso = _sCurriculo.VerificaSeParametrosTemNotas((From x In l Select x.PK_ParametroCurriculoDisciplina), True, False, False)

        For Each p As DTOParametroCurriculoDisciplina In l


            Dim pkDominio = p.FK_AreaParametroCurriculoDisciplina
            Dim dominio = dt_dominios.Select("pk = " & pkDominio)

            ' A stored domain that is not in the combo list is shown as 0 ("sem domínio"), so the
            ' combo cell never holds a value outside its list. The DTO keeps its original domain
            ' until GravaParametros reads the cell back.
            If dominio.Length = 0 Then
                pkDominio = 0
            End If

            Dim n = DGParametrosPorDisciplina.Rows.Add
            DGParametrosPorDisciplina.AddValue(n, dgtParametro.Index, p.Parametro)
            DGParametrosPorDisciplina.AddValue(n, dgtcmbDominio.Index, pkDominio)
            DGParametrosPorDisciplina.AddValue(n, dgtOrdem.Index, p.OrdemParametro)

            'Adicionar ao anos:

            Dim indexCorrido = dgtcmbDominio.Index + 1
            ' Values go into consecutive columns right after the domain column. This relies on the
            ' year columns following dgtcmbDominio in the order of _lAnos, and on AnosDisponiveis
            ' listing years in that same order. Years that are not in _lAnos are skipped without
            ' consuming a column.
            For Each anoDispo In p.AnosDisponiveis
                Dim idAno = anoDispo.IdAno
                If _lAnos.Find(Function(x) x.PK_NomeAnoEscolar = idAno) IsNot Nothing Then
                    DGParametrosPorDisciplina.AddValue(n, indexCorrido, anoDispo.Disponivel)
                    indexCorrido += 1
                End If
            Next

            ' A zero key makes the rest of this form treat the row as not yet stored. For example,
            ' deleting it only removes the grid row and never calls the service.
            If foiBuscarDados Then
                p.PK_ParametroCurriculoDisciplina = 0

            End If

            DGParametrosPorDisciplina.Rows.Item(n).Tag = p
            'ajusta o tamanho, se existir notação por extenso:
            DGParametrosPorDisciplina.AutoResizeRow(DGParametrosPorDisciplina.Rows.Count - 1)
            ' Parameters that already have grades keep their row but cannot be renamed. The lookup
            ' passes False as its default, so unknown and zero keys stay editable.
            If _hParametroEmUso.Try(p.PK_ParametroCurriculoDisciplina, False) Then
                DGParametrosPorDisciplina.Rows.Item(n).Cells(dgtParametro.Index).ReadOnly = True
                DGParametrosPorDisciplina.Rows.Item(n).Cells(dgtParametro.Index).ToolTipText = "Parâmetro em uso!" + Environment.NewLine + "Já não é possível fazer alterações ao nome."
            End If

        Next

        If DGParametrosPorDisciplina.Rows.Count > 0 Then
            ' Selects the last row's name cell so the grid opens on the newest parameter.
            DGParametrosPorDisciplina.CurrentCell = DGParametrosPorDisciplina.LastRow.Cells(dgtParametro.Name)
        End If
        DGParametrosPorDisciplina.Tag = True
        _allowCellChangeParametros = True
        DGParametrosPorDisciplina.Update()

        ' Places the delete button flush with the right edge of the parameter column and the new
        ' button just left of it. The domains button goes past the parameter and order columns.
        ' PreencheParametros reads btNovoParametro.Left afterwards.
        btApagarParametro.Left = (Me.DGParametrosPorDisciplina.Left + dgtParametro.Width) - btApagarParametro.Width
        btNovoParametro.Left = (Me.DGParametrosPorDisciplina.Left + dgtParametro.Width) - btNovoParametro.Width - btApagarParametro.Width
        btConfigurarDominios.Left = Me.DGParametrosPorDisciplina.Left + dgtParametro.Width + dgtOrdem.Width

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Rebuilds the domain combo's list. Key 0 is always "sem domínio", followed by the domains of
    ''' the course offer (Profissional) or of the school, teaching level and current year (other
    ''' apps).
    ''' </summary>
    Private Sub PreencheComboAreas()
        ' Preenche a combo das areas
        Dim dt_dominios As New DataTable

        dgtcmbDominio.DataSource = Nothing
        dt_dominios.Columns.Add("pk", GetType(Integer))
        dt_dominios.Columns.Add("Area", GetType(String))

        dt_dominios.AcceptChanges()
        dt_dominios.Rows.Add(New Object() {0, "sem domínio"})
        dt_dominios.AcceptChanges()

        'preenchendo o que tem no curso
        Dim res As New List(Of DTOAreasParametrosCurriculos)

        If _app = [Shared].AppItem.Profissional Then
            ' Profissional domains are mapped into the same DTO shape as the curricular ones, with
            ' the description stored in Codigo so the label fallback below can use it.
            Dim m = (New InovarServices.Profissional.DominiosService).GetDominios(_curso.OfertaCurso)
            For Each d In m
                Dim x = New DTOAreasParametrosCurriculos
                x.AbreviaturaArea = d.Abreviatura
                x.Codigo = d.Descricao
                x.Pk_AreaParametroCurriculoDisciplina = d.Pk_DominiosParaCriteriosProfissional
                res.Add(x)
            Next
        Else
            res = _sCurriculo.DaListaAreasParametrosDisciplinaCurriculo(
                             ApplicationHelper.GetFromApplication.Escola.ID,
                             _curso.NivelEnsinoId,
                             SessionHelper.GetFromSession.AnoLectivo.Inteiro)
        End If

        For Each dominio In res
            ' Uses the abbreviation when present and falls back to Codigo otherwise. In VB a
            ' Nothing string also equals "", so a missing abbreviation falls back as well.
            ' Example: abbreviation "" and Codigo "Cognitivo" shows "Cognitivo".
            Dim descDominio As String = If(dominio.AbreviaturaArea = "", dominio.Codigo, dominio.AbreviaturaArea)
            dt_dominios.Rows.Add(New Object() {dominio.Pk_AreaParametroCurriculoDisciplina, descDominio})
            dt_dominios.AcceptChanges()
        Next

        ' Rebinding the combo is done with the grid flag off, so the handlers ignore any cell
        ' changes it causes.
        DGParametrosPorDisciplina.Tag = False

        dgtcmbDominio.DataSource = dt_dominios.DefaultView
        dgtcmbDominio.DisplayMember = "Area"
        dgtcmbDominio.ValueMember = "pk"

        DGParametrosPorDisciplina.Tag = True

        Me.DGParametrosPorDisciplina.Update()

    End Sub

    Private Sub btNovoParametro_Click(sender As System.Object, e As System.EventArgs) Handles btNovoParametro.Click
        ' A new row is refused while any existing row still has a blank name, so at most one empty
        ' row can exist at a time.
        If ParametrosVazios() Then Exit Sub

        ' Key 0 marks the parameter as unsaved. It only reaches the database when GravaParametros
        ' runs.
        Dim p = New DTOParametroCurriculoDisciplina(0, Me._idMatrizCurricular, _numeroOfertaCurso, "", 0, "", _anoLetivo, 0)
        p.App = _app

        For Each anoEscolar In _lAnos
            Dim lAnoAdd As Boolean
            ' In Profissional only the years the discipline has hours in start checked; in other
            ' apps every year starts checked.
            If _app = [Shared].AppItem.Profissional Then
                lAnoAdd = _lAnosDisciplina.Contains(anoEscolar.PK_NomeAnoEscolar)
            Else
                lAnoAdd = True
            End If

            p.AnosDisponiveis.Add(New DTOParametroAvaliacao.AnoDisponivel With {.Id = anoEscolar.IdTurma, .IdAno = anoEscolar.PK_NomeAnoEscolar, .Disponivel = lAnoAdd})
        Next

        Dim n = DGParametrosPorDisciplina.Rows.Add

        DGParametrosPorDisciplina.LastRow.Tag = p

        Dim lColunasAOcultar As New List(Of DataGridViewColumn)

        For Each col As DataGridViewColumn In DGParametrosPorDisciplina.Columns
            ' The fixed columns are left empty. Each year column is matched to the new DTO through
            ' its Tag, and a year not found in AnosDisponiveis defaults to checked.
            If col.Name.IsIn(Me.dgtParametro.Name,
                             Me.dgtOrdem.Name,
                             Me.dgtcmbDominio.Name) Then
            Else
#Region "define anos disponiveis "

                Dim adicionaAno As Boolean = True

                If Not p Is Nothing AndAlso Not p.AnosDisponiveis Is Nothing Then
                    Dim anoDisp = p.AnosDisponiveis.Find(Function(x) x.IdAno = CInt(col.Tag))
                    If Not anoDisp Is Nothing Then
                        adicionaAno = anoDisp.Disponivel
                    End If

                End If
#End Region

                DGParametrosPorDisciplina.AddValue(n, col.Index, adicionaAno)

            End If
        Next

        DGParametrosPorDisciplina.CurrentCell = DGParametrosPorDisciplina.LastRow.Cells(Me.dgtParametro.Name)
        DGParametrosPorDisciplina.Focus()

        btApagarParametro.Enabled = True

    End Sub

    ''' <summary>
    ''' Scans the name column and stops at the first row whose trimmed name is empty. An empty cell
    ''' counts, because Trim of Nothing yields "". It warns the user and returns True so callers
    ''' abort.
    ''' </summary>
    Private Function ParametrosVazios() As Boolean

        Dim ParametroEmBranco As Boolean = False
        For Each r As DataGridViewRow In DGParametrosPorDisciplina.Rows

            If Trim(CStr(r.Cells(Me.dgtParametro.Name).Value)) = "" Then

                ParametroEmBranco = True
                Exit For
            End If

        Next

        If ParametroEmBranco Then

            MyMsg.W("Existem registos em branco.", "Validação de campos")

        End If
        Return ParametroEmBranco

    End Function

    ''' <summary>
    ''' Flags two rows with the same trimmed name and the same domain. The same name under different
    ''' domains is allowed: "Teste"/0 and "Teste"/5 pass, but two "Teste"/5 rows warn. Name matching
    ''' is case-sensitive, and an empty domain cell counts as 0.
    ''' </summary>
    Private Function ParametrosRepetidos() As Boolean

        Dim ParametoDuplicado As Boolean = False

        Dim par As New Dictionary(Of String, List(Of Integer))

        For Each r As DataGridViewRow In DGParametrosPorDisciplina.Rows

            Dim parName As String = Trim(CStr(r.Cells(Me.dgtParametro.Name).Value))
            Dim parDom As Integer = CInt(r.Cells(Me.dgtcmbDominio.Name).Value)

            If par.ContainsKey(parName) Then
                If par.Item(parName).Contains(parDom) Then
                    ParametoDuplicado = True
                    Exit For
                Else
                    par.Item(parName).Add(parDom)
                End If
            Else
                par(parName) = New Integer() {parDom}.ToList
            End If

        Next

        If ParametoDuplicado Then

            MyMsg.W("Existem registos iguais.", "Validação de campos")

        End If
        Return ParametoDuplicado

    End Function

    Private Sub DGParametrosPorDisciplina_CellBeginEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGParametrosPorDisciplina.CellBeginEdit
    End Sub

    ''' <summary>
    ''' Once the grid has finished loading, clicking any row enables the delete button.
    ''' </summary>
    Private Sub DG_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametrosPorDisciplina.CellClick
        If CBool(DGParametrosPorDisciplina.Tag) Then
            If DGParametrosPorDisciplina.SkipCellClick(e) Then Exit Sub
            btApagarParametro.Enabled = True
        End If

    End Sub

#Region "Style_Custom_Combos"

    ''' <summary>
    ''' Only changes to the domain combo are forwarded to CellEndEdit. This writes a new domain into
    ''' the row's DTO as soon as it is picked.
    ''' </summary>
    Private Sub DGParametrosPorDisciplina_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametrosPorDisciplina.CellValueChanged

        If CBool(DGParametrosPorDisciplina.Tag) Then

            If DGParametrosPorDisciplina.SkipCellClick(e) Then Exit Sub
            If e.ColumnIndex <> dgtcmbDominio.Index Then Exit Sub
            DGParametrosPorDisciplina_CellEndEdit(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Copies the edited cell into the row's DTO. The name and domain go to their fields, and a
    ''' year checkbox updates the matching AnoDisponivel. The order is left here and read from the
    ''' cell at save time.
    ''' </summary>
    Private Sub DGParametrosPorDisciplina_CellEndEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametrosPorDisciplina.CellEndEdit

        If CBool(DGParametrosPorDisciplina.Tag) Then

            If DGParametrosPorDisciplina.SkipCellClick(e) Then Exit Sub
            If Not _allowCellChangeParametros Then Exit Sub

            Dim vlNovo = Me.DGParametrosPorDisciplina.Item(e.ColumnIndex, e.RowIndex).Value

            Dim d As DTOParametroCurriculoDisciplina = DGParametrosPorDisciplina.CurrentTag(Of DTOParametroCurriculoDisciplina)(e.RowIndex)

            'Deactivar o gravar
            btGravarParametro.Enabled = False

            Select Case e.ColumnIndex
                Case dgtParametro.Index
                    ' A blank name warns and returns before the save button is re-enabled. The
                    ' save button therefore stays disabled, and the DTO keeps its previous name.
                    If Utils.CString(vlNovo).Trim = "" Then
                        MyMsg.W("Parâmetro inválido.")
                        Exit Sub
                    Else
                        d.Parametro = CStr(vlNovo)
                    End If


                Case dgtcmbDominio.Index
                    d.FK_AreaParametroCurriculoDisciplina = Utils.CInteger(vlNovo)
                Case dgtOrdem.Index
                    'nada
                Case Else

                    Dim _col As DataGridViewColumn = DGParametrosPorDisciplina.Columns(e.ColumnIndex)

                    ' The year column is found through its Tag (year key). If the DTO has no entry
                    ' for that year, the checkbox change is not recorded.
                    Dim x As DTOParametroAvaliacao.AnoDisponivel = d.AnosDisponiveis.Find(Function(y) y.IdAno = CInt(_col.Tag))
                    If Not x Is Nothing Then
                        x.Disponivel = CBool(vlNovo)
                    End If

            End Select

            'activar gravar
            btGravarParametro.Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Saving requires at least one row, no blank names and no name/domain duplicates, checked in
    ''' that order. Each check shows its own warning.
    ''' </summary>
    Private Sub btGravarParametro_Click(sender As System.Object, e As System.EventArgs) Handles btGravarParametro.Click

        If DGParametrosPorDisciplina.Rows.Count = 0 Then Exit Sub
        If ParametrosVazios() Then Exit Sub
        If ParametrosRepetidos() Then Exit Sub
        GravaParametros()

    End Sub

    Private Sub GravaParametros()
        Cursor = Cursors.WaitCursor

        Dim lparametros As New List(Of DTOParametroCurriculoDisciplina)


        For Each r As DataGridViewRow In DGParametrosPorDisciplina.Rows

            ' Every row's Tag must hold its DTO. The context fields and the name, domain and order
            ' are refreshed from the current cells, so values typed without triggering CellEndEdit
            ' are still saved.
            Dim p As DTOParametroCurriculoDisciplina = DirectCast(r.Tag, DTOParametroCurriculoDisciplina)
            p.FK_MatrizCurricular = Me._idMatrizCurricular
            p.NumeroOfertaCurso = Me._numeroOfertaCurso
            p.AnoLectivo_Parametro = Me._anoLetivo

            p.FK_AreaParametroCurriculoDisciplina = Utils.CInteger(r.Cells(dgtcmbDominio.Name).Value)
            p.Parametro = Utils.CString(r.Cells(dgtParametro.Name).Value)
            p.OrdemParametro = Utils.CInteger(r.Cells(dgtOrdem.Index).Value)
            p.App = _app
            lparametros.Add(p)

        Next

        _sCurriculo.GravaParametrosDisciplinaCurriculo(lparametros, SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me))

        ' Reloads from the service so the grid matches what was stored, including the in-use
        ' locks. This also clears the save button.
        PreencheTabela(False)

        btGravarParametro.Enabled = False

        btApagarParametro.Enabled = DGParametrosPorDisciplina.CurrentRow IsNot Nothing

        Cursor = Cursors.Default
    End Sub

    Private Sub btApagarParametro_Click(sender As System.Object, e As System.EventArgs) Handles btApagarParametro.Click
        If DGParametrosPorDisciplina.Rows.Count = 0 Then Exit Sub
        If DGParametrosPorDisciplina.CurrentRow Is Nothing Then Exit Sub

        ' Passing -1 reads the DTO of the current row.
        Dim d As DTOParametroCurriculoDisciplina = DGParametrosPorDisciplina.CurrentTag(Of DTOParametroCurriculoDisciplina)(-1)

        ' Because And evaluates both sides, the deletion check is requested for every row. Only a
        ' stored parameter (key > 0) that the service reports as not deletable is blocked.
        If d.PK_ParametroCurriculoDisciplina > 0 And Not _sCurriculo.VerificaPodeApagarParametroDisciplinaCurriculo(d.PK_ParametroCurriculoDisciplina, False) Then
            MyMsg.W("Não é possível eliminar este parâmetro, pois está associado nas avaliações.")
            Exit Sub
        End If

        ' Deletion happens only in ApagaParametro, after the user confirms.
        MyMsg.YN("Apagar o parâmetro selecionado?", "Apagar parâmetro", AddressOf ApagaParametro)
    End Sub

    ''' <summary>
    ''' Stored parameters are deleted in the database immediately, without waiting for the save
    ''' button; unsaved rows are only removed from the grid. It acts on whatever row is current when
    ''' the confirmation returns.
    ''' </summary>
    Private Sub ApagaParametro()
        Dim d As DTOParametroCurriculoDisciplina = DGParametrosPorDisciplina.CurrentTag(Of DTOParametroCurriculoDisciplina)(-1)

        If d.PK_ParametroCurriculoDisciplina > 0 Then
            _sCurriculo.ApagaParametroDisciplinaCurriculo(d.PK_ParametroCurriculoDisciplina)
        End If

        DGParametrosPorDisciplina.Rows.Remove(DGParametrosPorDisciplina.CurrentRow)
        DGParametrosPorDisciplina.Update()

        btApagarParametro.Enabled = False
        btGravarParametro.Enabled = False
    End Sub

    Private Sub btCopiarParametros_Click(sender As System.Object, e As System.EventArgs) Handles btCopiarParametros.Click
        If _app = [Shared].AppItem.Profissional Then
            Exit Sub
        End If
        ' The source is always the school year before the session's.
        Dim anoLetivoAnterior As Integer = SessionHelper.GetFromSession.AnoLectivo.Inteiro - 1

        ' When this matrix already had parameters last year, the user only confirms and the copy
        ' uses the same matrix as its base. Otherwise a dialog lists other courses' matrices with
        ' parameters, and the one chosen becomes the base.
        If _sCurriculo.VerificaSeExistemParametrosADisciplinaNoAnoLectivo(_idMatrizCurricular, anoLetivoAnterior) Then
            MyMsg(Of Integer, Integer).YN("Copiar os parâmetros e áreas parâmetro da disciplina selecionada do ano letivo anterior?", AddressOf CopiaParametrosAnoLectivoAnterior, Me._idMatrizCurricular)
        Else
            Using jEscolheCurso As New JEscolheCursoComParametroParaCopia
                jEscolheCurso.PopulateForm(Me._idMatrizCurricular, anoLetivoAnterior)

                If jEscolheCurso.HasDataToFill Then
                    AddHandler jEscolheCurso.MatrizCurricularDoCursoSelecionada, AddressOf CopiaParametrosAnoLectivoAnterior
                    jEscolheCurso.ShowDialog()
                Else
                    MyMsg.W("Não existem parâmetros, do ano letivo anterior, para a disciplina selecionada.")
                End If

            End Using
        End If
    End Sub

    ''' <summary>
    ''' Copies parameters and domains from the base matrix in the previous year into the current
    ''' matrix in the current year. The combo is reloaded before the rows so the copied domains
    ''' exist when PreencheTabela checks each row's domain.
    ''' </summary>
    Private Sub CopiaParametrosAnoLectivoAnterior(ByVal pkMatrizCurricularBase As Integer)
        Dim sessaoInfo As SessionHelper = SessionHelper.GetFromSession()

        _sCurriculo.CopiaParametrosEDominiosDaMatrizCurricularDumAnoLectivoParaOutro(
                                                                                    pkMatrizCurricularBase,
                                                                                    _idMatrizCurricular,
                                                                                    sessaoInfo.AnoLectivo.Inteiro - 1,
                                                                                    sessaoInfo.AnoLectivo.Inteiro,
                                                                                    sessaoInfo.User.Nome,
                                                                                    General.GetCallerIP(Me))

        PreencheComboAreas()
        PreencheParametros()
    End Sub


    Private Sub btCopiar_Click(sender As System.Object, e As System.EventArgs) Handles btCopiar.Click
        ' A matrix key of 0 means no discipline is selected, so there is nothing to replicate.
        If Me._idMatrizCurricular = 0 Then
            MyMsg.W("Não selecionou uma disciplina.")
        Else
            Dim j As New JReplicaParametros
            j.Populate(Me._idMatrizCurricular, Me._numeroOfertaCurso, _app)

            j.ShowDialog()
        End If
    End Sub

    Private Sub btReplicar_Click(sender As System.Object, e As System.EventArgs) Handles btReplicar.Click
        Dim j As New JCopyParametrosEDominios
        j.Populate(_app)
        j.ShowDialog()
    End Sub

    Private Sub btConfigurarDominios_Click(sender As System.Object, e As System.EventArgs) Handles btConfigurarDominios.Click
        ' Both dialogs call PreencheComboAreas after domains change, so new domains become
        ' selectable. Rows already in the grid are not reloaded.
        If _app = [Shared].AppItem.Profissional Then


            Dim j As New JConfigDominios
            j.PopulateForm(_curso.OfertaCurso, AddressOf PreencheComboAreas)

            j.ShowDialog()

        Else

            Dim j As New JDominios
            j._PK_NivelEnsino = Me._curso.NivelEnsinoId
            AddHandler j.GravouDados, AddressOf PreencheComboAreas

            j.PopulateForm()

            j.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Records the selection and applies access rights, then shows exactly one of three views: the
    ''' global parameters control, the secondary control for courses whose levels include
    ''' CreditosExtensaoEducativa, or this form's own grid.
    ''' </summary>
    Sub DisciplinaEscolhida(ByVal app As [Shared].AppItem, ByVal configAcesso As AcessoMenusAlunos.ConfiguracaoDeAcesso, pVM As MenuCursosVM, curso As MenuCursosVM.Curso, idCurso As Integer, ByVal disciplinaGlobal As Boolean, ByVal idMatrizCurricular As Integer, ByVal idDisciplina As Integer, ByVal idGrupoOpcaoDisciplinar As Integer)

        Me._app = app
        Me._disciplinaGlobal = disciplinaGlobal
        Me._idMatrizCurricular = idMatrizCurricular
        Me._idDisciplina = idDisciplina
        Me._idGrupoOpcaoDisciplinar = idGrupoOpcaoDisciplinar

        Me._pVM = pVM
        Me._curso = curso

        DefineAcesso(configAcesso)

        Dim niveisCurso = Me._pVM.GetNiveis(Me._curso)
        ' Read from the ENSINO_SUPERIOR entry of the course's levels. When it is set, the label
        ' shows only the course name; otherwise it shows the level designation and the decree-law.
        Dim showNiveisNaoSuperior As Boolean = niveisCurso(NivelEnsino.ENSINO_SUPERIOR)

        Dim cursoCaracterizacaoId As Integer = curso.CursoId
        ' Non-regular courses are labelled from the first turma's course name, the start/end years
        ' and, when present, the turma. Their offer number replaces the course id, both for the
        ' global control and as _numeroOfertaCurso.
        If (Me._curso.IsRegular) Then
            Me.lblCurriculo.Text = If(showNiveisNaoSuperior, "", Me._curso.DesignacaoNivelEnsino & " / ") & If(showNiveisNaoSuperior, Me._curso.Nome, Me._curso.DecretoLei)
        Else
            Dim serCurso As New InovarProfissionalDAL.DAL.CursoService()
            Me.lblCurriculo.Text = serCurso.DaNomeCursoPelaTurma(_curso.Turma1Id) & " (" & Me._curso.AnoInicioAnoTermo & ")" & If(String.IsNullOrWhiteSpace(Me._curso.Turma), "", " » " & Me._curso.Turma)

            cursoCaracterizacaoId = curso.OfertaCurso
            Me._numeroOfertaCurso = cursoCaracterizacaoId
        End If

        If disciplinaGlobal Then
            Me.pnlParametros.Visible = False
            If Me._ctrlParametrosSecundario IsNot Nothing Then
                Me._ctrlParametrosSecundario.Visible = False
            End If
            If Me._ctrlParametrosGlobais Is Nothing Then
                Me._ctrlParametrosGlobais = New ParametrosDisciplina With {.Dock = DockStyle.Fill}
                PASuport.Controls.Add(Me._ctrlParametrosGlobais)
            Else
                Me._ctrlParametrosGlobais.Visible = True
            End If

            ' The turma is passed only for Profissional; other apps pass 0.
            Me._ctrlParametrosGlobais.PopulateForm(cursoCaracterizacaoId, 0, 0, TipoParametro.Nenhum, If(_app = [Shared].AppItem.Profissional, _curso.Turma1Id, 0), _app)
            Me._ctrlParametrosGlobais.BringToFront()

        Else
            If niveisCurso(NivelEnsino.CreditosExtensaoEducativa) Then
                Me.pnlParametros.Visible = False

                If Me._ctrlParametrosGlobais IsNot Nothing Then
                    Me._ctrlParametrosGlobais.Visible = False
                End If

                If Me._ctrlParametrosSecundario Is Nothing Then
                    Me._ctrlParametrosSecundario = New ParametrosSecundario With {.Dock = DockStyle.Fill}
                    Me._ctrlParametrosSecundario.Name = "ParametrosSecundario"
                    PASuport.Controls.Add(Me._ctrlParametrosSecundario)
                Else
                    Me._ctrlParametrosSecundario.Visible = True
                End If

                Me._ctrlParametrosSecundario.PopulateForm(Me._idMatrizCurricular, configAcesso)
                Me._ctrlParametrosSecundario.BringToFront()

            Else

                If Me._ctrlParametrosGlobais IsNot Nothing Then
                    Me._ctrlParametrosGlobais.Visible = False
                End If

                If Me._ctrlParametrosSecundario IsNot Nothing Then
                    Me._ctrlParametrosSecundario.Visible = False
                End If

                Me.btNovoParametro.Enabled = True
                Me.pnlParametros.Visible = True
                Me.pnlParametros.BringToFront()

                ' The order matters: the combo must exist before PreencheParametros fills the
                ' rows. The dirty template is reset after the load so the fresh data does not show
                ' as unsaved.
                PreencheComboAreas()
                PreencheParametros()
                _dirtyWarning.SetOriginalWarningControlTemplate()

                btApagarParametro.Enabled = (Me.DGParametrosPorDisciplina.CurrentRow IsNot Nothing)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Used when there is no discipline to show. It hides the grid panel and disables creation and
    ''' deletion until a discipline is chosen again.
    ''' </summary>
    Public Sub SemDisciplinas()
        Me.pnlParametros.Visible = False
        Me.DGParametrosPorDisciplina.Clear()
        Me.btNovoParametro.Enabled = False
        Me.btApagarParametro.Enabled = False
    End Sub

    ''' <summary>
    ''' PCriar controls the create, copy and replicate buttons, with copy always hidden for
    ''' Profissional. Gravar controls grid editing, saving and domain configuration, and PApagar
    ''' controls deletion.
    ''' </summary>
    Public Sub DefineAcesso(configAcesso As AcessoMenusAlunos.ConfiguracaoDeAcesso)
        Me._configAcesso = configAcesso
        Me.btCopiarParametros.Visible = (_app <> [Shared].AppItem.Profissional AndAlso configAcesso.PCriar)
        Me.btNovoParametro.Visible = configAcesso.PCriar
        Me.btReplicar.Visible = configAcesso.PCriar
        Me.btCopiar.Visible = configAcesso.PCriar

        Me.DGParametrosPorDisciplina.ReadOnly = Not configAcesso.Gravar
        Me.btGravarParametro.Visible = configAcesso.Gravar
        Me.btConfigurarDominios.Visible = configAcesso.Gravar
        Me.btApagarParametro.Visible = configAcesso.PApagar

    End Sub

    Public Sub Atualiza(textNomeCurso As String, enableConfigurarDominios As Boolean, limparCtrlSecundario As Boolean)
        lblCurriculo.Text = textNomeCurso
        Me.btConfigurarDominios.Enabled = enableConfigurarDominios
        ' Removes the secondary control by the name it was given when created. It iterates over a
        ' copied list so removal does not disturb the enumeration. Clearing the field makes the
        ' next DisciplinaEscolhida build a new instance.
        If limparCtrlSecundario Then
            For Each ctrl As Gizmox.WebGUI.Forms.Control In PASuport.Controls.Cast(Of Gizmox.WebGUI.Forms.Control)().ToList()
                If ctrl.Name = "ParametrosSecundario" Then
                    PASuport.Controls.Remove(ctrl)
                End If
            Next
            Me._ctrlParametrosSecundario = Nothing
        End If
    End Sub

End Class
