' Shows and edits the subject matrix of one CEF course: each grid row is a subject with hours and
' periods ("tempos") for up to two years, a display order and two visibility flags. A bus message
' ClicouNoCurso drives React, which sets permissions, fits the layout to the number of years and
' calls PreencheDGDisciplinas to fill dg, putting each subject DTO in its row Tag. Cell edits are
' checked in CellEndEdit against that Tag and the totals are recomputed. Saving goes through a
' dialog whose choices call SaveMatrix, SaveNewMatrixOnClasses or SaveWorkloadOnClasses. Load
' registers the control on the bus and sets confp, so React can only run after Load has supplied
' the permissions it reads.
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.MatrizCurricular.Curso
Imports InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO
Imports InovarServices.Extensions

Public Class DisciplinasCEF
    Inherits InovarMais.Core.Web.UserControlBase
    Implements IMenuCursos
    Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoCEF.ClicouNoCurso)

    ''' <summary>
    ''' sCurriculo is used to check and delete subjects; sCurriculoNL supplies the list of years and
    ''' the subject rows with their hours.
    ''' </summary>
    Private sCurriculo As New InovarServices.EnsinoBasico.CurriculosService
    Private sCurriculoNL As New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
    Private sEsc As New InovarServices.GLOBAL_.EscolaService
    ''' <summary>
    ''' Watches dg for edits and flags btGravar; IsInEditMode is cleared after every fill and save,
    ''' and VerificaPrecisaGravar reads it.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Permission flags (Gravar, PCriar, PApagar) set in Load; a director of the current course
    ''' gets every right regardless of these.
    ''' </summary>
    Private confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso
    Private pkCurso As Integer
    Private pkNivelEnsino As Integer
    ''' <summary>
    ''' Minutes in one period for the current course and year, set in React; module hours are turned
    ''' into periods with it.
    ''' </summary>
    Private tempoCurso As Integer
    ''' <summary>
    ''' Number of years of the level; when it is 1 the year-1 columns are hidden and the year-2
    ''' columns show that single year.
    ''' </summary>
    Dim numeroAnosCurso As Integer
    ''' <summary>
    ''' Set True at the start of React and False at its end; only CellValueChanged reads it.
    ''' </summary>
    Private inicio As Boolean = True 'Se esta a true as acções não são tomadas
    ''' <summary>
    ''' Cleared while CellEndEdit rewrites cells, so neither CellEndEdit nor CellValueChanged reacts
    ''' to those programmatic changes.
    ''' </summary>
    Private allowedToValueChanged As Boolean = True
    ''' <summary>
    ''' Courses and their directors for the current year and school, loaded in React; any entry
    ''' matching pkCurso and _idProfessor grants full editing rights.
    ''' </summary>
    Dim cursoComDiretor As New List(Of InovarServices.DiretoresDeCurso.CursoComDiretor)
    ''' <summary>
    ''' Whether the course uses UFCDs, set per course in React; it decides whether module loads are
    ''' used and whether the edit-modules column shows.
    ''' </summary>
    Private _cursoUsaUFCDs As Boolean = False
    Private _idProfessor As Integer = 0
    ''' <summary>
    ''' Rebuilt by each SaveMatrix; SaveNewMatrixOnClasses reads it, so it holds the last saved
    ''' matrix and stays empty until a save happens in this instance.
    ''' </summary>
    Private savedMatrix As New List(Of MatrizDetalhadaCurso)

    ''' <summary>
    ''' Restores the two-year layout with fixed positions before React decides what to hide;
    ''' otherwise a one-year course would leave columns hidden and the subject column widened for
    ''' the next course.
    ''' </summary>
    Private Sub Renew()
        lblAno1.Visible = True
        dgtHoras_Ano1.Visible = True
        dgtTempos_Ano1.Visible = True
        lblHorasAno1.Visible = True
        lblTemposAno1.Visible = True
        btApagarDisciplina.Left = 212
        btNovaDisciplina.Left = 234
        lblTotal.Left = 279
        ' Base width that AlteraLarguraColunaEPosicaoLabel adds to; resetting it here keeps
        ' repeated one-year courses from widening it again and again.
        dgtDisciplinas.Width = 240

        ' Edicao de modulos
        dgtEditModulos.ImageLayout = DataGridViewImageCellLayout.Stretch
        dgtEditModulos.ValuesAreIcons = True
        dgtEditModulos.IsExcludedFromColumnChooser = True
    End Sub

    Private Sub AlteraPosicoes()
        ' Right-aligns the delete button, then the new button, against the end of the subject
        ' column; e.g. a width of 240 and a 22-wide delete button give Left 218, and a 45-wide new
        ' button then gets 173.
        btApagarDisciplina.Left = dgtDisciplinas.Width - btApagarDisciplina.Width
        btNovaDisciplina.Left = dgtDisciplinas.Width - btApagarDisciplina.Width - btNovaDisciplina.Width
        btGravar.Left = btnConfDiscp.Width + btGravar.Width
    End Sub

    ''' <summary>
    ''' Gives the space of the hidden year-1 columns to the subject column and shifts lblTotal by
    ''' the width of the hidden total labels, so the totals stay under their columns; it adds to
    ''' current values, so it relies on Renew having reset them.
    ''' </summary>
    Private Sub AlteraLarguraColunaEPosicaoLabel()
        With lblTotal
            .Left = .Left + (lblHorasAno1.Width + lblTemposAno1.Width)
        End With
        With dgtDisciplinas
            .Width = .Width + (dgtHoras_Ano1.Width + dgtTempos_Ano1.Width)
        End With
    End Sub

    Public Sub React(ByVal message As Msg.MenuCursoCEF.ClicouNoCurso) Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoCEF.ClicouNoCurso).React
        ' Warnings are off while loading, so filling the grid does not mark it dirty.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        inicio = True
        With SessionHelper.GetFromSession()
            Dim currentYear = .AnoLectivo.Inteiro
            Dim currentSchool = ApplicationHelper.GetFromApplication().Escola.ID
            cursoComDiretor = InovarServices.DiretoresDeCurso.GetCursosComDiretor(currentYear, currentSchool)
            _idProfessor = .User.IDProfessorInicioSessao
        End With

        ' Renew runs first so the layout starts from the two-year state; the confp flags are then
        ' applied and may be widened by the director check below.
        Renew()
        dg.ReadOnly = Not confp.Gravar
        btNovaDisciplina.Visible = confp.PCriar
        btApagarDisciplina.Visible = confp.PApagar
        btConfigurarAvaliacaoQualitativa.Visible = confp.Gravar
        btGravar.Visible = confp.Gravar
        btnConfDiscp.Visible = confp.Gravar

        pkCurso = message.PK_Curso
        pkNivelEnsino = message.PK_NivelEnsino

        ' Relies on pkCurso having just been set from the message; the director override turns on
        ' every action that confp may have turned off.
        If cursoComDiretor.Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor) Then
            dg.ReadOnly = False
            btNovaDisciplina.Visible = True
            btApagarDisciplina.Visible = True
            btConfigurarAvaliacaoQualitativa.Visible = True
            btGravar.Visible = True
            btnConfDiscp.Visible = True
        End If

        ' With no course or level the grid and labels are cleared and SemSeleccao is published;
        ' this exit leaves the warnings off and inicio True until the next message.
        If message.PK_Curso = 0 OrElse message.PK_NivelEnsino = 0 Then
            CleanAll()
            Exit Sub
        End If

        ' The rebuild runs only when the message reports it has not already been handled for this
        ' control's ObjId.
        If Not message.AlreadyCalledBy(Me.ObjId) Then

            ' Only counts of 1 and 2 change the year captions; any other count keeps the default
            ' captions.
            Dim listaAnos = sCurriculoNL.DaListaAnosNivelEnsino(message.PK_NivelEnsino, 0)
            numeroAnosCurso = listaAnos.Count
            ' For a single year its name goes on lblAno2, because the year-2 columns are the ones
            ' left visible.
            If numeroAnosCurso = 1 Then
                lblAno1.Visible = False
                lblAno2.Text = listaAnos(0).Designacao
                dgtHoras_Ano1.Visible = False
                dgtTempos_Ano1.Visible = False
                lblHorasAno1.Visible = False
                lblTemposAno1.Visible = False
                AlteraLarguraColunaEPosicaoLabel()
            ElseIf numeroAnosCurso = 2 Then
                lblAno1.Text = listaAnos(0).Designacao
                lblAno2.Text = listaAnos(1).Designacao
            End If
            AlteraPosicoes()

            _cursoUsaUFCDs = InovarServices.EnsinoBasico.ServiceCEF.GetCursoUsaUFCDs(pkCurso)
            dgtEditModulos.Visible = _cursoUsaUFCDs

            Dim servEscola As New InovarServices.GLOBAL_.EscolaService
            ' Periods per subject are computed from this value in PreencheDGDisciplinas, so it
            ' must be set before the grid is filled.
            tempoCurso = servEscola.DaMinutosCorrespondentesAUmTempoLectivoDoCurso(pkCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            lblMinutosPorTempo.Text = "{0} m/tempo".FormatWith(tempoCurso)
            PreencheDGDisciplinas()
            ' The context menu refills the grid itself once its RectificarOrdenacao item finishes.
            Dim contextMenu = New ContextMenuDisciplinasCurso(dg, SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me))
            contextMenu.Data.PK_Curso = pkCurso
            contextMenu.SetActionWhenItemFinish(ContextMenuDisciplinasCurso.Item.RectificarOrdenacao,
                                               AddressOf PreencheDGDisciplinas)
        End If
        ' Enabled only after the grid is filled, so loading does not count as an edit; a repeated
        ' message enables them again too.
        dirtyWarning.SetWarningsToEnableTo(True)
        inicio = False

    End Sub

    ''' <summary>
    ''' Rebuilds dg from the service: per subject, periods come either from its modules grouped by
    ''' year or, when it has no modules, from its yearly hours; the row Tag keeps the DTO that the
    ''' restore and save steps read later.
    ''' </summary>
    Private Sub PreencheDGDisciplinas()
        Cursor = Cursors.WaitCursor

        dg.Clear()

        Dim pkEscola = ApplicationHelper.GetFromApplication().Escola.ID
        Dim serviceUtil As New InovarServices.EnsinoBasico.UtilService
        Dim serviceCurso As New InovarServices.EnsinoBasico.Vocacional.CursoService
        Dim session = SessionHelper.GetFromSession

        Dim icone As Resources.AssemblyResourceHandle = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.ImageEditor)

        For Each row In sCurriculoNL.DaListaDisciplinasECargaHorariaCEF(pkCurso, _cursoUsaUFCDs)
            Dim tempos1 As Double = 0, tempos2 As Double = 0

            Dim tooltip1 = ""
            Dim tooltip2 = ""

            ' Each module is paired with each of its yearly distributions, so a module taught in
            ' two years yields two entries.
            Dim modulosDaMatriz = serviceCurso.ListarModulosDaMatriz(row.Pk_MatrizCurricular)
            Dim modulosDistribuidos = (From m In modulosDaMatriz
                                       From d In m.Distribuicao
                                       Select New With {.m = m, .d = d})

            ' Each entry carries its hours and its periods from CalculaTempo with the minutes per
            ' period of the course.
            Dim modulosComCargaTemposEOrdem = From x In modulosDistribuidos
                                              Order By x.m.OrdemModulo
                                              Select New With _
                              {.Descricao = x.m.Descricao,
                               .OrdemModulo = x.m.OrdemModulo,
                               .Fk_Ano = x.d.Fk_Ano,
                               .CargaHoraria = x.d.CargaHoraria,
                               .tempos = serviceUtil.CalculaTempo(x.d.CargaHoraria, tempoCurso)}

            ' Sums the periods per year; only these sums fill the period columns, while the hour
            ' columns keep the subject's own hours.
            Dim eachTotalTempoModulo = From m In modulosComCargaTemposEOrdem
                                       Group m.tempos By key = m.Fk_Ano Into g = Group
                                       Select New With {.fkAno = key, .totalTempos = g.Sum()}

            If modulosComCargaTemposEOrdem.HasItems Then
                ' Groups are taken in order of Fk_Ano: index 0 fills the first-year columns and
                ' index 1 the second; e.g. years 7 and 8 become year 1 and year 2, and any third
                ' group is ignored.
                For Each modulosPorAno In eachTotalTempoModulo.OrderBy(Function(x) x.fkAno).WithIndex()
                    Select Case modulosPorAno.Item1
                        Case 0
                            Dim ano1 = modulosPorAno.Item2.fkAno
                            tempos1 = modulosPorAno.Item2.totalTempos
                            tooltip1 = "Módulos do 1º ano (horas/tempos):"
                            ' The tooltip lists the modules of that year with hours above zero, in
                            ' module order, as "name (hours/periods)".
                            tooltip1 &= Environment.NewLine & String.Join(Environment.NewLine,
                        From m In modulosComCargaTemposEOrdem
                        Where m.Fk_Ano = ano1 AndAlso m.CargaHoraria > 0
                        Order By m.OrdemModulo
                        Select String.Format("{0} ({1}/{2})", m.Descricao, m.CargaHoraria, m.tempos))

                        Case 1
                            Dim ano2 = modulosPorAno.Item2.fkAno
                            tempos2 = modulosPorAno.Item2.totalTempos
                            tooltip2 = "Módulos do 2º ano (horas/tempos):"
                            tooltip2 &= Environment.NewLine & String.Join(Environment.NewLine,
                        From m In modulosComCargaTemposEOrdem
                        Where m.Fk_Ano = ano2 AndAlso m.CargaHoraria > 0
                        Order By m.OrdemModulo
                        Select String.Format("{0} ({1}/{2})", m.Descricao, m.CargaHoraria, m.tempos))
                    End Select


                Next

                If numeroAnosCurso = 1 Then 'Se só tem um ano igualo a coluna do ano2 á do ano 1 
                    tempos2 = tempos1
                    tooltip2 = tooltip1
                End If

            Else 'Calculo os tempos apartir da carga horária total das disciplinas
                ' Without modules the periods come from each year's total hours through the course
                ' conversion.
                tempos1 = serviceUtil.CalculaTempoDoCurso(row.CargaHoraria1Ano, pkCurso, session.AnoLectivo.Inteiro)
                tempos2 = serviceUtil.CalculaTempoDoCurso(row.CargaHoraria2Ano, pkCurso, session.AnoLectivo.Inteiro)
            End If

            Dim rowNumber = dg.Rows.Add()
            dg.AddValue(rowNumber, dgtDisciplinas.Index, row.NomeExtenso)
            dg.AddValue(rowNumber, dgtchkMostraDisciplina.Index, row.MostraDisciplinaNaPauta)
            dg.AddValue(rowNumber, dgtchkMostraEmRegistosAvaliacao.Index, row.MostraEmRegistosAvaliacao)
            dg.AddValue(rowNumber, dgtHoras_Ano1.Index, row.CargaHoraria1Ano)
            dg.AddValue(rowNumber, dgtHoras_Ano2.Index, row.CargaHoraria2Ano)
            dg.AddValue(rowNumber, dgtOrdem.Index, row.Ordem)
            dg.AddValue(rowNumber, dgtTempos_Ano1.Index, tempos1)
            dg.AddValue(rowNumber, dgtTempos_Ano2.Index, tempos2)
            dg.AddValue(rowNumber, dgtTotalHoras.Index, row.CargaHorariaTotal)

            dg.Rows(rowNumber).Cells(dgtHoras_Ano1.Index).ToolTipText = tooltip1
            dg.Rows(rowNumber).Cells(dgtTempos_Ano1.Index).ToolTipText = tooltip1
            dg.Rows(rowNumber).Cells(dgtHoras_Ano2.Index).ToolTipText = tooltip2
            dg.Rows(rowNumber).Cells(dgtTempos_Ano2.Index).ToolTipText = tooltip2

            ' The Tag is the row's source of truth: ColocaValoresOrigem restores from it and
            ' SaveMatrix writes the cells back into it.
            dg.Rows(rowNumber).Tag = row

            Dim hasModulos = _cursoUsaUFCDs AndAlso ServiceCEF.GetDisciplinaUsaUFCDs(row.Pk_MatrizCurricular)

            ' The icon is placed on every row; the column itself is hidden when the course does
            ' not use UFCDs.
            With dg(dgtEditModulos.Index, rowNumber)
                .ReadOnly = False
                .Value = icone
            End With

            ' When the subject takes its hours from modules, the hour cells become read-only, so
            ' hours are changed only through the module window.
            If hasModulos Then
                dg(dgtHoras_Ano1.Index, rowNumber).ReadOnly = True
                dg(dgtHoras_Ano2.Index, rowNumber).ReadOnly = True
                dg(dgtTotalHoras.Index, rowNumber).ReadOnly = True
            End If
        Next

        PreencheLabelsValoresTotais()
        ' An empty grid publishes SemSeleccao; otherwise the first row is selected so the delete
        ' button state is set.
        If dg.Rows.Count = 0 Then
            NaoTemSeleccao()
        Else
            dg.CellSelect(dgtDisciplinas.Index, 0)
            DGCellClick(0)
        End If
        ' A fresh fill holds nothing unsaved.
        dirtyWarning.IsInEditMode = False

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns False for row indexes outside the grid (such as -1 for a header click), which the
    ''' click handlers use as a guard; for a valid row it sets the delete button from PApagar or the
    ''' director rule.
    ''' </summary>
    Private Function DGCellClick(ByVal rowIndex As Integer) As Boolean

        If rowIndex > dg.Rows.Count - 1 Then Return False
        If rowIndex < 0 Then Return False

        btApagarDisciplina.Enabled = confp.PApagar
        If cursoComDiretor.Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor) Then
            btApagarDisciplina.Enabled = True
        End If

        Return True
    End Function

    Private Sub DGDisciplinasPorCurriculo_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dg.CellBeginEdit
    End Sub

    ''' <summary>
    ''' A double click on total hours opens the total-hours editor only when the subject does not
    ''' use UFCDs; a double click on the name opens the category editor, which refills the grid on
    ''' completion.
    ''' </summary>
    Private Sub DGDisciplinasPorCurriculo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellDoubleClick
        If Not DGCellClick(e.RowIndex) Then Exit Sub
        Dim row = dg.CurrentTag(Of DTODisciplinasTurmasCEF)(e.RowIndex)

        Dim cursoUsaUFCD = _cursoUsaUFCDs AndAlso ServiceCEF.GetDisciplinaUsaUFCDs(row.Pk_MatrizCurricular)


        If Not cursoUsaUFCD AndAlso e.ColumnIndex = dgtTotalHoras.Index Then
            Dim w As New JAlteraTotalHoras()
            ' The editor reports the new total through AlterouCarga, which updates the current row
            ' and its Tag.
            AddHandler w.AlterouCarga, AddressOf UpdateCurrentCargaHoraria
            w.PopulateForm(row.Pk_MatrizCurricular)
            w.ShowDialog()

        ElseIf e.ColumnIndex = dgtDisciplinas.Index Then
            Dim w As New JEditaCategoriaSubCategoria With {._PK_MatrizCurricular = row.Pk_MatrizCurricular}
            w.PopulateForm(row.NomeExtenso, AddressOf PreencheDGDisciplinas)
            w.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Acts only on the edit-modules column, and only when the course uses UFCDs; the module window
    ''' gets the director flag so a director can edit beyond confp.
    ''' </summary>
    Private Sub DG_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellClick
        If Not DGCellClick(e.RowIndex) Then Exit Sub
        If e.ColumnIndex <> dgtEditModulos.Index Then Exit Sub

        Dim row = dg.CurrentTag(Of DTODisciplinasTurmasCEF)(e.RowIndex)

        If _cursoUsaUFCDs Then
            Dim directorCursoPermissoes As Boolean = IsDirectorCursoComPermissoes()

            Dim wModulos As New JConfigurarModulosDisciplinaCEF.UI(AddressOf UpdateAndSaveCargas)
            wModulos.PopulateForm(pkCurso, row.Pk_MatrizCurricular, confp, directorCursoPermissoes)
            wModulos.ShowDialog()
        End If

    End Sub

    Private Function IsDirectorCursoComPermissoes() As Boolean
        Return cursoComDiretor.Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor)
    End Function

    ''' <summary>
    ''' The refill comes first so the grid and Tags hold the module-derived loads from the service;
    ''' SaveMatrix then persists them, and any unsaved cell edits are replaced by the refill.
    ''' </summary>
    Private Sub UpdateAndSaveCargas()
        PreencheDGDisciplinas()
        SaveMatrix()
    End Sub

    ''' <summary>
    ''' Updates both the cell and the Tag; SaveMatrix builds its records without CargaHorariaTotal,
    ''' so this value is not sent by that save.
    ''' </summary>
    Private Sub UpdateCurrentCargaHoraria(carga As Double)
        dg.CurrentRow.Cells(dgtTotalHoras.Index).Value = carga

        Dim tag = dg.CurrentTag(Of DTODisciplinasTurmasCEF)(-1)
        tag.CargaHorariaTotal = carga
    End Sub

    Private Sub DGDisciplinasPorCurriculo_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        ' Reentry guard: cells written below raise events of their own, which must not repeat this
        ' validation.
        If allowedToValueChanged = True Then
            allowedToValueChanged = False
            Dim columnName = dg.Columns(e.ColumnIndex).Name

            Dim rowIndex As Integer = e.RowIndex
            Dim row As DataGridViewRow = dg.Rows(rowIndex)
            Dim value = (row.Cells(e.ColumnIndex).Value)

            ' Restores the hour and period cells of the row from the Tag, and the order cell
            ' when it was the one edited.
            If Not IsNumeric(value) Then
                MyMsg.W("'" & value & "' não é um número.")
                ColocaValoresOrigem(rowIndex)
                If columnName = dgtOrdem.Name Then row.Cells(dgtOrdem.Name).Value = CType(row.Tag, DTODisciplinasTurmasCEF).Ordem
                allowedToValueChanged = True
                Exit Sub
            End If

            ' Edits to the order column skip the hour checks and the period recalculation.
            If columnName <> dgtOrdem.Name Then
                If CargaHorariaInvalida(rowIndex) Then
                    MyMsg.W("Carga inválida.")
                    ColocaValoresOrigem(rowIndex)
                    allowedToValueChanged = True
                    Exit Sub
                End If

                Dim serviceUtil As New InovarServices.EnsinoBasico.UtilService
                Dim pkAnoLectivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro

                ' Only the period cell of the edited year is recomputed, from the new hours.
                Select Case columnName
                    Case dgtHoras_Ano1.Name
                        row.Cells(dgtTempos_Ano1.Name).Value = serviceUtil.CalculaTempoDoCurso(value, pkCurso, pkAnoLectivo)
                    Case dgtHoras_Ano2.Name
                        row.Cells(dgtTempos_Ano2.Name).Value = serviceUtil.CalculaTempoDoCurso(value, pkCurso, pkAnoLectivo)
                End Select
            End If

            PreencheLabelsValoresTotais()

            btGravar.Visible = confp.Gravar

            Dim pkAnoLectivo1 = SessionHelper.GetFromSession.AnoLectivo.Inteiro
            Dim pkEscola = ApplicationHelper.GetFromApplication.Escola.ID

            ' The director list is queried again here rather than read from cursoComDiretor.
            If InovarServices.DiretoresDeCurso.GetCursosComDiretor(pkAnoLectivo1, pkEscola).Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor) Then
                btGravar.Visible = True
            End If

            allowedToValueChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Only the show-in-grades checkbox brings back the save button here, and only after loading
    ''' has ended and outside CellEndEdit.
    ''' </summary>
    Private Sub DGDisciplinasPorCurriculo_CellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dg.CellValueChanged
        If inicio = False AndAlso allowedToValueChanged Then
            If dg.Columns(e.ColumnIndex).Name = dgtchkMostraDisciplina.Name Then
                btGravar.Visible = confp.Gravar
                If cursoComDiretor.Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor) Then
                    btGravar.Visible = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hours come back from the Tag, and periods are recomputed from them with the same course
    ''' conversion used for subjects without modules.
    ''' </summary>
    Private Sub ColocaValoresOrigem(ByVal rowIndex As Integer)
        Dim row As DataGridViewRow = dg.Rows(rowIndex)
        Dim serviceUtil As New InovarServices.EnsinoBasico.UtilService
        Dim pkAnoLectivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        Dim disciplinaTurma As DTODisciplinasTurmasCEF = dg.CurrentTag(Of DTODisciplinasTurmasCEF)(rowIndex)
        row.Cells(dgtHoras_Ano1.Name).Value = disciplinaTurma.CargaHoraria1Ano
        row.Cells(dgtHoras_Ano2.Name).Value = disciplinaTurma.CargaHoraria2Ano

        row.Cells(dgtTempos_Ano1.Name).Value = serviceUtil.CalculaTempoDoCurso(disciplinaTurma.CargaHoraria1Ano, pkCurso, pkAnoLectivo)
        row.Cells(dgtTempos_Ano2.Name).Value = serviceUtil.CalculaTempoDoCurso(disciplinaTurma.CargaHoraria2Ano, pkCurso, pkAnoLectivo)
    End Sub

    ''' <summary>
    ''' Zero is accepted and only negatives fail; CInt rounds first, so -0.4 becomes 0 and passes,
    ''' while -0.6 becomes -1 and fails.
    ''' </summary>
    Private Function CargaHorariaInvalida(ByVal rowIndex As Integer) As Boolean
        Dim row As DataGridViewRow = dg.Rows(rowIndex)
        Dim cargaHorariaAno1 = CInt(row.Cells(dgtHoras_Ano1.Name).Value)
        Dim cargaHorariaAno2 = CInt(row.Cells(dgtHoras_Ano2.Name).Value)
        Dim valores_Invalidos = cargaHorariaAno1 < 0 Or cargaHorariaAno2 < 0
        Return valores_Invalidos
    End Function

    ''' <summary>
    ''' Recomputes all four totals over every row on each call; CDec turns an empty cell into 0.
    ''' </summary>
    Private Sub PreencheLabelsValoresTotais()
        Cursor = Cursors.WaitCursor

        Dim totalCargaHorariaAno1 As Decimal = 0
        Dim totalCargaHorariaAno2 As Decimal = 0
        Dim totalTemposAno1 As Decimal = 0
        Dim totalTemposAno2 As Decimal = 0

        For Each row As DataGridViewRow In dg.Rows
            totalCargaHorariaAno1 += CDec(row.Cells(dgtHoras_Ano1.Name).Value)
            totalCargaHorariaAno2 += CDec(row.Cells(dgtHoras_Ano2.Name).Value)
            totalTemposAno1 += CDec(row.Cells(dgtTempos_Ano1.Name).Value)
            totalTemposAno2 += CDec(row.Cells(dgtTempos_Ano2.Name).Value)
        Next

        lblHorasAno1.Text = totalCargaHorariaAno1
        lblHorasAno2.Text = totalCargaHorariaAno2
        lblTemposAno1.Text = totalTemposAno1
        lblTemposAno2.Text = totalTemposAno2
        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Walks the control tree recursively and blanks every Label, captions included; React sets the
    ''' captions again on the next course.
    ''' </summary>
    Private Sub LimpaLabels(ByVal container As Control)
        For Each ctrl As Control In container.Controls
            If TypeOf ctrl Is Label Then
                ctrl.Text = ""
            End If
            If ctrl.HasChildren Then
                LimpaLabels(ctrl)
            End If
        Next
    End Sub

    ''' <summary>
    ''' With no rows nothing happens; the dialog's three choices call the three save methods, and
    ''' the grid is sorted by order afterwards.
    ''' </summary>
    Private Sub btGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btGravar.Click
        If dg.Rows.Count = 0 Then Exit Sub

        Using w As New JGravarOpcoesDisciplinasCursos
            AddHandler w.SaveMatrixChosen, AddressOf SaveMatrix
            AddHandler w.SaveNewMatrixOnClassesChosen, AddressOf SaveNewMatrixOnClasses
            AddHandler w.SaveWorkloadOnClassesChosen, AddressOf SaveWorkloadOnClasses
            w.PopulateForm(NivelEnsino.CEF)
            w.ShowDialog()
        End Using
        dg.SortByIntColumn(dgtOrdem, System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Copies each row's cells into its Tag DTO, then builds one record per subject pairing each
    ''' year's distribution key with its hours, and sends the whole list for the course and year in
    ''' a single call.
    ''' </summary>
    Private Sub SaveMatrix()
        savedMatrix = New List(Of MatrizDetalhadaCurso)

        For Each row As DataGridViewRow In dg.Rows
            Dim disciplinaTurma = CType(row.Tag, DTODisciplinasTurmasCEF)

            ' Hours, flags and order are read from the cells, so values edited in the grid are
            ' what gets saved.
            disciplinaTurma.CargaHoraria1Ano = Utils.CDouble(CStr(row.Cells(dgtHoras_Ano1.Name).Value))
            disciplinaTurma.CargaHoraria2Ano = Utils.CDouble(CStr(row.Cells(dgtHoras_Ano2.Name).Value))
            disciplinaTurma.MostraDisciplinaNaPauta = CBool(row.Cells(dgtchkMostraDisciplina.Name).Value)
            disciplinaTurma.MostraEmRegistosAvaliacao = CBool(row.Cells(dgtchkMostraEmRegistosAvaliacao.Name).Value)
            disciplinaTurma.Ordem = CInt(row.Cells(dgtOrdem.Name).Value)

            savedMatrix.Add(New MatrizDetalhadaCurso() With {
                                .DistribuicaoDisciplinar = {
                                        Tuple.Create(disciplinaTurma.Pk_DistribuicaoCurricular1Ano,
                                                     disciplinaTurma.CargaHoraria1Ano),
                                        Tuple.Create(disciplinaTurma.Pk_DistribuicaoCurricular2Ano,
                                                     disciplinaTurma.CargaHoraria2Ano)
                                    },
                                .MostraDisciplinaNaPauta = disciplinaTurma.MostraDisciplinaNaPauta,
                                .MostraEmRegistosAvaliacao = disciplinaTurma.MostraEmRegistosAvaliacao,
                                .Ordem = disciplinaTurma.Ordem,
                                .PK_Disciplina = disciplinaTurma.Fk_Disciplina,
                                .PK_GrupoOpcaoDisciplinar = disciplinaTurma.Fk_GrupoOpcaoDisciplinar,
                                .PK_MatrizCurricular = disciplinaTurma.Pk_MatrizCurricular,
                                .TipoAvaliacao = disciplinaTurma.FK_TipoAvaliacao
                            })
        Next

        ' Grava tudo
        With SessionHelper.GetFromSession()
            Dim service = New Service(.User.Nome, General.GetCallerIP(Me))
            service.GravarDetalhesDaMatrizDoCurso(savedMatrix, pkCurso, .AnoLectivo.Inteiro)
        End With
        dirtyWarning.IsInEditMode = False
    End Sub

    ''' <summary>
    ''' Uses the matrix kept by the last SaveMatrix, reduced to subject and option group; subjects
    ''' are written to the classes before enrolments are written to them.
    ''' </summary>
    Private Sub SaveNewMatrixOnClasses(ByVal pksTurmas As IEnumerable(Of Integer))
        With SessionHelper.GetFromSession()
            Dim turmaService As New InovarServices.EnsinoBasico.TurmaService()
            Dim matriculaService As New InovarServices.EnsinoBasico.MatriculaService()

            ' This query is deferred, so each service call enumerates savedMatrix again and builds
            ' new MatrizCurso objects.
            Dim matrixMinimal = From x In savedMatrix
                                Select New MatrizCurso() With {.PK_Disciplina = x.PK_Disciplina, .PK_GrupoOpcaoDisciplinar = x.PK_GrupoOpcaoDisciplinar}

            ' Sobre-escreve as disciplinas existentes nas turmas do curso
            turmaService.GravarNovasDisciplinasNasTurmas(pksTurmas, matrixMinimal, False, .User.Nome, General.GetCallerIP(Me))
            matriculaService.GravarMatriculasDoAnoLectivoNasDisciplinas(pksTurmas, matrixMinimal, .User.Nome, General.GetCallerIP(Me))
        End With
    End Sub

    ''' <summary>
    ''' After the course workload is written to the chosen classes, AlterouCargaHoraria is published
    ''' for this session.
    ''' </summary>
    Private Sub SaveWorkloadOnClasses(ByVal pksTurmas As IEnumerable(Of Integer))
        With SessionHelper.GetFromSession()
            Dim turmaService As New InovarServices.EnsinoBasico.TurmaService()

            ' Grava a carga horária do curso nas turmas indicadas
            turmaService.GravarCargaHorariaDoCursoNasTurmas(pksTurmas, .User.Nome, General.GetCallerIP(Me))
            Bus.Publish(New Msg.AlterouCargaHoraria(Me.SessionId))
        End With
    End Sub

    ''' <summary>
    ''' Checks for a selected row and asks the service whether the subject can be removed before
    ''' showing the confirmation, which calls ApagaDisciplinaCurriculo.
    ''' </summary>
    Private Sub btApagarDisciplina_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btApagarDisciplina.Click
        If dg.Rows.Count = 0 Or dg.CurrentRow Is Nothing Then
            MyMsg.W("Não indicou a Disciplina.")
            Exit Sub
        End If

        Dim disciplinaTurma As DTODisciplinasTurmasCEF = dg.CurrentTag(Of DTODisciplinasTurmasCEF)(-1)

        If Not sCurriculo.VerificaPodeApagarDisciplinaCurriculo(disciplinaTurma.Pk_MatrizCurricular) Then
            MyMsg.W("Não é possível eliminar esta disciplina deste Currículo.")
            Exit Sub
        End If

        MyMsg.YN("Eliminar a Disciplina '" & disciplinaTurma.NomeExtenso & "' do currículo?",
          "Eliminar Disciplina",
          AddressOf ApagaDisciplinaCurriculo)
    End Sub

    ''' <summary>
    ''' The current row is read again when the confirmation arrives; the service delete runs only
    ''' for a persisted key above zero, while the row is removed from the grid in either case.
    ''' </summary>
    Private Sub ApagaDisciplinaCurriculo()
        Cursor = Cursors.WaitCursor

        Dim disciplinaTurma As DTODisciplinasTurmasCEF = dg.CurrentTag(Of DTODisciplinasTurmasCEF)(-1)

        If disciplinaTurma.Pk_MatrizCurricular > 0 Then
            sCurriculo.ApagaDisciplinaCurriculo(disciplinaTurma.Pk_MatrizCurricular,
                                                SessionHelper.GetFromSession().User.Nome, General.GetCallerIP(Me))
        End If

        dg.Rows.Remove(dg.CurrentRow)
        dg.Update()

        If dg.Rows.Count = 0 Then
            NaoTemSeleccao()
        Else
            dg.CellSelect(dgtDisciplinas.Index, 0)
            DGCellClick(0)
        End If

        ' Other views are told the course matrix changed.
        Bus.Publish(New Msg.MenuCurso.AlterouMatrizCurricular(Me.SessionId))

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Publishes SemSeleccao for this session when the grid is left with no rows.
    ''' </summary>
    Private Sub NaoTemSeleccao()
        Bus.Publish(New Msg.MenuCurso.SemSeleccao(Me.SessionId))
    End Sub

    ''' <summary>
    ''' Clears the grid and every label, and publishes SemSeleccao.
    ''' </summary>
    Private Sub CleanAll()
        dg.Clear()
        LimpaLabels(Me)
        Bus.Publish(New Msg.MenuCurso.SemSeleccao(Me.SessionId))
    End Sub

    Private Sub btNovaDisciplina_Click(sender As Object, e As EventArgs) Handles btNovaDisciplina.Click
        ' Blocked while there are unsaved edits that the user is allowed to save.
        If VerificaPrecisaGravar() Then Exit Sub
        Using w = New JInsereDisciplinas()
            AddHandler w.EscolheuDisciplinas, AddressOf InsereNovasDisciplinas
            w.PopulateForm(pkCurso)
            w.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Refills the grid, then publishes the course click and the change messages; it marks the view
    ''' as edited so new and configuration actions ask for a save first.
    ''' </summary>
    Private Sub InsereNovasDisciplinas()
        Cursor = Cursors.WaitCursor
        PreencheDGDisciplinas()
        Bus.Publish(New Msg.MenuCursoCEF.ClicouNoCurso(Me.SessionId, pkCurso, pkNivelEnsino))
        Bus.Publish(New Msg.InseriuNovasDisciplinas(Me.SessionId))
        Bus.Publish(New Msg.MenuCurso.AlterouMatrizCurricular(Me.SessionId))
        dirtyWarning.IsInEditMode = True
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The bus identifies this handler by the session id.
    ''' </summary>
    Public ReadOnly Property Identity As String Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoCEF.ClicouNoCurso).Identity
        Get
            Return Me.SessionId
        End Get
    End Property

    ''' <summary>
    ''' Registers for the course messages and applies confp; before any React has run,
    ''' cursoComDiretor is empty and pkCurso is 0, so only confp decides here.
    ''' </summary>
    Public Sub Load(confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso) Implements IMenuCursos.Load
        Bus.Register(Of Msg.MenuCursoCEF.ClicouNoCurso)(Me)
        Me.confp = confp

        Me.btNovaDisciplina.Visible = confp.PCriar
        Me.btApagarDisciplina.Visible = confp.PApagar

        Me.btConfigurarAvaliacaoQualitativa.Visible = confp.Gravar
        Me.btGravar.Visible = confp.Gravar
        Me.btnConfDiscp.Visible = confp.Gravar

        If cursoComDiretor.Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor) Then
            btNovaDisciplina.Visible = True
            btApagarDisciplina.Visible = True
            btConfigurarAvaliacaoQualitativa.Visible = True
            btGravar.Visible = True
            btnConfDiscp.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Same unsaved-edits guard as for new subjects; the window refills the grid when it reports
    ''' changed situations.
    ''' </summary>
    Private Sub btnConfDiscp_Click(sender As Object, e As EventArgs) Handles btnConfDiscp.Click
        If VerificaPrecisaGravar() Then Exit Sub
        Dim w As New JConfigurarDisciplinasCurriculo()
        AddHandler w.SituacoesAlteradas, AddressOf PreencheDGDisciplinas
        w.PopulateForm(pkCurso)
        w.ShowDialog()
    End Sub

    Private Sub btConfigurarAvaliacaoQualitativa_Click(sender As Object, e As EventArgs) Handles btConfigurarAvaliacaoQualitativa.Click
        ' The qualitative assessment set-up is chosen by education level, not by course.
        Dim w As New JConfigurarAvaliacaoQualitativa With {._PKNivelEnsino = pkNivelEnsino}
        w.PopulateForm()
        w.ShowDialog()
    End Sub

    ''' <summary>
    ''' Returns True, after warning the user, only when edits are pending and the user may save them
    ''' (through confp.Gravar or as director); otherwise the action goes on.
    ''' </summary>
    Private Function VerificaPrecisaGravar() As Boolean

        If dirtyWarning.IsInEditMode = False Then Return False
        If Not confp.Gravar AndAlso Not cursoComDiretor.Any(Function(x) x.IDCurso = pkCurso AndAlso x.IDDiretorDeCurso = _idProfessor) Then Return False

        MyMsg.W("Precisa gravar as alterações que realizou para poder continuar senão as mesmas serão perdidas.")

        Return True
    End Function

    Private Sub DisciplinasCEF_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Connects dirty tracking to edits in dg, with btGravar as the control that warns.
        dirtyWarning.SetWarningControl(btGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(dg)
    End Sub

End Class
