Imports InovarMais.Core
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports galnevex.PresentationHelper
Imports galnevex.PresentationHelper.Extensions

Public Class JCopyParametrosEDominios
    Inherits FormBase

    Private dirtyWarning As New WarningOnDirty
    Private vm As CopyParametrosEDominiosVM
    Private _app As AppItem = AppItem.GestaoCurricular

    Public Sub Populate(app As InovarMais.Core.Shared.AppItem)
        ' Warnings stay off while the combos are filled, so the initial data binding does not mark
        ' the form as changed.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        _app = app
        vm = New CopyParametrosEDominiosVM(_app)
        PreencheAnos()
        PreencheCursosDestino()

        ' Attached only after the target combo is bound, so binding itself does not call
        ' SetCursoDestino.
        AddHandler cmbCursoTarget.SelectedValueChanged, Sub(a, b) SetCursoDestino()

        dirtyWarning.SetWarningsToEnableTo(True)
        dirtyWarning.SetOriginalWarningControlTemplate()
    End Sub

    Private Sub SetCursoDestino()
        Dim currentKey = cmbCursoTarget.SelectedValue
        Dim numeroOfertaCurso = DirectCast(cmbCursoTarget.SelectedItem, DataRowView).[Try](Of Integer)("NumeroOfertaCurso", 0)

        vm.SetCursoDestino(currentKey, numeroOfertaCurso)
    End Sub

    Private Sub PreencheAnos()
        cmbAnoLetivo.SetDataSource(vm.GetAnosLetivos, "Key", "Value")
        ' Attached after binding, so the source course list is refreshed only when the user
        ' changes the year.
        AddHandler cmbAnoLetivo.SelectedValueChanged, Sub(a, b) PreencheCursosOrigem()
        AddHandler cmbCursos.SelectedValueChanged, Sub(a, b) PreencheDisciplinasCurso()
    End Sub

    Private Sub PreencheCursosOrigem()
        vm.SetAno(cmbAnoLetivo.SelectedValue)
        cmbCursos.SetDataSource(vm.GetCursos(False), "Key", "Value")

    End Sub

    Private Sub PreencheCursosDestino()
        cmbCursoTarget.SetDataSource(vm.GetCursos(True), "Key", "Value")
    End Sub

    Private Sub PreencheDisciplinasCurso()
        ' With no source course picked, the view model gets course 0 and the grids keep their
        ' rows.
        If cmbCursos.SelectedValue Is Nothing Then
            vm.SetCursoOrigem(0, 0)
            Exit Sub
        End If

        Dim currentKey = cmbCursos.SelectedValue
        Dim numeroOfertaCurso = DirectCast(cmbCursos.SelectedItem, DataRowView).[Try](Of Integer)("NumeroOfertaCurso", 0)

        vm.SetCursoOrigem(currentKey, numeroOfertaCurso)

        DGDomParam.Clear()
        DGDisciplinas.Clear()

        For Each kvp In vm.GetDisciplinasDoCurso
            Dim allChecked = vm.AllChecked(kvp.Key)
            DGDisciplinas.Rows.Add(allChecked, kvp.Value)
            ' The row Tag holds the discipline key, which the click and value-changed handlers
            ' read back.
            DGDisciplinas.LastRow.Tag = kvp.Key
        Next
    End Sub

    Private Sub DGDisciplinas_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGDisciplinas.CellClick
        If DGDisciplinas.SkipCellClick(e) Then Exit Sub
        PreenchePeD()
    End Sub

    Private Sub PreenchePeD()
        Dim disc = CInt(DGDisciplinas.CurrentRow.Tag)

        DGDomParam.Clear()

        For Each pd In vm.GetParametrosEDominio(disc)
            Dim check As Boolean = vm.ParametroCheck(pd)
            DGDomParam.Rows.Add(check, pd.Parametro, pd.DescricaoArea)
            ' The row Tag holds the whole parameter record, so a tick can be mapped back to it.
            DGDomParam.LastRow.Tag = pd
        Next
    End Sub

    Private Sub DGDisciplinas_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGDisciplinas.CellValueChanged
        If DGDisciplinas.SkipCellClick(e) Then Exit Sub

        Dim disc = CInt(DGDisciplinas.CurrentRow.Tag)

        ' Ticking a discipline adds or removes all of its parameters through the view model.
        If DGDisciplinas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
            vm.AddParam(disc)
        Else
            vm.RemoveParam(disc)
        End If
    End Sub

    Private Sub DGDomParam_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGDomParam.CellValueChanged
        If DGDomParam.SkipCellClick(e) Then Exit Sub

        Dim pd = DirectCast(DGDomParam.CurrentRow.Tag, CopyParametrosEDominiosService.rParametroEDominio)

        If DGDomParam.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
            vm.AddParam(pd)
        Else
            vm.RemoveParam(pd)
        End If

        ' Parameter ticks mark the form as changed, and saving clears it again.
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click
        MyMsg.W(vm.Save)
        dirtyWarning.IsInEditMode = False
    End Sub

    Private Sub JReplicaParametros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarning.SetWarningControl(btGuardar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

End Class
