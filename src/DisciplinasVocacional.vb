' Shows the subjects of a vocational course in a grid, with each year's hours, the class periods
' worked out from them, a show-in-report flag and an order, and lets the user edit, add, delete
' and save them. Load registers the control on the bus and stores the access rights. Each
' ClicouNoCurso message then runs React, which fits the year columns to the level, fills the rows
' from the course service and sets the buttons. Cell edits are checked in DG_CellEndEdit, which
' also recomputes periods and totals. btGravar opens a dialog whose choices call SaveMatrix and
' the class-level saves, while the inicio, allowedToValueChanged and dirtyWarning state gates
' change handling.
Imports InovarServices.AcessoMenusAlunos
Imports InovarServices.EnsinoBasico.Vocacional
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Extensions

Public Class DisciplinasVocacional
    Inherits UserControlBase
    Implements IMenuCursos, InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoVocacional.ClicouNoCurso)

    ''' <summary>
    ''' Key of the course on show, set by React and passed to every service call and dialog; it
    ''' stays 0 until a course message arrives.
    ''' </summary>
    Private pkCurso As Integer
    Private pkNivelEnsino As Integer
    ''' <summary>
    ''' True while React is clearing or reloading, so DG_CellValueChanged ignores the changes made
    ''' by filling the grid; it starts True, so nothing reacts before the first course loads.
    ''' </summary>
    Private inicio As Boolean = True
    ''' <summary>
    ''' Re-entrancy guard: DG_CellEndEdit sets it False while it writes cells itself, so those
    ''' writes trigger neither itself nor DG_CellValueChanged.
    ''' </summary>
    Private allowedToValueChanged As Boolean = True
    ''' <summary>
    ''' Access rights given to Load; React and the edit handlers read it, so Load must run before
    ''' the first course message.
    ''' </summary>
    Private confp As ConfiguracaoDeAcesso
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Discipline column width taken from the designer in the constructor, so AlteraPosicoes always
    ''' adds to the original width instead of growing it on every course change.
    ''' </summary>
    Private defaultDisciplineColumnWidth As Integer
    ''' <summary>
    ''' Rows built by the last SaveMatrix; SaveNewMatrixOnClasses reads this list, so it only
    ''' carries data once SaveMatrix has run.
    ''' </summary>
    Private savedMatrix As New List(Of InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizDetalhadaCurso)

    ''' <summary>
    ''' Example: with years = 2 only the year-3 block runs, so removedWidth is the width of the two
    ''' year-3 columns, and that width is given to the discipline column. With years = 0 or 1 both
    ''' blocks run.
    ''' </summary>
    Private Sub ComumDesignSheet(ByVal years As Integer)
        ' Everything is made visible first because a previous course with fewer years may have
        ' hidden the year columns; buttons are left alone because React sets them from the access
        ' rights.
        SetControlVisible(Me)
        UiExtensions.SetBtEditTemplate(dgtEdit)
        Dim removedWidth As Integer = 0
        If years < 3 Then
            dgtHoras_Ano3.Visible = False
            dgtTempos_Ano3.Visible = False
            removedWidth += dgtHoras_Ano3.Width + dgtTempos_Ano3.Width
            lblAno3.Visible = False
            lblHorasAno3.Visible = False
            lblTemposAno3.Visible = False
        End If
        If years < 2 Then
            dgtHoras_Ano2.Visible = False
            dgtTempos_Ano2.Visible = False
            removedWidth += dgtHoras_Ano2.Width + dgtTempos_Ano2.Width
            lblAno2.Visible = False
            lblHorasAno2.Visible = False
            lblTemposAno2.Visible = False
        End If

        ' Runs before the margin sum below, so the widened discipline column is counted when
        ' placing the year labels.
        AlteraPosicoes(removedWidth)
        Dim labelLeftMargin As Integer = 0
        ' The header labels are lined up by summing the widths of all columns left of year-1
        ' hours; lblTotal is shifted left by its own width so that it ends where the year-1 header
        ' starts.
        For c As Integer = 0 To dgtHoras_Ano1.Index - 1
            labelLeftMargin += DG.Columns(c).Width
        Next
        lblAno1.Margin = New Padding(labelLeftMargin, 0, 0, 0)
        lblTotal.Margin = New Padding(labelLeftMargin - lblTotal.Width, 0, 0, 0)
    End Sub
    ''' <summary>
    ''' Because the width is always rebuilt from the stored default, calling this for every course
    ''' gives the same result for the same removed width. Add and Delete are then right-aligned to
    ''' the column's right edge, with Delete outermost.
    ''' </summary>
    Private Sub AlteraPosicoes(ByVal widthToAddToDisciplineColumn As Integer)
        dgtDisciplinas.Width = defaultDisciplineColumnWidth + widthToAddToDisciplineColumn
        btGravar.Left = btnConfDiscp.Width + btGravar.Width
        btnAdd.Left = dgtDisciplinas.Width - btnDel.Width - btnAdd.Width
        btnDel.Left = dgtDisciplinas.Width - btnDel.Width
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, showing every non-button control and every column of any
    ''' grid it finds.
    ''' </summary>
    Private Sub SetControlVisible(ByVal container As Control)
        For Each ctrl As Control In container.Controls
            If ctrl.HasChildren Then
                SetControlVisible(ctrl)
            End If
            If TypeOf ctrl Is DataGridView Then
                For Each col As DataGridViewColumn In CType(ctrl, DataGridView).Columns
                    col.Visible = True
                Next
            End If
            If Not TypeOf ctrl Is Button Then
                ctrl.Visible = True
            End If
        Next

    End Sub

    Public Sub New()

        ' This call is required by the WebGUI designer.
        InitializeComponent()
        ' Captured right after InitializeComponent, before any ComumDesignSheet call can widen the
        ' column.
        defaultDisciplineColumnWidth = dgtDisciplinas.Width

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region "Seleção Aluno"
    ''' <summary>
    ''' A message with a zero course or level clears the control. Any other message reloads it,
    ''' unless this control has already handled that message.
    ''' </summary>
    Public Sub React(ByVal message As Msg.MenuCursoVocacional.ClicouNoCurso) Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoVocacional.ClicouNoCurso).React
        If message.PK_Curso = 0 OrElse message.PK_NivelEnsino = 0 Then
            inicio = True
            ' inicio stays True after the reset, so later cell changes are ignored until a real
            ' course loads.
            dirtyWarning.SetWarningsToEnableTo(False)
            dirtyWarning.SetOriginalWarningControlTemplate()
            CleanAll()
            Return
        End If
        If Not message.AlreadyCalledBy(ObjId) Then
            inicio = True
            dirtyWarning.SetWarningsToEnableTo(False)
            dirtyWarning.SetOriginalWarningControlTemplate()
            ' The year count of the level decides how many year columns are shown; only the first
            ' three names are used.
            Dim anos = (New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout).DaListaAnosNivelEnsino(message.PK_NivelEnsino, 0)
            If anos.Count > 0 Then lblAno1.Text = anos(0).Designacao
            If anos.Count > 1 Then lblAno2.Text = anos(1).Designacao
            If anos.Count > 2 Then lblAno3.Text = anos(2).Designacao
            ComumDesignSheet(anos.Count)

            pkCurso = message.PK_Curso
            pkNivelEnsino = message.PK_NivelEnsino
            Dim oSessao = SessionHelper.GetFromSession
            ' The minutes per period use the same course and school year that CalculaTempoDoCurso
            ' receives when converting hours to periods.
            Dim minutesPerClassTime = (New InovarServices.GLOBAL_.EscolaService).DaMinutosCorrespondentesAUmTempoLectivoDoCurso(pkCurso, oSessao.AnoLectivo.Inteiro)
            lblMinutosPorTempo.Text = "{0} m/tempo".FormatWith(minutesPerClassTime)
            PreencheDGDisciplinas()
            Dim anoLetivo As Integer = oSessao.AnoLectivo.Inteiro
            Dim escola As Integer = ApplicationHelper.GetFromApplication.Escola.ID
            ' The buttons start from the access rights; the course director of this course gets
            ' the edit buttons even without them.
            btnAdd.Visible = confp.PCriar
            btnDel.Visible = confp.PApagar
            btConfigurarAvaliacaoQualitativa.Visible = confp.Gravar
            btGravar.Visible = confp.Gravar
            btnConfDiscp.Visible = confp.Gravar
            If InovarServices.DiretoresDeCurso.GetCursosComDiretor(anoLetivo, escola).Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = oSessao.User.IDProfessorInicioSessao) Then
                btnAdd.Visible = True
                btnDel.Visible = True
                btConfigurarAvaliacaoQualitativa.Visible = True
                btGravar.Visible = True
                btnConfDiscp.Visible = True
            End If
            ' Warnings are switched back on and inicio cleared only after the rows and buttons are
            ' in place.
            dirtyWarning.SetWarningsToEnableTo(True)
            inicio = False
        End If
    End Sub
    ''' <summary>
    ''' One row is added per subject. The row's Tag keeps its DTO, which later supplies the original
    ''' hours (ColocaValoresOrigem), the order and the keys for saving. Each year's periods come
    ''' from CalculaTempoDoCurso applied to that year's hours for the current school year.
    ''' </summary>
    Private Sub PreencheDGDisciplinas()
        Me.Cursor = Cursors.WaitCursor
        DG.Clear()
        Dim utilBus As New InovarServices.EnsinoBasico.UtilService
        Dim cursoService As New InovarServices.EnsinoBasico.Vocacional.CursoService
        Dim currentYear As Integer = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        For Each disciplina As DTODisciplinaComCargaHoraria In cursoService.ListarDisciplinasECarga(pkCurso)
            Dim tempos1Ano As Double = utilBus.CalculaTempoDoCurso(disciplina.CargaHoraria1Ano, pkCurso, currentYear)
            Dim tempos2Ano As Double = utilBus.CalculaTempoDoCurso(disciplina.CargaHoraria2Ano, pkCurso, currentYear)
            Dim tempos3Ano As Double = utilBus.CalculaTempoDoCurso(disciplina.CargaHoraria3Ano, pkCurso, currentYear)
            Dim ix As Integer = DG.Rows.Add
            DG.AddValue(ix, dgtDisciplinas.Index, disciplina.NomeDisciplina)
            DG.AddValue(ix, dgtchkMostraDisciplina.Index, disciplina.MostraDisciplinaNaPauta)
            DG.AddValue(ix, dgtHoras_Ano1.Index, disciplina.CargaHoraria1Ano)
            DG.AddValue(ix, dgtHoras_Ano2.Index, disciplina.CargaHoraria2Ano)
            DG.AddValue(ix, dgtHoras_Ano3.Index, disciplina.CargaHoraria3Ano)
            DG.AddValue(ix, dgtOrdem.Index, disciplina.Ordem)
            DG.AddValue(ix, dgtTempos_Ano1.Index, tempos1Ano)
            DG.AddValue(ix, dgtTempos_Ano2.Index, tempos2Ano)
            DG.AddValue(ix, dgtTempos_Ano3.Index, tempos3Ano)
            DG.AddValue(ix, dgtTotalHoras.Index, disciplina.CargaHorariaTotal)
            DG.Rows(ix).Tag = disciplina
        Next
        ' Totals are computed once, after all rows are added.
        PreencheLabelsValoresTotais()
        ' An empty grid publishes SemSeleccao; otherwise the first row's name cell is selected and
        ' Delete is enabled.
        If DG.Rows.Count = 0 Then
            NaoTemSeleccao()
        Else
            DG.CellSelect(dgtDisciplinas.Index, 0)
            DGCellClick(0)
        End If
        ' A fresh load has no pending edits; RefrescaDisciplinas sets edit mode back on after
        ' calling this.
        dirtyWarning.IsInEditMode = False
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Reports whether rowIndex is a real row. A header index of -1 or an index past the end
    ''' returns False and leaves Delete as it was.
    ''' </summary>
    Private Function DGCellClick(ByVal rowIndex As Integer) As Boolean
        If rowIndex > DG.Rows.Count - 1 Then
            Return False
        End If
        If rowIndex < 0 Then
            Return False
        End If
        btnDel.Enabled = True
        Return True
    End Function
#End Region

#Region "Events"
    Private Sub DG_CellBeginEdit(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DG.CellBeginEdit

    End Sub

    Private Sub DG_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        If DG.SkipCellClick(e) Then Exit Sub

        ' The edit column opens one of two dialogs. Both get RefrescaDisciplinas as a callback, so
        ' the grid reloads and is marked as edited after a change.
        If e.ColumnIndex = dgtEdit.Index Then
            Dim currentRowData = DG.CurrentTag(Of DTODisciplinaComCargaHoraria)(e.RowIndex)
            ' The subject's component picks the dialog: the CRE workload editor needs only the
            ' matrix key, while module configuration also needs the course.
            If Enums.GetIfEF_CRE(currentRowData.Componente) Then
                With New JEditaCargaHorariaEstagioCRE.UI(AddressOf RefrescaDisciplinas)
                    .PopulateForm(currentRowData.PK_MatrizCurricular)
                    .ShowDialog()
                End With
            Else
                With New JConfigurarModulosDisciplinaVocacional.UI(AddressOf RefrescaDisciplinas)
                    .PopulateForm(pkCurso, currentRowData.PK_MatrizCurricular)
                    .ShowDialog()
                End With

            End If
        End If

    End Sub

    ''' <summary>
    ''' A double-click on the name cell opens the same dialogs as the edit column, but only after
    ''' checking that the row index is valid.
    ''' </summary>
    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If Not DGCellClick(e.RowIndex) Then
            Return
        End If
        If e.ColumnIndex = dgtDisciplinas.Index Then
            Dim currentRowData = DG.CurrentTag(Of DTODisciplinaComCargaHoraria)(e.RowIndex)
            If Enums.GetIfEF_CRE(currentRowData.Componente) Then
                With New JEditaCargaHorariaEstagioCRE.UI(AddressOf RefrescaDisciplinas)
                    .PopulateForm(currentRowData.PK_MatrizCurricular)
                    .ShowDialog()
                End With
            Else
                With New JConfigurarModulosDisciplinaVocacional.UI(AddressOf RefrescaDisciplinas)
                    .PopulateForm(pkCurso, currentRowData.PK_MatrizCurricular)
                    .ShowDialog()
                End With
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Example: typing 40 into year-1 hours passes both checks, writes CalculaTempoDoCurso(40,
    ''' course, year) into year-1 periods and refreshes the totals. Text input or any negative hours
    ''' restores the row's hours and periods from its DTO instead.
    ''' </summary>
    Private Sub DG_CellEndEdit(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellEndEdit
        If allowedToValueChanged Then
            allowedToValueChanged = False
            Dim dr = DG.Rows(e.RowIndex)
            Dim value = dr.Cells(e.ColumnIndex).Value

            If Not IsNumeric(value) Then
                MyMsg.W("'" & value & "' não é um número.")
                ' The hour and period cells are restored, and Ordem when it was the edited cell.
                ColocaValoresOrigem(e.RowIndex)
                If e.ColumnIndex = dgtOrdem.Index Then
                    dr.Cells(dgtOrdem.Index).Value = DG.CurrentTag(Of DTODisciplinaComCargaHoraria)(e.RowIndex).Ordem
                End If
                ' The guard is reset on each early return; otherwise every later edit would be
                ' ignored.
                allowedToValueChanged = True
                Return
            End If
            ' Editing the order cell skips the hours check and the period recalculation.
            If e.ColumnIndex <> dgtOrdem.Index Then
                ' All three years are checked, not only the edited cell.
                If CargaHorariaInvalida(e.RowIndex) Then
                    MyMsg.W("Carga inválida.")
                    ColocaValoresOrigem(e.RowIndex)
                    allowedToValueChanged = True
                    Return
                End If
                Dim utilBus As New InovarServices.EnsinoBasico.UtilService
                Dim schoolYear As Integer = SessionHelper.GetFromSession.AnoLectivo.Inteiro
                Dim colIndex As Integer = e.ColumnIndex
                If colIndex = dgtHoras_Ano1.Index Then
                    dr.Cells(dgtTempos_Ano1.Index).Value = utilBus.CalculaTempoDoCurso(value, pkCurso, schoolYear)
                ElseIf colIndex = dgtHoras_Ano2.Index Then
                    dr.Cells(dgtTempos_Ano2.Index).Value = utilBus.CalculaTempoDoCurso(value, pkCurso, schoolYear)
                ElseIf colIndex = dgtHoras_Ano3.Index Then
                    dr.Cells(dgtTempos_Ano3.Index).Value = utilBus.CalculaTempoDoCurso(value, pkCurso, schoolYear)
                End If
            End If
            ' Totals are recomputed after each accepted edit.
            PreencheLabelsValoresTotais()
            ' Editing shows the save button when the access configuration allows saving; a button
            ' already shown stays visible.
            btGravar.Visible = btGravar.Visible OrElse confp.Gravar
            allowedToValueChanged = True
        End If
    End Sub

    Private Sub DG_CellValueChanged(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellValueChanged
        ' Only changes to the show-in-report checkbox count here, and not while React is loading
        ' or DG_CellEndEdit is rewriting cells.
        If inicio OrElse Not allowedToValueChanged Then
            Return
        End If
        If e.ColumnIndex = dgtchkMostraDisciplina.Index Then
            btGravar.Visible = btGravar.Visible OrElse confp.Gravar
        End If
    End Sub

    ''' <summary>
    ''' Hours are restored from the DTO loaded with the grid, and the periods are recomputed from
    ''' them. SaveMatrix does not write hours back to the DTO, so this returns the values from the
    ''' last load.
    ''' </summary>
    Private Sub ColocaValoresOrigem(ByVal rowIndex As Integer)
        Dim dr = DG.Rows(rowIndex)
        Dim utilBus As New InovarServices.EnsinoBasico.UtilService
        Dim schoolYear As Integer = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        Dim data = DG.CurrentTag(Of DTODisciplinaComCargaHoraria)(rowIndex)
        dr.Cells(dgtHoras_Ano1.Name).Value = data.CargaHoraria1Ano
        dr.Cells(dgtHoras_Ano2.Name).Value = data.CargaHoraria2Ano
        dr.Cells(dgtHoras_Ano3.Name).Value = data.CargaHoraria3Ano
        dr.Cells(dgtTempos_Ano1.Name).Value = utilBus.CalculaTempoDoCurso(data.CargaHoraria1Ano, pkCurso, schoolYear)
        dr.Cells(dgtTempos_Ano2.Name).Value = utilBus.CalculaTempoDoCurso(data.CargaHoraria2Ano, pkCurso, schoolYear)
        dr.Cells(dgtTempos_Ano3.Name).Value = utilBus.CalculaTempoDoCurso(data.CargaHoraria3Ano, pkCurso, schoolYear)
    End Sub

    ''' <summary>
    ''' Hours are invalid only when some year is negative; zero is accepted.
    ''' </summary>
    Private Function CargaHorariaInvalida(ByVal rowIndex As Integer) As Boolean
        Dim dr = DG.Rows(rowIndex)
        Dim anual1 As Double = Utils.CDouble(CStr(dr.Cells(dgtHoras_Ano1.Name).Value))
        Dim anual2 As Double = Utils.CDouble(CStr(dr.Cells(dgtHoras_Ano2.Name).Value))
        Dim anual3 As Double = Utils.CDouble(CStr(dr.Cells(dgtHoras_Ano3.Name).Value))
        Return anual1 < 0 OrElse anual2 < 0 OrElse anual3 < 0
    End Function

    ''' <summary>
    ''' Adds up each year's hours and periods over all rows as Decimal; for example, year-1 hours of
    ''' 30 and 45 show "75". Hidden year columns are still summed.
    ''' </summary>
    Private Sub PreencheLabelsValoresTotais()
        Me.Cursor = Cursors.WaitCursor
        Dim cargaTotal1 As Decimal = 0
        Dim cargaTotal2 As Decimal = 0
        Dim cargaTotal3 As Decimal = 0
        Dim cargaTempos1 As Decimal = 0
        Dim cargaTempos2 As Decimal = 0
        Dim cargaTempos3 As Decimal = 0

        For Each dr As DataGridViewRow In DG.Rows
            ' Cells are numeric here because DG_CellEndEdit restores non-numeric input before
            ' totals are computed.
            cargaTotal1 += CDec(dr.Cells(dgtHoras_Ano1.Name).Value)
            cargaTotal2 += CDec(dr.Cells(dgtHoras_Ano2.Name).Value)
            cargaTotal3 += CDec(dr.Cells(dgtHoras_Ano3.Name).Value)

            cargaTempos1 += CDec(dr.Cells(dgtTempos_Ano1.Name).Value)
            cargaTempos2 += CDec(dr.Cells(dgtTempos_Ano2.Name).Value)
            cargaTempos3 += CDec(dr.Cells(dgtTempos_Ano3.Name).Value)
        Next
        lblHorasAno1.Text = cargaTotal1
        lblHorasAno2.Text = cargaTotal2
        lblHorasAno3.Text = cargaTotal3
        lblTemposAno1.Text = cargaTempos1
        lblTemposAno2.Text = cargaTempos2
        lblTemposAno3.Text = cargaTempos3
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Clears every label in the tree, including the year headers, which React writes again on the
    ''' next course.
    ''' </summary>
    Private Sub LimpaLabels(ByVal container As Control)
        For Each lbl As Control In container.Controls
            If TypeOf lbl Is Label Then
                lbl.Text = ""
            End If
            If lbl.HasChildren Then
                LimpaLabels(lbl)
            End If
        Next
    End Sub

    Private Sub btGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGravar.Click
        ' An empty grid has nothing to save.
        If DG.Rows.Count = 0 Then
            Return
        End If

        ' The three dialog events are wired to the three save paths; only the vocational level is
        ' offered.
        Using newFrm As New JGravarOpcoesDisciplinasCursos
            AddHandler newFrm.SaveMatrixChosen, AddressOf SaveMatrix
            AddHandler newFrm.SaveNewMatrixOnClassesChosen, AddressOf SaveNewMatrixOnClasses
            AddHandler newFrm.SaveWorkloadOnClassesChosen, AddressOf SaveWorkloadOnClasses
            newFrm.PopulateForm({InovarServices.EnsinoBasico.NivelEnsino.Vocacional})
            newFrm.ShowDialog()
        End Using

        ' After the dialog closes, rows are re-sorted by order ascending, so edited order values
        ' show in place.
        DG.SortByIntColumn(dgtOrdem, System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Writes the checkbox and order back into each row's DTO, then builds savedMatrix from the
    ''' DTOs with an empty DistribuicaoDisciplinar list; hours are not part of what is sent. It
    ''' saves for the course and current school year, publishes the change and clears edit mode.
    ''' </summary>
    Private Sub SaveMatrix()
        ' A new list on each call means later class saves see only this save's rows.
        savedMatrix = New List(Of InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizDetalhadaCurso)
        For Each row As DataGridViewRow In DG.Rows
            Dim discVoc = CType(row.Tag, DTODisciplinaComCargaHoraria)
            discVoc.MostraDisciplinaNaPauta = row.Cells(dgtchkMostraDisciplina.Name).Value
            discVoc.Ordem = row.Cells(dgtOrdem.Name).Value
            savedMatrix.Add(New InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizDetalhadaCurso() With {
                .DistribuicaoDisciplinar = New List(Of Tuple(Of Integer, Double)),
                .MostraDisciplinaNaPauta = discVoc.MostraDisciplinaNaPauta,
                .Ordem = discVoc.Ordem,
                .PK_Disciplina = discVoc.PK_Disciplina,
                .PK_GrupoOpcaoDisciplinar = discVoc.PK_GrupoOpcaoDisciplinar,
                .PK_MatrizCurricular = discVoc.PK_MatrizCurricular,
                .TipoAvaliacao = discVoc.FK_TipoAvaliacao
            })
        Next

        Dim oSessao = SessionHelper.GetFromSession
        Dim mServ As New InovarServices.EnsinoBasico.MatrizCurricular.Curso.Service(oSessao.User.Nome, UI.General.GetCallerIP(Me))
        mServ.GravarDetalhesDaMatrizDoCurso(savedMatrix, pkCurso, oSessao.AnoLectivo.Inteiro)
        Bus.Publish(New Msg.MenuCurso.AlterouDistribuicaoCurricular(SessionId))
        dirtyWarning.IsInEditMode = False
    End Sub

    ''' <summary>
    ''' Uses only the subject and option-group keys from savedMatrix. The subjects are written to
    ''' the chosen classes first, and then the year's enrollments are written to those subjects.
    ''' </summary>
    Private Sub SaveNewMatrixOnClasses(ByVal pksTurmas As IEnumerable(Of Integer))
        Dim oSessao = SessionHelper.GetFromSession
        Dim tBus As New InovarServices.EnsinoBasico.TurmaService
        Dim mServ As New InovarServices.EnsinoBasico.MatriculaService
        Dim detalheUpdate = (From det As InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizDetalhadaCurso In savedMatrix Select New InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizCurso With {.PK_Disciplina = det.PK_Disciplina, .PK_GrupoOpcaoDisciplinar = det.PK_GrupoOpcaoDisciplinar})
        tBus.GravarNovasDisciplinasNasTurmas(pksTurmas, detalheUpdate, False, oSessao.User.Nome, UI.General.GetCallerIP(Me))
        mServ.GravarMatriculasDoAnoLectivoNasDisciplinas(pksTurmas, detalheUpdate, oSessao.User.Nome, UI.General.GetCallerIP(Me))
        Bus.Publish(New Msg.MenuCurso.AlterouDistribuicaoCurricular(SessionId))
    End Sub

    ''' <summary>
    ''' Pushes the course workload to the chosen classes through the service; no grid data is sent.
    ''' </summary>
    Private Sub SaveWorkloadOnClasses(ByVal pksTurmas As IEnumerable(Of Integer))
        Dim oSessao = SessionHelper.GetFromSession
        Dim tBus As New InovarServices.EnsinoBasico.TurmaService
        tBus.GravarCargaHorariaDoCursoNasTurmas(pksTurmas, oSessao.User.Nome, UI.General.GetCallerIP(Me))
        Bus.Publish(New Msg.AlterouCargaHoraria(SessionId))
    End Sub

    ''' <summary>
    ''' Checks that a row is selected and that the service allows the delete, then asks for
    ''' confirmation; ApagaDisciplinaCurriculo runs as the yes callback.
    ''' </summary>
    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If DG.Rows.Count = 0 OrElse DG.CurrentRow Is Nothing Then
            MyMsg.W("Não indicou a Disciplina.")
            Return
        End If

        Dim curBus As New InovarServices.EnsinoBasico.CurriculosService
        Dim curClasseDisc = DG.CurrentTag(Of DTODisciplinaComCargaHoraria)(-1)
        If Not curBus.VerificaPodeApagarDisciplinaCurriculo(curClasseDisc.PK_MatrizCurricular) Then
            MyMsg.W("Não é possível eliminar esta disciplina deste currículo.")
            Return
        End If
        MyMsg.YN("Eliminar a disciplina '" & curClasseDisc.NomeDisciplina & "' do currículo?", "Eliminar Disciplina", AddressOf ApagaDisciplinaCurriculo)
    End Sub

    Private Sub ApagaDisciplinaCurriculo()
        Me.Cursor = Cursors.WaitCursor
        ' The current row is read again when the callback runs.
        Dim curClasseDisc = DG.CurrentTag(Of DTODisciplinaComCargaHoraria)(-1)
        ' A row with no matrix key is only removed from the grid; nothing is sent to the service.
        If curClasseDisc.PK_MatrizCurricular > 0 Then
            Dim curBus As New InovarServices.EnsinoBasico.CurriculosService
            curBus.ApagaDisciplinaCurriculo(curClasseDisc.PK_MatrizCurricular, SessionHelper.GetFromSession.User.Nome, UI.General.GetCallerIP(Me))
        End If
        DG.Rows.Remove(DG.CurrentRow)
        DG.Update()
        If DG.Rows.Count = 0 Then
            NaoTemSeleccao()
        Else
            DG.CellSelect(dgtDisciplinas.Index, 0)
            DGCellClick(0)
        End If
        ' Published after every delete, whether or not the service was called.
        Bus.Publish(New Msg.MenuCurso.AlterouMatrizCurricular(SessionId))
        Me.Cursor = Cursors.Default
    End Sub

#Region "Gere o Estado Arvore Disciplinas"
    Private Sub NaoTemSeleccao()
        Bus.Publish(New Msg.MenuCurso.SemSeleccao(SessionId))
    End Sub
    ''' <summary>
    ''' Empties the grid and all labels, then publishes SemSeleccao as NaoTemSeleccao does.
    ''' </summary>
    Private Sub CleanAll()
        DG.Clear()
        LimpaLabels(Me)
        Bus.Publish(New Msg.MenuCurso.SemSeleccao(SessionId))
    End Sub
#End Region

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Blocked while unsaved edits exist and the user may save; the insert dialog reloads the
        ' grid through RefrescaDisciplinas.
        If VerificaPrecisaGravar() Then
            Return
        End If
        Using newFrm As New JInsereDisciplinasCursoVocacional
            AddHandler newFrm.DisciplinasSelecionadas, AddressOf RefrescaDisciplinas
            newFrm.PopulateForm(pkCurso)
            newFrm.ShowDialog()
        End Using
    End Sub
    ''' <summary>
    ''' PreencheDGDisciplinas clears edit mode, so it is set again afterwards. From then on, add and
    ''' configure stay blocked until a save clears it.
    ''' </summary>
    Private Sub RefrescaDisciplinas()
        PreencheDGDisciplinas()
        dirtyWarning.IsInEditMode = True
    End Sub

    Public ReadOnly Property Identity As String Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoVocacional.ClicouNoCurso).Identity
        Get
            Return SessionId
        End Get
    End Property
    ''' <summary>
    ''' Registers this control for course messages and applies the access rights to the buttons;
    ''' React later widens them for the course director.
    ''' </summary>
    Public Sub Load(ByVal confp As ConfiguracaoDeAcesso) Implements IMenuCursos.Load
        Bus.Register(Of Msg.MenuCursoVocacional.ClicouNoCurso)(Me)
        Me.confp = confp
        btnAdd.Visible = confp.PCriar
        btnDel.Visible = confp.PApagar
        btConfigurarAvaliacaoQualitativa.Visible = confp.Gravar
        btGravar.Visible = confp.Gravar
        btnConfDiscp.Visible = confp.Gravar
    End Sub

    ''' <summary>
    ''' Unlike add, this dialog reloads through PreencheDGDisciplinas directly, so the reload does
    ''' not mark the control as edited.
    ''' </summary>
    Private Sub btnConfDiscp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConfDiscp.Click
        If VerificaPrecisaGravar() Then
            Exit Sub
        End If
        Using newFrm As New JConfigurarDisciplinasCurriculo
            AddHandler newFrm.SituacoesAlteradas, AddressOf PreencheDGDisciplinas
            newFrm.PopulateForm(pkCurso)
            newFrm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Opens the qualitative evaluation setup for the current level; unsaved edits do not block it.
    ''' </summary>
    Private Sub btConfigurarAvaliacaoQualitativa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btConfigurarAvaliacaoQualitativa.Click
        Dim jConfigurarAvaliacao As New JConfigurarAvaliacaoQualitativa() With {
            ._PKNivelEnsino = pkNivelEnsino
        }
        jConfigurarAvaliacao.PopulateForm()
        jConfigurarAvaliacao.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns True, and warns, only when there are unsaved edits and the user may save. A user
    ''' without save rights continues, and the edits are dropped by the reload.
    ''' </summary>
    Private Function VerificaPrecisaGravar() As Boolean
        If Not dirtyWarning.IsInEditMode Then
            Return False
        End If
        If Not confp.Gravar Then
            Return False
        End If
        MyMsg.W("Precisa gravar as alterações que realizou para poder continuar senão as mesmas serão perdidas.")
        Return True
    End Function

    ''' <summary>
    ''' Ties the unsaved-changes warning to the save button and the grid once the control loads.
    ''' </summary>
    Private Sub DisciplinasVocacional_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(DG)
    End Sub

End Class
