' Lists the evaluation instruments that apply to a school year's teaching level, lets the user
' tick them, and passes the ticked ones to a listener. PopulateForm builds the view model from
' session data, filters the instruments and fills the list view, with each row keeping its
' instrument in Tag. Saving gathers the checked rows' instruments, closes the form and raises
' EscolheuInstrumentos. A WarningOnDirty helper is wired up on load and set to edit mode when rows
' get checked.
Imports Gizmox.WebGUI.Forms

Public Class JSelecionarInstrumentosDeAvaliacao
    Private vm As CriarEditarInstrumentoDeAvaliacaoVM
    Public Event EscolheuInstrumentos(ByVal l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))
    Private dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm(idAno As Integer)
        vm = New CriarEditarInstrumentoDeAvaliacaoVM(SessionHelper.GetFromSession.AnoLectivo.Inteiro, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
        ' Warnings stay off while rows are added and are turned back on after Fill.
        Me.dirtyWarning.SetWarningsToEnableTo(False)
        Me.dirtyWarning.SetOriginalWarningControlTemplate()
        ' First throws if the year has no teaching level.
        Dim rm = InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.GetNivelEnsinoAno(idAno).First
        ' An instrument is kept when its Aplicavel codes contain the level's code, for example
        ' Aplicavel {A, B} with code B.
        Dim l = (From x In vm.GetInstrumentos Where x.Aplicavel.Intersect({rm.Codigo}).Count > 0).ToList
        Fill(l)
        Me.dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

    Private Sub Fill(l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))
        For Each i In l
            Dim it As New Gizmox.WebGUI.Forms.ListViewItem
            it.SubItems.Add(i.Nome)
            ' btnGravar_Click reads the instrument back from Tag.
            it.Tag = i
            lvpesos.Items.Add(it)
        Next
    End Sub


    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim instrumentos As New List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
        For Each it As ListViewItem In lvpesos.Items
            ' If no row is checked, the event is still raised with an empty list.
            If Not it.Checked Then Continue For
            Dim instrumento = (TryCast(it.Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))
            instrumentos.Add(instrumento)
        Next
        Me.Close()
        Me.Dispose()
        ' The event is raised after Close and Dispose.
        RaiseEvent EscolheuInstrumentos(instrumentos)
    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        Dim c = cbxSelectAll.Checked
        For Each it As ListViewItem In lvpesos.Items
            it.Checked = c
        Next
        lvpesos.Update()
        ' Toggling the select-all box marks the form as edited, even when it unchecks every row.
        Me.dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub JSelecionarInstrumentosDeAvaliacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.dirtyWarning.SetWarningControl(Me.btnGravar)
        Me.dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Private Sub lvpesos_Click(sender As Object, e As EventArgs) Handles lvpesos.Click
        Me.lvpesos.Update()
        ' The edit flag is only ever set here, never cleared, so unchecking every row afterwards
        ' leaves it on.
        For Each it As ListViewItem In lvpesos.Items
            If it.Checked Then
                Me.dirtyWarning.IsInEditMode = True
            End If
        Next
    End Sub

End Class
