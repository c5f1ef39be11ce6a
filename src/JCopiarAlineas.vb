' A dialog for copying alineas from a chosen school year and teaching level into the level passed
' to PopulateForm and the session's current year. PopulateForm stores the target level, fills both
' dropdowns and preselects the previous year, with dirty warnings switched off meanwhile. On save,
' the selections are checked and the copy service is called. AlineasCopiadas is then raised, and
' all its handlers are detached before the form closes.
Imports InovarDal.DALIDENT

Public Class JCopiarAlineas
    Inherits InovarMais.Core.Web.FormBase

    ' Raised when the items have been copied
    Public Event AlineasCopiadas()
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Destination level for the copy. It is set only by PopulateForm, so that must run before the
    ''' save button is used.
    ''' </summary>
    Private _pkNivelEnsino As Integer

    Public Sub PopulateForm(ByVal pkNivelEnsino As Integer)
        _pkNivelEnsino = pkNivelEnsino
        ' Warnings stay off while the dropdowns are filled and preselected, so that setup is not
        ' counted as a user edit.
        dirtyWarning.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()


        FillSchoolYears()
        FillSchoolLevels()
        ' Preselects the year before the session's: a session year of 2024 selects key 2023.
        SetCurrentData(pkNivelEnsino, SessionHelper.GetFromSession.AnoLectivo.Inteiro - 1)

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

#Region "Filling dropdowns"


    ''' <summary>
    ''' Fills years dropdown
    ''' </summary>
    ''' <remarks>Takes data from current escola</remarks>
    Private Sub FillSchoolYears()
        Dim dt As New DataTable
        UiExtensions.SetStructure(dt)

        Dim lservice As New InovarServices.EnsinoBasico.AnoLectivoService
        For Each lectiveYear As AnoLectivo In lservice.DaListaAnosLectivos(ApplicationHelper.GetFromApplication.Escola.ID)
            dt.Rows.Add(lectiveYear.Ano, lectiveYear.AnoLectivoX)
        Next

        dt.AcceptChanges()
        cmbAnoLectivo.SetDataSource(dt, "Key", "Value")

        dirtyWarning.IsInEditMode = True
    End Sub
    ''' <summary>
    ''' Fills levels dropdown
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FillSchoolLevels()
        Dim dt As New DataTable
        UiExtensions.SetStructure(dt)

        Dim service As New InovarServices.GLOBAL_.UtilService
        For Each l As InovarServices.DALDTOs.DTONiveisEnsino In _
            service.DaListaNiveisEnsino(True, InovarServices.Culture.GetCountry = InovarServices.Culture.Country.Portugal, InovarServices.Culture.GetCountry = InovarServices.Culture.Country.Angola)


            dt.Rows.Add(l.PK_NivelEnsino, l.Designacao)
        Next

        dt.AcceptChanges()
        cmbNivelEnsino.SetDataSource(dt, "Key", "Value")
    End Sub

#End Region


    ''' <summary>
    ''' Sets user data in the controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCurrentData(ByVal levelID As Integer, ByVal schoolYear As Integer)
        cmbAnoLectivo.SelectedValue = schoolYear
        cmbNivelEnsino.SelectedValue = levelID
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If BadDataOn() Then Exit Sub

        Dim s As New InovarServices.EnsinoBasico.AlineasService
        Dim sess As SessionHelper = SessionHelper.GetFromSession()

        s.CopiaAlineasDoAnoLectivoENivelEnsinoEmFaltaNoDestino( _
            ApplicationHelper.GetFromApplication.Escola.ID, _
            cmbNivelEnsino.GetSelectedItem(Of Integer)("Key", 0), _
            cmbAnoLectivo.GetSelectedItem(Of Integer)("Key", 0), _
            Me._pkNivelEnsino, _
            sess.AnoLectivo.Inteiro, sess.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        ' Raised before DisposeHandlers, because detaching handlers first would mean no subscriber
        ' is notified.
        RaiseEvent AlineasCopiadas()
        DisposeHandlers()
        Close()
        Dispose()
    End Sub
    Private Function BadDataOn() As Boolean
        Dim ls As New List(Of String)
        If cmbAnoLectivo.GetSelectedItem(Of Integer)("Key", 0) = 0 Then
            ls.Add("Tem que selecionar o ano letivo.")
        End If
        If cmbNivelEnsino.GetSelectedItem(Of Integer)("Key", 0) = 0 Then
            ls.Add("Tem que selecionar o nível de ensino.")
        End If

        ' Both messages are collected first, so the user sees every missing selection at once,
        ' joined by line breaks.
        If ls.Count = 0 Then Return False
        MyMsg.W(ls, vbCrLf)
        Return True
    End Function
    Private Sub DisposeHandlers()
        ' AlineasCopiadasEvent is the backing delegate Visual Basic generates for the event. It is
        ' Nothing when no handler is attached.
        If Not (Me.AlineasCopiadasEvent Is Nothing) Then
            For Each handler As [Delegate] In Me.AlineasCopiadasEvent.GetInvocationList
                RemoveHandler Me.AlineasCopiadas, DirectCast(handler, AlineasCopiadasEventHandler)
            Next
        End If
    End Sub

    Private Sub JCopiarAlineas_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Handlers are also detached here, so closing without saving releases subscribers too.
        Me.DisposeHandlers()
        MyBase.Dispose()
    End Sub

    Private Sub JCopiarAlineas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.dirtyWarning.SetWarningControl(Me.btnSave, True)
        Me.dirtyWarning.IsInEditMode = True
    End Sub
End Class
