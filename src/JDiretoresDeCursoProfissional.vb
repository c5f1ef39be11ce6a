' Lets the user pick a course director professor for each of three classes (first, second and
' third year) of a course. The caller sets NomeCurso and idTurma1 to idTurma3, then calls
' PopulateForm. PopulateForm loads the three Turma records, fills three combos with the school's
' professors and preselects the current directors. btGravar writes the choices back to the
' existing records, raises GravouDados and closes the form. WarningOnDirty is hooked to every
' control on Load and paused while the form is filled.
Imports System.ComponentModel
Imports Gizmox.WebGUI.Forms
Imports InovarProfissionalDAL.DALDTOs
Imports InovarProfissionalDAL.DAL

Public Class JDiretoresDeCursoProfissional

    ''' <summary>
    ''' Rows are a blank row with key 0, then the school's professors, then any ids in lIdProfs that
    ''' are not among them, with each name fetched on its own. For example, school professors {5,7}
    ''' and directors {7,9} give rows 0, 5, 7 and 9.
    ''' </summary>
    Private Sub PreencheComboProfessores(ByVal lIdProfs As List(Of Integer))
        Dim idEscola = ApplicationHelper.GetFromApplication().Escola.ID
        Dim dtProfessores As New DataTable
        dtProfessores.Columns.Add("PK_Professor", GetType(Integer))
        dtProfessores.Columns.Add("Professor", GetType(String))
        dtProfessores.AcceptChanges()
        ' The blank row with key 0 gives each combo an empty choice.
        dtProfessores.Rows.Add(0, " ")
        dtProfessores.AcceptChanges()

        Dim lProfs = ServicoProfessor.DaListaProfessores(idEscola)

        For Each prof In lProfs
            dtProfessores.Rows.Add(prof.PK_Professor, prof.Nome)
            dtProfessores.AcceptChanges()
        Next

        ' A current director who is not in the school's list still gets a row, so the preselection
        ' in PopulateForm can find it.
        For Each idProfessor In lIdProfs
            If Not lProfs.Any(Function(x) x.PK_Professor = idProfessor) Then
                dtProfessores.Rows.Add(idProfessor, ServicoProfessor.GetNomeProfessor(idProfessor))
            End If
        Next

        Gui.FillCombo(cmbDirectorCurso1Ano, dtProfessores.Sort("Professor", True).ToTable, "Professor", "Pk_Professor")
        cmbDirectorCurso1Ano.SelectedItem = Nothing
        ' Copy gives the second and third combos their own DataTable instance rather than a shared
        ' one.
        Gui.FillCombo(cmbDirectorCurso2Ano, dtProfessores.Sort("Professor", True).ToTable.Copy, "Professor", "Pk_Professor")
        cmbDirectorCurso2Ano.SelectedItem = Nothing
        Gui.FillCombo(cmbDirectorCurso3Ano, dtProfessores.Sort("Professor", True).ToTable.Copy, "Professor", "Pk_Professor")
        cmbDirectorCurso3Ano.SelectedItem = Nothing
    End Sub

    Public Sub PopulateForm()
        Me.Cursor = Cursors.WaitCursor
        ' Dirty warnings stay off while the combos are filled and preselected, so loading does not
        ' count as a user edit. They are turned back on once loading ends.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        lblNomeCurso.Text = NomeCurso
        Dim Turma1 = New Turma(idTurma1)
        Dim Turma2 = New Turma(idTurma2)
        Dim Turma3 = New Turma(idTurma3)

        Dim lIdDiretores As List(Of Integer)
        lIdDiretores = {Turma1.Fk_ProfessorDirectorCurso, Turma2.Fk_ProfessorDirectorCurso, Turma3.Fk_ProfessorDirectorCurso}.ToList
        ' Zero ids are dropped so no name lookup is made for 0, which already has the blank row.
        lIdDiretores.RemoveAll(Function(x) x = 0)

        PreencheComboProfessores(lIdDiretores)

        ' A selection is set only when the record flags a director, so the other combos stay
        ' cleared.
        If Turma1.Fk_ProfessorDirectorCursoHasValue Then
            cmbDirectorCurso1Ano.SelectedValue = Turma1.Fk_ProfessorDirectorCurso
        End If
        If Turma2.Fk_ProfessorDirectorCursoHasValue Then
            cmbDirectorCurso2Ano.SelectedValue = Turma2.Fk_ProfessorDirectorCurso
        End If
        If Turma3.Fk_ProfessorDirectorCursoHasValue Then
            cmbDirectorCurso3Ano.SelectedValue = Turma3.Fk_ProfessorDirectorCurso
        End If

        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Cursors.Default
    End Sub

#Region "Field Declarations"

    Private ServicoProfessor As New InovarProfissionalDAL.DAL.ProfessorService
    Private dirtyWarning As New WarningOnDirty

#End Region

#Region "Events"

    Public Event GravouDados()

#End Region

#Region "Properties"

    Public Property NomeCurso As String

    <Browsable(False)>
    Public Property idTurma1 As Integer

    <Browsable(False)>
    Public Property idTurma2 As Integer

    <Browsable(False)>
    Public Property idTurma3 As Integer

#End Region

#Region "DisposeHandlers"
    ''' <summary>
    ''' Destrói os handler dinâmicos criados no form
    ''' </summary>
    Private Sub DisposeHandlers()

        ' GravouDadosEvent is the event's backing delegate. Each subscriber is removed, so the
        ' closed form holds no references to its listeners.
        If Not GravouDadosEvent Is Nothing Then
            For Each d As [Delegate] In GravouDadosEvent.GetInvocationList()
                RemoveHandler GravouDados, DirectCast(d, GravouDadosEventHandler)
            Next
        End If

    End Sub
#End Region

    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        Dim Turma1 = New Turma(idTurma1)
        ' Only records that already exist are updated. An id that gives a new Turma is skipped
        ' rather than created.
        If Not Turma1.IsNew Then
            ' An empty combo clears the director through the HasValue flag. Otherwise the selected
            ' key is stored.
            If cmbDirectorCurso1Ano.SelectedItem Is Nothing Then
                Turma1.Fk_ProfessorDirectorCursoHasValue = False
            Else
                Turma1.Fk_ProfessorDirectorCurso = CInt(cmbDirectorCurso1Ano.SelectedValue)
            End If
            Turma1.Save()
        End If

        Dim Turma2 = New Turma(idTurma2)
        If Not Turma2.IsNew Then
            If cmbDirectorCurso2Ano.SelectedItem Is Nothing Then
                Turma2.Fk_ProfessorDirectorCursoHasValue = False
            Else
                Turma2.Fk_ProfessorDirectorCurso = CInt(cmbDirectorCurso2Ano.SelectedValue)
            End If
            Turma2.Save()
        End If

        Dim Turma3 = New Turma(idTurma3)
        If Not Turma3.IsNew Then
            If cmbDirectorCurso3Ano.SelectedItem Is Nothing Then
                Turma3.Fk_ProfessorDirectorCursoHasValue = False
            Else
                Turma3.Fk_ProfessorDirectorCurso = CInt(cmbDirectorCurso3Ano.SelectedValue)
            End If
            Turma3.Save()

        End If

        ' Listeners are told only after all three saves, just before the form closes.
        RaiseEvent GravouDados()

        Me.Close()
    End Sub

    Private Sub JDirectoresDeCursoProfissional_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub JDirectoresDeCurso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' btGravar is registered as the control the warning logic tracks, and every control on the
        ' form is hooked for changes.
        dirtyWarning.SetWarningControl(btGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
