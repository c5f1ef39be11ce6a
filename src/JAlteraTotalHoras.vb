' Dialog that shows a curriculum matrix's discipline and total hour load, lets the user edit the
' load, saves it through the curriculum service and raises AlterouCarga with the saved value.
' PopulateForm must run first to set the matrix key that the save uses. Load registers the form
' with the dirty-state warning and ties it to BtGravar. Pressing Enter in the text box takes the
' same save path. Closing removes every AlterouCarga subscriber and disposes the form.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Common.Interfaces
Imports InovarMais.Core.Web

Public Class JAlteraTotalHoras
    Public Event AlterouCarga(carga As Double)
    Private sCurriculo As New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
    Private _pkmatrizcurricular As Integer
    Private dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm(ByVal pkmatrizcurricular As Integer)
        ' Warnings are off while the fields are filled and turned back on afterwards, so loading
        ' values does not count as a user edit.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        _pkmatrizcurricular = pkmatrizcurricular
        ' The returned pair carries the total load in Key and the discipline text in Value.
        Dim CargaHoraria = sCurriculo.DaDisciplinaECargaTotalPelaMatrizCurricular(pkmatrizcurricular)
        lbldiscp.Text = CargaHoraria.Value
        txtcarga.Text = CStr(CargaHoraria.Key)

        txtcarga.Focus()

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor

        Dim cargatotal = Utils.CDouble(Me.txtcarga.Text)

        sCurriculo.GravaCargaHorariaNaMatriz(_pkmatrizcurricular, cargatotal)

        ' Listeners receive the parsed value that was stored, not the raw text.
        RaiseEvent AlterouCarga(cargatotal)

        Me.Cursor = Cursors.Default
        DisposeHandlers()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub JAlteraTotalHoras_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        DisposeHandlers()
        Me.Dispose()
    End Sub

    Private Sub txtcarga_EnterKeyDown(objSender As Object, objArgs As KeyEventArgs) Handles txtcarga.EnterKeyDown
        BtGravar.PerformClick()
    End Sub

    ''' <summary>
    ''' Walks the invocation list and detaches each handler, so the disposed form holds no
    ''' references to its subscribers.
    ''' </summary>
    Private Sub DisposeHandlers()
        If AlterouCargaEvent IsNot Nothing Then
            For Each d As [Delegate] In AlterouCargaEvent.GetInvocationList()
                RemoveHandler AlterouCarga, DirectCast(d, AlterouCargaEventHandler)
            Next
        End If
    End Sub

    Private Sub JAlteraTotalHoras_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me})
        dirtyWarning.SetWarningControl(BtGravar, True)
    End Sub
End Class
