' Lists the school's non-CEF courses for the current school year, each with an active checkbox,
' and saves only the states the user changed. PopulateForm must run before saving: it fills the
' grid and records each course's initial state. Dirty warnings are switched off while the grid
' fills, so loading does not mark the form as changed. After saving, the form raises
' AlteracaoCursos, publishes a bus message, detaches its listeners and closes.
Imports Gizmox.WebGUI.Forms
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarMais.Core
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.DALDTOs
Imports InovarServices.EmbeddedResources

Public Class JConfigurarCursos
    Inherits Web.FormBase

    Public Event AlteracaoCursos()
    Dim dirtyWarning As New WarningOnDirty

    ''' <summary>
    ''' Keyed by PK_Curso and filled alongside the grid rows; the save handler looks up every row's
    ''' course here.
    ''' </summary>
    Private _original As New Dictionary(Of Integer, Boolean)

    Public Sub PopulateForm()
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Me.Cursor = Cursors.WaitCursor
        PreencheDG()
        Me.Cursor = Cursors.Default
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheDG()
        DGCursos.Clear()

        For Each oCurso In (New CurriculosServiceNovoLayout).DaListaNivelEnsinoECursos(ApplicationHelper.GetFromApplication.Escola.ID, True, ApplicationHelper.GetFromApplication.Escola.Acores, False, SessionHelper.GetFromSession.AnoLectivo.Inteiro).Where(Function(x) x.CEF = False)

            Dim descricao As String = String.Concat(oCurso.DesignacaoNivelEnsino, " / ", oCurso.DecretoLei)

            ' The grid shows "active", which is the inverse of the stored Desactivado flag.
            Dim estado = Not oCurso.Desactivado

            DGCursos.Rows.Add(descricao, estado)

            ' The row keeps its DTO so the save handler can recover PK_Curso.
            DGCursos.LastRow.Tag = oCurso

            _original(oCurso.PK_Curso) = estado
        Next


    End Sub

    Private Sub JConfigurarCursos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        DisposeHandlers()
        Me.Dispose()
    End Sub


    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor
        Dim alterado As New Dictionary(Of Integer, Boolean)

        For Each r As DataGridViewRow In DGCursos.Rows

            Dim cb = DirectCast(r.Tag, DTOCursos)

            Dim estado As Boolean = CBool(r.Cells(dgtchkActivo.Name).Value)

            ' For example, a course loaded as active and then unticked gives alterado(pk) = False;
            ' an untouched grid sends an empty dictionary.
            If _original(cb.PK_Curso) <> estado Then
                alterado(cb.PK_Curso) = estado
            End If

        Next

        Dim oser As New CurriculosServiceNovoLayout
        Dim sessions = SessionHelper.GetFromSession

        oser.AlteraEstadoCursos(alterado, sessions.AnoLectivo.Inteiro, sessions.User.Nome, Web.Extensions.UI.General.GetCallerIP(Me))
        Me.Cursor = Cursors.Default
        RaiseEvent AlteracaoCursos()
        Bus.Publish(New EnsinoBasico.Msg.AlterouActivacaoCursos(Me.SessionId))
        DisposeHandlers()
        Me.Close()
        Me.Dispose()

    End Sub


    Private Sub DisposeHandlers()
        ' Drops every subscriber so the disposed form keeps no references to its listeners.
        If AlteracaoCursosEvent IsNot Nothing Then
            For Each d As [Delegate] In AlteracaoCursosEvent.GetInvocationList
                RemoveHandler AlteracaoCursos, DirectCast(d, AlteracaoCursosEventHandler)
            Next
        End If
    End Sub

    Private Sub JConfigurarCursos_Load(sender As Object, e As EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(DGCursos)
    End Sub

End Class
