' Dialog that assigns a disciplinary option group to a curriculum matrix and saves it through the
' curriculum service. PopulateForm stores the matrix key, fills the combo and preselects the
' current group. Saving closes and disposes the form.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Common.Interfaces
Imports InovarMais.Core.Web

Public Class JAlterarGrupoOpcaoDisciplinar

    Dim _pkMatriz As Integer

    Public Sub PopulateForm(ByVal pkMatrizCurricular As Integer, ByVal pkGrupoOpcaoDisciplinar As Integer)
        _pkMatriz = pkMatrizCurricular
        FillGrupoOpcaoDisciplinar()
        ' Must follow FillGrupoOpcaoDisciplinar, because a selected value can only match once the
        ' data source is loaded.
        cmbGOD.SelectedValue = pkGrupoOpcaoDisciplinar
    End Sub

    Private Sub FillGrupoOpcaoDisciplinar()
        Dim util = New InovarServices.GLOBAL_.UtilService
        cmbGOD.SetDataSource(util.Get_GrupoOpcaoDisciplinar.ToDataTable, "Key", "Value")
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' With nothing selected the click does nothing, and the dialog stays open.
        If (cmbGOD.SelectedItem IsNot Nothing) Then
            Dim cS = New InovarServices.EnsinoBasico.CurriculosService
            cS.Set_GrupoOpcaoDisciplinar(_pkMatriz, CInt(cmbGOD.SelectedValue))
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Sub JAlterarGrupoOpcaoDisciplinar_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub
End Class
