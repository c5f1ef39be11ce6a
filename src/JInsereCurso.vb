' A form for inserting or editing a course. The caller runs PopulateForm, which fills the
' education-level combo, locks it when editing, and loads a level-specific child editor into
' pnlContainer. The child implements I: the Save button delegates to it, and when it raises Closed
' the form publishes a course-change message, raises CursoInserido and closes. Dirty warnings are
' disabled while the form is populated and re-enabled afterwards.
Imports Bz.Diagnostics
Imports Gizmox.WebGUI.Forms
Imports InovarDal.EnsinoBasico
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico

Public Class JInsereCurso

    Public Event CursoInserido As CursoInseridoEventHandler

    ''' <summary>
    ''' Stays True until PopulateForm has set the initial level, so the combo's change handler does
    ''' not run SetGUI a second time during population.
    ''' </summary>
    Private pInicio As Boolean = True
    Private pCursoId As Integer
    Private _idTurma As Integer = 0
    Private pCurso As String
    Private pGUIContainer As I
    Private pDirtyWarning As New WarningOnDirty()

    Private Sub JInsereCurso_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        pDirtyWarning.SetWarningControl(Me.btnSave, True)
        pDirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Public Sub PopulateForm(ByVal cursoId As Integer, nivelEnsinoId As Integer, ByVal nome As String, ByVal IDTurma As Integer)
        pDirtyWarning.SetWarningsToEnableTo(False)
        pDirtyWarning.SetOriginalWarningControlTemplate()

        pCursoId = cursoId
        pCurso = nome
        _idTurma = IDTurma
        PreencheNivelEnsino()
        ' The level can only be chosen for a new course (pCursoId = 0); an existing course keeps
        ' its level.
        cmbNivelEnsino.Enabled = pCursoId = 0
        cmbNivelEnsino.SelectedValue = nivelEnsinoId
        SetGUI(nivelEnsinoId)
        pInicio = False
        pDirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub SetGUI(nivelEnsinoId As Integer)
        ' Zero means no level is selected, so no editor is loaded and pGUIContainer keeps its
        ' previous child.
        If nivelEnsinoId = 0 Then Return

        Dim svcNvEns As New InovarServices.EnsinoBasico.TurmaServiceNovoLayout
        Dim VerificaNivel As Dictionary(Of NivelEnsino, Boolean) = svcNvEns.VerificaNivel(nivelEnsinoId)

        ' Pre-university levels use the professional editors: insertion for a new course, or
        ' portaria editing with the class id for an existing one. Every other level uses the
        ' regular editor.
        If VerificaNivel(NivelEnsino.PreUniversitario) Then
            If pCursoId = 0 Then
                ShowGUIContainer(New JInsereCursoProfissional() With {.Dock = DockStyle.Top})
            Else
                ShowGUIContainer(New JEditarPortariaCursoProfissional With {.Dock = DockStyle.Top, ._idTurma = Me._idTurma})
            End If
        Else
            ShowGUIContainer(New JInsereCursoRegular() With {.Dock = DockStyle.Top})
        End If

        pGUIContainer.PopulateForm(nivelEnsinoId, pCursoId, pCurso)
    End Sub

    Private Sub ShowGUIContainer(container As Control)
        ' Unhook the previous child before the panel disposes it, so CloseMe stays wired only to
        ' the current editor.
        If pGUIContainer IsNot Nothing Then RemoveHandler pGUIContainer.Closed, AddressOf CloseMe
        pnlContainer.DisposeChildren()
        pnlContainer.Controls.Add(container)
        container.BringToFront()
        container.Visible = True
        ' The cast throws if the control does not implement I.
        pGUIContainer = CType(container, I)
        AddHandler pGUIContainer.Closed, AddressOf CloseMe
    End Sub

#Region "Nivel Ensino"

    Private Sub PreencheNivelEnsino()
        Dim tb As New DataTable
        tb.Columns.Add("PK_NivelEnsino", GetType(Integer))
        tb.Columns.Add("Designacao", GetType(String))
        tb.AcceptChanges()
        For Each ne As DTONiveisEnsino In New GLOBAL_.UtilService().DaListaNiveisEnsino(True, Culture.GetCountry() = Culture.Country.AO, Culture.GetCountry() = Culture.Country.PK)
            tb.Rows.Add(ne.PK_NivelEnsino, ne.Designacao)
        Next
        tb.AcceptChanges()

        cmbNivelEnsino.SetDataSource(tb, "PK_NivelEnsino", "Designacao")
        cmbNivelEnsino.SelectedItem = Nothing

    End Sub

    Private Sub cmbNivelEnsino_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbNivelEnsino.SelectedValueChanged
        If pInicio Then Exit Sub
        If cmbNivelEnsino.SkipSelectedValueChanged(Of Integer)(False) Then Exit Sub
        ' With nothing selected the default 0 is passed, and SetGUI then returns early.
        SetGUI(cmbNivelEnsino.GetSelectedItem(Of Integer)("PK_NivelEnsino", 0))
    End Sub

#End Region

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' No editor exists until a nonzero level has been chosen.
        If pGUIContainer Is Nothing Then Exit Sub
        pGUIContainer.Save()
    End Sub

    Private Sub CloseMe()
        ' Listeners are notified before the form closes.
        Bus.Publish(New Msg.AlteracoesNosCursos(SessionId))
        RaiseEvent CursoInserido()
        Close()
    End Sub

    Private Sub JInsereCurso_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        DisposeHandlers()
        Dispose()
    End Sub

    ''' <summary>
    ''' Detaches every subscriber in the event's implicit CursoInseridoEvent delegate, so the closed
    ''' form keeps no references to its subscribers.
    ''' </summary>
    Private Sub DisposeHandlers()
        If CursoInseridoEvent IsNot Nothing Then
            For Each d As [Delegate] In CursoInseridoEvent.GetInvocationList()
                RemoveHandler CursoInserido, CType(d, CursoInseridoEventHandler)
            Next
        End If
    End Sub

    Public Delegate Sub CursoInseridoEventHandler()

    Public Interface I
        Event Closed()
        Sub PopulateForm(ByVal nivelEnsinoId As Integer, cursoId As Integer, nome As String)
        Sub Save()

    End Interface

End Class
