' Presents a save dialog offering three choices: save only the matrix, or also apply either the
' new matrix or the workload to chosen classes. The host subscribes to the three events. Save
' raises SaveMatrixChosen first and then, for the class options after a yes/no prompt, the event
' carrying the checked classes' PKs, before closing. The class grid is filled once from the levels
' given to PopulateForm, so PopulateForm must run before option two or three is picked. Closing
' detaches every subscribed handler.
Option Strict On
Option Explicit On
Option Infer Off

Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico

Public Class JGravarOpcoesDisciplinasCursos

    Public Event SaveMatrixChosen()
    ''' <summary>
    ''' Both class events carry the PK_Turma of each checked grid row and are raised only after
    ''' SaveMatrixChosen.
    ''' </summary>
    Public Event SaveNewMatrixOnClassesChosen(ByVal pksTurmas As IEnumerable(Of Int32))
    Public Event SaveWorkloadOnClassesChosen(ByVal pksTurmas As IEnumerable(Of Int32))

    Private _niveis() As NivelEnsino
    Dim dirtyWarning As New WarningOnDirty
    Public Sub PopulateForm(ByVal ParamArray nivel() As NivelEnsino)
        ' Warnings are switched off while the levels are stored and switched back on afterwards.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        _niveis = nivel
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

#Region " -- Saves -- "

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Runs the first case whose radio button is checked; with none checked nothing happens and
        ' the dialog stays open.
        Select Case True
            Case rbtnOpUm.Checked
                SaveMatrix()
                DisposeMe()
            Case rbtnOpDois.Checked
                ' The save routine is handed to the yes/no prompt as its callback, and this branch
                ' does not close the dialog itself.
                MyMsg.YN(
                    "Aplicar alterações nas turmas selecionadas?",
                    AddressOf SaveNewMatrixOnClasses
                )
            Case rbtnOpTres.Checked
                MyMsg.YN(
                    "Aplicar alterações nas turmas selecionadas?",
                    AddressOf SaveWorkloadOnClasses
                )
        End Select
    End Sub

    Private Sub SaveMatrix()
        RaiseEvent SaveMatrixChosen()
    End Sub

    Private Sub SaveNewMatrixOnClasses()
        ' The matrix event goes out before the class event, so subscribers always receive them in
        ' that order.
        SaveMatrix()
        RaiseEvent SaveNewMatrixOnClassesChosen(
            GetChosenClassesIDs()
        )
        DisposeMe()
    End Sub

    Private Sub SaveWorkloadOnClasses()
        SaveMatrix()
        RaiseEvent SaveWorkloadOnClassesChosen(
            GetChosenClassesIDs()
        )
        DisposeMe()

    End Sub

#End Region

#Region " -- Helpers -- "

    Private Sub LetUserSetWhichClassesGoingReceiveChanges()
        pnlTurmas.Visible = True
        ' Loads only once, so switching between options two and three keeps the existing rows and
        ' their check marks.
        If DG.Rows.Count > 0 Then Exit Sub
        Dim maniDalService As New TurmaService()
        Dim IDEscola As Int32 = ApplicationHelper.GetFromApplication().Escola.ID
        Dim IDAno As Int32 = SessionHelper.GetFromSession().AnoLectivo.Inteiro
        For Each nivelEnsino As NivelEnsino In _niveis
            For Each turma As DTOTurmas In maniDalService.DaListaTurmas(IDEscola, IDAno, nivelEnsino)
                Dim c As Int32 = DG.Rows.Add()
                ' "ano" is removed case-sensitively and trimmed, e.g. year "7º ano", class "A",
                ' school "Sede" gives "7º A / Sede".
                DG.AddValue(c, dgtTurma.Index, "{0} {1} / {2}".FormatWith(turma.NomeAnoEscolarFinal.Replace("ano", String.Empty).Trim, turma.NomeTurma, turma.NomeEscola))
                ' Every class starts checked.
                DG.AddValue(c, dgtchk.Index, True)
                ' GetChosenClassesIDs reads this DTO back to get the PK.
                DG.Rows(c).Tag = turma
            Next
        Next
    End Sub

    ''' <summary>
    ''' Returns PKs in grid order; the list is empty when nothing is checked or the grid was never
    ''' filled.
    ''' </summary>
    Private Function GetChosenClassesIDs() As IEnumerable(Of Int32)
        Dim result As New List(Of Int32)
        For Each grow As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            Dim classFromRow As DTOTurmas = CType(grow.Tag, DTOTurmas)
            If CBool(grow.Cells(dgtchk.Index).Value) Then
                result.Add(classFromRow.PK_Turma)
            End If
        Next
        Return result
    End Function

    Private Sub rbtnOpUm_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnOpUm.CheckedChanged
        ' Hides the panel without clearing its rows.
        pnlTurmas.Visible = False
    End Sub

    Private Sub rbtnOp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnOpDois.CheckedChanged, rbtnOpTres.CheckedChanged
        ' Both buttons fire on uncheck as well, so only the one that became checked loads the
        ' grid.
        If CType(sender, Gizmox.WebGUI.Forms.RadioButton).Checked = True Then LetUserSetWhichClassesGoingReceiveChanges()
    End Sub

    Private Sub chkTodas_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTodas.CheckedChanged
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            ' Overwrites every row's individual choice.
            row.Cells(dgtchk.Index).Value = chkTodas.Checked
        Next
    End Sub

#End Region

    Private Sub DisposeHandlers()
        If SaveMatrixChosenEvent IsNot Nothing Then
            ' Each event's backing field, named after the event plus "Event", holds the combined
            ' delegate; removing each part leaves it Nothing.
            For Each del As [Delegate] In SaveMatrixChosenEvent.GetInvocationList()
                RemoveHandler SaveMatrixChosen, CType(del, SaveMatrixChosenEventHandler)
            Next
        End If
        If SaveNewMatrixOnClassesChosenEvent IsNot Nothing Then
            For Each del As [Delegate] In SaveNewMatrixOnClassesChosenEvent.GetInvocationList()
                RemoveHandler SaveNewMatrixOnClassesChosen, CType(del, SaveNewMatrixOnClassesChosenEventHandler)
            Next
        End If
        If SaveWorkloadOnClassesChosenEvent IsNot Nothing Then
            For Each del As [Delegate] In SaveWorkloadOnClassesChosenEvent.GetInvocationList()
                RemoveHandler SaveWorkloadOnClassesChosen, CType(del, SaveWorkloadOnClassesChosenEventHandler)
            Next
        End If
    End Sub

    Private Sub JGravarOpcoesDisciplinasCursos_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DisposeHandlers()
        MyBase.Dispose()
    End Sub

    Private Sub DisposeMe()
        Me.Close()
        MyBase.Dispose()
        ' Handlers are detached only after the events were raised, so no pending notification is
        ' cut off.
        DisposeHandlers()
    End Sub

    Private Sub JGravarOpcoesDisciplinasCursos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers Save and options two and three with the dirty-state warning.
        dirtyWarning.SetWarningControl(btnSave, False)
        dirtyWarning.SetControlsToHandlerWhenDirty(rbtnOpDois, rbtnOpTres)
    End Sub
End Class
