' A selection form lists Instrumento items whose Aplicavel codes include the Profissional teaching
' level code, lets the user tick them, and hands the ticked ones to listeners through the
' EscolheuInstrumentos event on save. PopulateForm must be called to build the view model and fill
' the list, while Load ties the dirty warning to the save button. Ticking items, by hand or
' through select-all, puts the warning into edit mode.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.ModelosDeInstrumentosDeAvaliacao

Public Class JSelecionarInstrumentosDeAvaliacaoPro
    Inherits FormBase

#Region "Props"
    Private vm As CriarEditarInstrumentoDeAvaliacaoVM
    Public Event EscolheuInstrumentos(l As List(Of Instrumento))

    Private dirtyWarning As New WarningOnDirty
#End Region

#Region "Initializaion"
    Public Sub PopulateForm()
        Dim s As SessionHelper = SessionHelper.GetFromSession
        ' The view model is built from the session's school year, user name and caller IP.
        vm = New CriarEditarInstrumentoDeAvaliacaoVM(s.AnoLectivo.Inteiro, s.User.Nome, General.GetCallerIP(Me))

        ' Warnings stay disabled while the list is filled and are enabled again afterwards.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Dim l = vm.GetInstrumentos
        ' Keeps an instrument only if its Aplicavel list shares at least one code with the
        ' Profissional code, so {X, Profissional} is kept and {X} is dropped.
        Dim fl = l.Where(Function(x) x.Aplicavel.Intersect({NivelDeEnsino.Profissional.Codigo}).Count > 0).ToList
        Fill(fl)

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub Fill(l As List(Of Instrumento))
        For Each inst In l
            Dim lvi As New ListViewItem
            ' The name is added as a subitem, and Tag keeps the Instrumento so the save handler
            ' can read it back.
            lvi.SubItems.Add(inst.Nome)
            lvi.Tag = inst
            lvpesos.Items.Add(lvi)
        Next
    End Sub
#End Region

#Region "Event Handlers"
    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim l As New List(Of Instrumento)

        For Each lvi As ListViewItem In lvpesos.Items
            If lvi.Checked Then
                Dim obj As Instrumento = TryCast(lvi.Tag, Instrumento)
                l.Add(obj)
            End If
        Next

        ' The list is built before the form closes and is disposed, and the event is raised last
        ' with that list.
        Close()
        Dispose()
        RaiseEvent EscolheuInstrumentos(l)
    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        ' Select-all copies its own state to every item, whether it was just ticked or cleared.
        Dim check As Boolean = cbxSelectAll.Checked
        For Each itm As ListViewItem In lvpesos.Items
            itm.Checked = check
        Next
        lvpesos.Update()
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub JSelecionarInstrumentosDeAvaliacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({Me})
    End Sub

    Private Sub lvpesos_Click(sender As Object, e As EventArgs) Handles lvpesos.Click
        lvpesos.Update()
        For Each lvi As ListViewItem In lvpesos.Items
            ' Any ticked item after a click sets edit mode, and clearing every item leaves the
            ' flag as it was.
            If lvi.Checked Then
                dirtyWarning.IsInEditMode = True
            End If
        Next
    End Sub


#End Region
End Class
