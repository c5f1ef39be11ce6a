' Drives a form for picking a school year, a source course and its disciplines, marking
' category/difficulty rows, choosing a destination course, and saving. Each selection is passed to
' the view model `vm`, which holds every choice until `btGuardar` calls `Save`. The combos fill in
' a chain: the year fills the source courses, and the course fills the disciplines grid. Clicking
' a discipline fills the category grid. `Populate` must run after load, because it creates `vm`
' and wires the chain.
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarServices.CategoriasDificuldadesApoioHelper

Partial Public Class JCopyCategoriaEDificuldades
    Inherits FormBase

    ''' <summary>
    ''' Tracks unsaved changes around `btGuardar`. The category grid sets `IsInEditMode` and a save
    ''' clears it.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty()
    Private vm As CopyCategoriaEDificuldadesVM

    Private Sub JReplicaParametros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")

        dirtyWarning.SetWarningControl(btGuardar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    ''' <summary>
    ''' Warnings stay off while the combos are bound, so filling them from code does not mark the
    ''' form dirty.
    ''' </summary>
    Public Sub Populate()
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        ' A fresh view model drops any selections made before.
        vm = New CopyCategoriaEDificuldadesVM()
        PreencheAnos()
        PreencheCursosDestino()

        ' Attached only after binding, so filling the list does not push a destination course to
        ' `vm`.
        AddHandler cmbCursoTarget.SelectedValueChanged, AddressOf SetCursoDestino

        dirtyWarning.SetWarningsToEnableTo(True)
        dirtyWarning.SetOriginalWarningControlTemplate()
    End Sub

    Private Sub PreencheAnos()
        cmbAnoLetivo.SetDataSource(vm.GetAnosLetivos(), "Key", "Value")
        AddHandler cmbAnoLetivo.SelectedValueChanged, AddressOf PreencheCursosOrigem
    End Sub

    Private Sub PreencheCursosOrigem()
        vm.SetAno(CInt(cmbAnoLetivo.SelectedValue))
        cmbCursos.SetDataSource(vm.GetCursosDoAno(), "Key", "Value")
        ' Removing before adding keeps one handler, however often the year changes.
        ' `RemoveHandler` does nothing if the handler is absent.
        RemoveHandler cmbCursos.SelectedValueChanged, AddressOf PreencheDisciplinasCurso
        AddHandler cmbCursos.SelectedValueChanged, AddressOf PreencheDisciplinasCurso
    End Sub

    Private Sub PreencheDisciplinasCurso()
        vm.SetCursoOrigem(CInt(cmbCursos.SelectedValue))
        ' The category rows belong to the previous course's disciplines, so both grids restart
        ' empty.
        DGCatDif.Clear()
        DGDisciplinas.Clear()


        For Each item In vm.GetDisciplinasDoCurso()
            ' The checkbox comes from `vm`. The tuple key in `Tag` is what the later handlers read
            ' back.
            Dim check = vm.AllChecked(item.Key.Item1, item.Key.Item2)
            DGDisciplinas.Rows.Add(check, item.Value)
            DGDisciplinas.LastRow.Tag = item.Key
        Next
    End Sub

    Private Sub PreencheCursosDestino()
        cmbCursoTarget.SetDataSource(vm.GetCursosDestino(), "Key", "Value")
    End Sub

    Private Sub PreencheCatDif()
        ' Relies on `CurrentRow` being the discipline just clicked.
        Dim tuple = CType(DGDisciplinas.CurrentRow.Tag, Tuple(Of Integer, Integer))
        DGCatDif.Clear()

        For Each param In vm.GetCategoriasDificuldades(tuple.Item1, tuple.Item2)
            ' Rows with an empty `Categoria` are never shown.
            If (String.IsNullOrEmpty(param.Categoria)) Then Continue For
            Dim check As Boolean = vm.DificuldadeCheck(param)
            DGCatDif.Rows.Add(check, param.Categoria, param.Dificuldade)
            DGCatDif.LastRow.Tag = param
        Next
    End Sub

    Private Sub PreencheCursosOrigem(sender As Object, e As EventArgs)
        PreencheCursosOrigem()
    End Sub


    Private Sub PreencheDisciplinasCurso(sender As Object, e As EventArgs)
        PreencheDisciplinasCurso()
    End Sub
    Private Sub SetCursoDestino(sender As Object, e As EventArgs)
        SetCursoDestino()
    End Sub
    Private Sub SetCursoDestino()
        vm.SetCursoDestino(CInt(cmbCursoTarget.SelectedValue))
    End Sub
    Private Sub DGDisciplinas_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGDisciplinas.CellClick
        If DGDisciplinas.SkipCellClick(e) Then Exit Sub
        PreencheCatDif()
    End Sub

    Private Sub DGDisciplinas_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGDisciplinas.CellValueChanged
        If DGDisciplinas.SkipCellClick(e) Then Exit Sub
        Dim tuple = CType(DGDisciplinas.CurrentRow.Tag, Tuple(Of Integer, Integer))
        ' Checking a discipline adds or removes all of it in one call, by its tuple key.
        If CType(DGDisciplinas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, Boolean) Then
            vm.AddDificuldade(tuple.Item1, tuple.Item2)
        Else
            vm.RemoveDificuldade(tuple.Item1, tuple.Item2)
        End If

    End Sub

    Private Sub DGDomParam_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGCatDif.CellValueChanged
        If DGCatDif.SkipCellClick(e) Then Exit Sub
        Dim param = CType(DGCatDif.CurrentRow.Tag, CopiarService.CategoriaDificuldadeDisciplina)
        If CType(DGCatDif.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, Boolean) Then
            vm.AddDificuldade(param)
        Else
            vm.RemoveDificuldade(param)
        End If

        ' Only category edits mark the form dirty.
        dirtyWarning.IsInEditMode = True

    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click
        MyMsg.W(vm.Save())
        ' Cleared whatever `Save` reported, once the message has been shown.
        dirtyWarning.IsInEditMode = False
    End Sub

End Class
