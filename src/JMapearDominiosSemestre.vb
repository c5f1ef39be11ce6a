' Maps each domain from the previous year to a domain of the given curriculum and school year.
' PopulateForm fills the combo column first, then adds one grid row per MapeadorDeDominio and
' stores that object in the row's Tag. A combo edit writes back into the same object, so the
' caller's list changes in place. Saving is refused while any entry still has IDDominio 0.
' Otherwise the form closes and raises MapeouDominios with the list.
Imports InovarServices.Semestres
Imports InovarServices.Semestres.Criterios
Imports InovarServices.CriteriosDeAvaliacao
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web.Extensions.UI

Public Class JMapearDominiosSemestre
    Inherits InovarMais.Core.Web.FormBase

    Public Event MapeouDominios(ByVal l As List(Of MapeadorDeDominio))
    Dim mapa As List(Of MapeadorDeDominio)
    Private dirtyWarning As New WarningOnDirty


    Public Sub PopulateForm(ByVal l As List(Of MapeadorDeDominio), ByVal idCurriculo As Integer, ByVal anoLectivo As Integer)
        ' Dirty tracking is switched off while rows are added in code, so filling the grid doesn't
        ' count as a user change. It is switched back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        mapa = l
        PreencheDominios(idCurriculo, anoLectivo)
        For Each m In mapa
            DGIntevalosNiveis.Rows.Add(New Object() {m.DominioAnoAnterior, m.IDDominio})
            DGIntevalosNiveis.LastRow.Tag = m
        Next

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheDominios(ByVal idCurriculo As Integer, ByVal anoLectivo As Integer)
        Dim tbNiveis As New DataTable
        tbNiveis.Columns.Add("ID", GetType(System.Int32))
        tbNiveis.Columns.Add("Nome", GetType(System.String))

        ' ID 0 with an empty name is the "no choice" entry, and btnGravar rejects any mapping left
        ' at that value.
        tbNiveis.Rows.Add(0, "")
        For Each kv In DominiosHelper.GetDominios(idCurriculo, anoLectivo, AppItem.Venus)
            tbNiveis.Rows.Add(kv.Key, kv.Value)
        Next

        dgtComboDominios.SetDataSource(tbNiveis, "ID", "Nome")
    End Sub

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        If mapa.Where(Function(x) x.IDDominio = 0).Count > 0 Then
            MyMsg.W("Existem dominios sem correspondencia")
            Return
        End If
        ' The form is closed before the event is raised, so handlers run after the dialog is gone.
        Me.Close() : RaiseEvent MapeouDominios(mapa)
    End Sub

    Private Sub DGIntevalosNiveis_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGIntevalosNiveis.CellValueChanged
        ' A negative RowIndex refers to the header, which has no mapping behind it.
        If e.RowIndex >= 0 Then
            Dim dgv = CType(sender, Gizmox.WebGUI.Forms.DataGridView)
            Dim dgr As Gizmox.WebGUI.Forms.DataGridViewRow = dgv.Rows(e.RowIndex)
            Dim idDominio As Integer = CInt(dgr.Cells(dgtComboDominios.Name).Value)

            ' The Tag holds the same MapeadorDeDominio object that is in mapa, so this assignment
            ' updates the list that Gravar will return.
            Dim mapeador As MapeadorDeDominio = TryCast(dgr.Tag, MapeadorDeDominio)
            mapeador.IDDominio = idDominio
        End If
    End Sub

    Private Sub JMapearDominios_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The save button is tied to the dirty tracking for the whole form.
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({Me})
    End Sub
End Class
