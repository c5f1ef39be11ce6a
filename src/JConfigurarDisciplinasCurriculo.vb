' A form for setting up the subjects of one course's curriculum. PopulateForm puts each curriculum
' subject in a grid row, tags the row with the subject's DTO, and tags the approval-checkbox cell
' with an evaluation-exclusion record. Saving copies the cell values back into those tagged
' objects, stores the exclusion settings only when that column is visible, stores the subject
' settings, raises SituacoesAlteradas and closes the form. The dirty-state warning is switched off
' while rows are loaded and switched back on afterwards.
Imports System.Linq
Imports Gizmox.WebGUI.Forms
Imports InovarDal
Imports InovarDal.AlunosOrmModel
Imports InovarDal.DataAcessFactorys
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.ProvasEquivFreq
Imports ServiceStack.Text
Imports InovarServices.DALDTOs
Imports InovarMais.Core.Web.Extensions.UI

Public Class JConfigurarDisciplinasCurriculo
    Inherits FormBase

    Public Event SituacoesAlteradas()
    Dim sCurriculo As New CurriculosService
    Private _pkCurso As Integer
    Dim dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm(pkCurso As Integer)
        Me.Cursor = Cursors.WaitCursor

        _pkCurso = pkCurso

        'Desativamos o dirtyWarning, há uma dependência estática dela que dá erro nos diálogos seguintes se ela ficar ativa
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        
        Dim curso As DALENSINOBASICO.Curso = (New CurriculosService()).DaCurso(pkCurso)
        ' Which buttons and columns are visible depends only on the course's level id. The
        ' approval column appears for levels 2, 3 and 4 only.
        btOrdem.Visible = (curso.Fk_NivelEnsino = 5)
        dgtAEC.Visible = curso.Fk_NivelEnsino <= 2
        ckbAval.Visible = curso.Fk_NivelEnsino.IsIn({2, 3, 4})

        ' For example, level 2 shows both columns, so the width is 810 + 30 = 840. Level 5 shows
        ' neither, so the width is 610.
        Width = If(ckbAval.Visible, 810, 610) + If(dgtAEC.Visible, 30, 0)
        btInfo.Visible = ckbAval.Visible

        dgtOrdem.Visible = False
        If SessionHelper.GetFromSession.User.E_INOVAR() Then
            dgtOrdem.Visible = True
            ' The reduced-name column shrinks by the width of the order column, so the total width
            ' of the grid stays the same.
            dgtReduzido.Width -= dgtOrdem.Width
        End If

        Dim anoLetivo As Integer = SessionHelper.GetFromSession().AnoLectivo.Inteiro
        Dim PROV_ESP_SEC As Boolean = ApplicationHelper.GetFromApplication.Escola.Acores

        Dim isEduAdulto = curso.Codigo_Interno.IsIn({632, 633, 634})


        ' The official subjects for this level, plus id 1006, get a read-only approval cell. Users
        ' cannot mark these as not counting.
        Dim pkDisciplinaEstudoCidadania = (From x In ProvasEquivFreqService.DaDisciplinasOficiaisDoNivel(curso.Fk_NivelEnsino, anoLetivo, isEduAdulto).Values
                                          Select x.FK_Disciplina).ToList
        pkDisciplinaEstudoCidadania.Add(1006)


        Dim cfgAval = ExcluirAvaliacaoFactory.GetConfig(pkCurso, anoLetivo)

        For Each discDoCurriculo In sCurriculo.DaListaDisciplinasDoCurriculo(pkCurso)
            Dim ex = cfgAval.FirstOrDefault(Function(x) x.IdMatrizCurricular = discDoCurriculo.Pk_MatrizCurricular)
            ' If no stored record exists for this matrix entry, a new one is created for the
            ' current year. This way every approval cell carries a record that saving can write
            ' into.
            If ex Is Nothing Then ex = New AlunosOrmModel.ExcluirAvaliacao With {.IdMatrizCurricular = discDoCurriculo.Pk_MatrizCurricular, .AnoLetivo = anoLetivo}

            ' The order of these values must match the order of the grid's columns.
            Dim rowIdx As Integer = DGConfigCurriculos.Rows.Add(discDoCurriculo.NomeDisciplina, discDoCurriculo.NomeReduzido, discDoCurriculo.Sigla, discDoCurriculo.GrupoOpcaoDisciplinar, discDoCurriculo.Activo, discDoCurriculo.OrdemDisciplina, discDoCurriculo.AEC, ex.Excluir)
            Dim row = DGConfigCurriculos.Rows(rowIdx)
            row.Tag = discDoCurriculo

            Dim cell = row.Cells(ckbAval.Index)
            cell.ReadOnly = pkDisciplinaEstudoCidadania.Contains(discDoCurriculo.PK_Disciplina)
            cell.Tag = ex
        Next


        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub BtGravar_Click(sender As System.Object, e As System.EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor
        Dim discDoCurriculo As New List(Of DTODisciplinasDoCurriculo)
        Dim listaExclAval As New List(Of AlunosOrmModel.ExcluirAvaliacao)

        Dim anoLect = SessionHelper.GetFromSession().AnoLectivo.Inteiro

        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGConfigCurriculos.Rows
            Dim infoDisciplina As DTODisciplinasDoCurriculo = row.Tag
            infoDisciplina.Activo = row.Cells(dgtDiscActiva.Name).Value
            infoDisciplina.NomeReduzido = Trim(row.Cells(dgtReduzido.Name).Value)
            infoDisciplina.Sigla = Trim(row.Cells(dgtSigla.Name).Value)
            infoDisciplina.OrdemDisciplina = CInt(row.Cells(dgtOrdem.Index).Value)
            infoDisciplina.AEC = row.Cells(dgtAEC.Index).Value
            discDoCurriculo.Add(infoDisciplina)

            ' PopulateForm sets this tag on every row it adds, so saving updates or creates one
            ' record per subject.
            Dim cfgAval As AlunosOrmModel.ExcluirAvaliacao = row.Cells(ckbAval.Index).Tag
            cfgAval.Excluir = row.Cells(ckbAval.Index).Value
            listaExclAval.Add(cfgAval)
        Next

        Dim usNome = SessionHelper.GetFromSession.User.Username
        ' Exclusion values are still collected when the column is hidden, but they are only stored
        ' when it is visible.
        If ckbAval.Visible = True Then
            ExcluirAvaliacaoFactory.SaveConfig(listaExclAval, usNome, General.GetCallerIP(Me))
        End If

        sCurriculo.GravaActivacaoNomeReduzidoESiglaDasDisciplinas(discDoCurriculo, usNome)

        ' The event is raised before DisposeHandlers runs, so subscribers still receive it.
        RaiseEvent SituacoesAlteradas()

        Me.Cursor = Cursors.Default
        DisposeHandlers()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub JConfigurarDisciplinasCurriculo_FormClosing(sender As System.Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub DisposeHandlers()
        ' The event's delegate field is Nothing when no handler is attached. Each attached handler
        ' is removed one at a time so the form keeps no references to its listeners.
        If SituacoesAlteradasEvent IsNot Nothing Then
            For Each d As [Delegate] In SituacoesAlteradasEvent.GetInvocationList()
                RemoveHandler Me.SituacoesAlteradas, DirectCast(d, SituacoesAlteradasEventHandler)
            Next
        End If
    End Sub

    Private Sub JConfigurarDisciplinasCurriculo_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Enabling the save button depends on the grid's dirty state.
        dirtyWarning.SetWarningControl(BtGravar, True)

        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {DGConfigCurriculos})
    End Sub

    Private Sub btInfo_Click(sender As Object, e As EventArgs) Handles btInfo.Click
        MyMsg.W("Para apurar o averbamento em anos terminais de ciclo todas as disciplinas contam, exceto as que forem assinaladas como não contando para aprovação." + _
                Environment.NewLine + _
                "Disciplinas da matriz oficial do currículo não podem ser desconsideradas.")
    End Sub

    Private Sub btOrdem_Click(sender As Object, e As EventArgs) Handles btOrdem.Click
        Me.Close()
        Me.Dispose()
        Using jordenacao As New JOrdenacao
            jordenacao.ShowDialog()
            jordenacao.Populate(_pkCurso)
        End Using
    End Sub

    Private Sub chkTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodos.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        ' The grid is hidden during the bulk change so it does not redraw on every row.
        DGConfigCurriculos.Visible = False
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGConfigCurriculos.Rows
            ' Read-only activation cells keep their current value.
            If Not (row.Cells(dgtDiscActiva.Name).ReadOnly) Then
                row.Cells(dgtDiscActiva.Name).Value = chkTodos.Checked
            End If
        Next
        DGConfigCurriculos.Visible = True
        ' Values set from code do not count as edits, so the form is marked as dirty by hand.
        dirtyWarning.IsInEditMode = True
        Me.Cursor = Cursors.Default
    End Sub
End Class
