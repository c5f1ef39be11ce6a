' Lets the user pick assessment instruments that apply to the education level of a given year and
' hands the checked ones to whoever listens for EscolheuInstrumentos. PopulateForm builds the view
' model from session data, keeps only instruments whose Aplicavel list contains the level code,
' and fills the list view, each item carrying its instrument in Tag. btnGravar_Click gathers the
' checked items from those tags. The dirty warning is switched off while filling, so loading does
' not count as an edit.
Imports Gizmox.WebGUI.Forms
Imports INTV = Gizmox.WebGUI.Forms

Public Class JSelecionarInstrumentosDeAvaliacaoSemestre
    Inherits InovarMais.Core.Web.FormBase

    Private vm As CriarEditarInstrumentoDeAvaliacaoVM
    Event EscolheuInstrumentos(l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))


    Private dirtyWarning As WarningOnDirty = New WarningOnDirty

    ''' <summary>
    ''' Call before showing the form. Only the first level for the year is used, and First throws if
    ''' there is none.
    ''' </summary>
    Public Sub PopulateForm(idAno As Integer)
        Dim session = SessionHelper.GetFromSession()
        Me.vm = New CriarEditarInstrumentoDeAvaliacaoVM(session.AnoLectivo.Inteiro, session.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))


        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Dim niv = InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.GetNivelEnsinoAno(idAno).First
        Dim linst = (From v In vm.GetInstrumentos Where v.Aplicavel.Intersect({niv.Codigo}).Count > 0).ToList
        Fill(linst)
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub
    Private Sub Fill(l As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento))
        For Each val As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento In l
            Dim lvi As New INTV.ListViewItem
            lvi.SubItems.Add(val.Nome)
            ' btnGravar_Click reads the instrument back from Tag.
            lvi.Tag = val
            lvpesos.Items.Add(lvi)
        Next
    End Sub


    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim l = New List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)

        For Each li As INTV.ListViewItem In lvpesos.Items
            If li.Checked Then
                Dim val = TryCast(li.Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
                l.Add(val)
            End If
        Next

        ' The form is already closed and disposed when the event handlers run.
        Me.Close()
        Me.Dispose()
        RaiseEvent EscolheuInstrumentos(l)
    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        Dim isChecked = Me.cbxSelectAll.Checked
        For Each li As INTV.ListViewItem In lvpesos.Items
            li.Checked = isChecked
        Next
        Me.lvpesos.Update()
        ' Marks the form as edited even when the box clears every item.
        Me.dirtyWarning.IsInEditMode = True
    End Sub


    Private Sub JSelecionarInstrumentosDeAvaliacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(Me.btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Private Sub lvpesos_Click(sender As Object, e As EventArgs) Handles lvpesos.Click
        Me.lvpesos.Update()
        For Each li As INTV.ListViewItem In lvpesos.Items
            ' Sets edit mode only if some item is checked after the click.
            If li.Checked Then
                dirtyWarning.IsInEditMode = True
            End If

        Next
    End Sub
End Class
