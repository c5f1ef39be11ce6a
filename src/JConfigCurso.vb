' Edits one course curriculum for the session's school year. Populate loads the course and every
' discipline, then fills the grid with one row per discipline, and each row's Tag holds its DTO.
' Cell clicks open pickers whose callbacks write into that DTO and the row's cells through
' myCurrentDisciplina and DG.CurrentRow. Checkbox changes are copied straight into the DTO. Saving
' validates the rows, rebuilds the course's discipline list from the row tags, persists it and
' closes the form. Populate must run before any grid event, because the handlers rely on myCurso
' and myLDisciplinas.
Imports Gizmox.WebGUI.Forms
Imports InovarAlunos.EmbeddedResources
Imports InovarDal.DALENSINOBASICO
Imports InovarServices.EnsinoSecundario
Imports InovarServices.EnsinoSecundario.Cursos9128

Public Class JConfigCurso
    Private myCurso As Cursos9128.CursoDTO
    ''' <summary>
    ''' Holds every discipline. AddDoCurso splits it into picker lists, and RecebeDisciplina
    ''' resolves the picked id against it.
    ''' </summary>
    Private myLDisciplinas As List(Of Disciplina)
    ''' <summary>
    ''' These (id, name) lookups are loaded when the form is built. They are used both to show names
    ''' in the grid and as picker options.
    ''' </summary>
    Private myLGrupos As List(Of Tuple(Of Integer, String)) = Cursos9128.GetGruposOpcaoDisciplinar()
    Private myLTipos As List(Of Tuple(Of Integer, String)) = Cursos9128.GetTiposDisciplina()
    ''' <summary>
    ''' Set on each cell click or value change. The picker callbacks and DeleteCurrent act on it
    ''' together with DG.CurrentRow, so both must still refer to the clicked row.
    ''' </summary>
    Private myCurrentDisciplina As CursoDTO.DisciplinaDTO

    Public Sub Populate()
        myCurso = GetCurso(SessionHelper.GetFromSession().AnoLectivo.Inteiro)
        myLDisciplinas = New DisciplinaCollection().Load().GetList()
        txtNome.Text = myCurso.C.Nome
        PreencheDisciplinas()
        InovarMais.Core.Web.Style.Styler.ForceApply(Me)
    End Sub
    Private Sub PreencheDisciplinas()
        DG.Clear()
        For Each xDisciplina In myCurso.Disciplinas
            ' Rows without a MatrizCurricular get no grid row. Because the save rebuilds
            ' Disciplinas from the grid tags, these entries are dropped on save.
            If xDisciplina.MatrizCurricular Is Nothing Then Continue For
            Dim Grupo = myLGrupos.FirstOrDefault(Function(x) x.Item1 = xDisciplina.MatrizCurricular.Fk_GrupoOpcaoDisciplinar)
            ' A missing Componente is looked up with id 0. If no type has that id, the cell stays
            ' empty.
            Dim Tipo = myLTipos.FirstOrDefault(Function(x) x.Item1 = If(xDisciplina.Componente IsNot Nothing, xDisciplina.Componente.Fk_TipoDisciplina, 0))
            ' The usage check is run with 14, 15 and 16, one for each year column. A column that
            ' is in use becomes read-only with a tooltip, so its flag cannot be cleared from the
            ' grid.
            Dim UsoDisc10 As Boolean = Cursos9128.CheckDisciplinaEmUso(xDisciplina.MatrizCurricular.Pk_MatrizCurricular, 14)
            Dim UsoDisc11 As Boolean = Cursos9128.CheckDisciplinaEmUso(xDisciplina.MatrizCurricular.Pk_MatrizCurricular, 15)
            Dim UsoDisc12 As Boolean = Cursos9128.CheckDisciplinaEmUso(xDisciplina.MatrizCurricular.Pk_MatrizCurricular, 16)

            ' The values follow the grid's column order: order, name, group, type, then a blank
            ' cell before each of the three year flags, then the delete icon. This must stay in
            ' step with the designer's columns.
            Dim r = DG.Rows.Add(xDisciplina.MatrizCurricular.Ordem,
                                xDisciplina.Disciplina.NomeExtenso,
                                If(Grupo Is Nothing, "", Grupo.Item2),
                                If(Tipo Is Nothing, "", Tipo.Item2),
                                "",
                                xDisciplina.tem10,
                                "",
                                xDisciplina.tem11,
                                "",
                                xDisciplina.tem12,
                                MyResources.GetIcon(MyResourcesIcons.Eliminar)
                                )
            ' The handlers and the save read each row's DTO back from this Tag.
            DG.LastRow.Tag = xDisciplina
            DG.Rows(r).Cells(dgt10.Index).ReadOnly = UsoDisc10
            DG.Rows(r).Cells(dgt11.Index).ReadOnly = UsoDisc11
            DG.Rows(r).Cells(dgt12.Index).ReadOnly = UsoDisc12
            If UsoDisc10 Then
                DG.Rows(r).Cells(dgt10.Index).ToolTipText = "Disciplina em uso numa turma deste ano"
            End If
            If UsoDisc11 Then
                DG.Rows(r).Cells(dgt11.Index).ToolTipText = "Disciplina em uso numa turma deste ano"
            End If
            If UsoDisc12 Then
                DG.Rows(r).Cells(dgt12.Index).ToolTipText = "Disciplina em uso numa turma deste ano"
            End If
        Next
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        Dim NewDisciplina As New CursoDTO.DisciplinaDTO
        ' The order is the row count plus one. For example, with 5 rows the new row gets order 6.
        NewDisciplina.MatrizCurricular.Ordem = DG.Rows.Count + 1
        Dim Grupo = myLGrupos.FirstOrDefault(Function(x) x.Item1 = NewDisciplina.MatrizCurricular.Fk_GrupoOpcaoDisciplinar)
        Dim Tipo = myLTipos.FirstOrDefault(Function(x) x.Item1 = NewDisciplina.Componente.Fk_TipoDisciplina)

        ' A new row starts with no name and all year flags false. BadData rejects it until a
        ' discipline and at least one year are chosen.
        Dim r = DG.Rows.Add(NewDisciplina.MatrizCurricular.Ordem,
                            NewDisciplina.Disciplina.NomeExtenso,
                            "",
                            "",
                            "",
                            False,
                             "",
                            False,
                             "",
                            False,
                            MyResources.GetIcon(MyResourcesIcons.Eliminar))
        DG.LastRow.Tag = NewDisciplina
    End Sub


    Private Sub DG_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellClick
        If DG.SkipCellClick(e) Then Exit Sub
        myCurrentDisciplina = DG.Rows(e.RowIndex).Tag
        ' Only new rows can choose their discipline. Saved rows keep the one they have.
        If e.ColumnIndex = dgtDisciplina.Index AndAlso myCurrentDisciplina.MatrizCurricular.IsNew Then
            AddDoCurso()
        End If
        ' The language-group picker opens only for disciplines whose id is in the foreign-language
        ' list.
        If e.ColumnIndex = dgtGrupo.Index AndAlso myCurrentDisciplina.Disciplina.Pk_Disciplina.IsIn(Cursos9128.GetIdsDisciplinasLE().ToArray()) Then
            Using Picker As New JDisciplinaPicker()
                Picker.Populate("Escolher língua estrangeira", myLGrupos, AddressOf RecebeGrupo)
                Picker.ShowPopup()
            End Using
        End If
        If e.ColumnIndex = dgtComponente.Index Then
            Using Picker As New JDisciplinaPicker()
                Picker.Populate("Escolher componente", myLTipos, AddressOf RecebeComponente)
                Picker.ShowPopup()
            End Using
        End If
        If e.ColumnIndex = dgtDelete.Index Then
            ' Unsaved rows skip the usage check. Saved rows in use, checked without a year
            ' argument, cannot be removed.
            If Not myCurrentDisciplina.MatrizCurricular.IsNew AndAlso Cursos9128.CheckDisciplinaEmUso(myCurrentDisciplina.MatrizCurricular.Pk_MatrizCurricular) Then
                MyMsg.W("A disciplina encontra-se em uso, pelo que não poderá ser removida.")
                Exit Sub
            End If
            ' DeleteCurrent runs only if the user confirms.
            MyMsg.YN("Deseja remover a disciplina selecionada?", AddressOf DeleteCurrent)
        End If
    End Sub
    Private Sub DeleteCurrent()
        ' The matrix record is deleted from the store at once, not when Gravar is pressed.
        ' Matching entries are then removed from the course by key, and the grid row is removed
        ' through CurrentRow.
        Cursos9128.DeleteMatrizCurricular(myCurrentDisciplina.MatrizCurricular.Pk_MatrizCurricular)
        myCurso.Disciplinas.RemoveAll(Function(x) x.MatrizCurricular.Pk_MatrizCurricular = myCurrentDisciplina.MatrizCurricular.Pk_MatrizCurricular)
        DG.Rows.Remove(DG.CurrentRow)
    End Sub

    Private Sub AddDoCurso()
        Dim InIdList = Cursos9128.GetListaIdDisciplinasCursoOficial()
        Dim InList As New List(Of Tuple(Of Integer, String))
        Dim NotInList As New List(Of Tuple(Of Integer, String))
        ' Disciplines whose ids are in the official course list fill the first picker list. All
        ' the others go into the second list, offered under the "show all" label.
        myLDisciplinas.FindAll(Function(x) InIdList.Contains(x.Pk_Disciplina)).ForEach(Sub(x) InList.Add(Tuple.Create(x.Pk_Disciplina, x.NomeExtenso)))
        myLDisciplinas.FindAll(Function(x) Not InIdList.Contains(x.Pk_Disciplina)).ForEach(Sub(x) NotInList.Add(Tuple.Create(x.Pk_Disciplina, x.NomeExtenso)))
        Using Picker As New JDisciplinaPicker()
            Picker.Populate("Escolher disciplina", "Mostrar todas as disciplinas", InList, NotInList, AddressOf RecebeDisciplina)
            Picker.ShowPopup()
        End Using
    End Sub


    Private Sub RecebeDisciplina(d As Tuple(Of Integer, String))
        myCurrentDisciplina.Disciplina = myLDisciplinas.FirstOrDefault(Function(x) x.Pk_Disciplina = d.Item1)
        ' Choosing a discipline outside the foreign-language list clears any group set before, in
        ' both the DTO and the cell, so the grid and BadData's language check agree.
        If Not Cursos9128.GetIdsDisciplinasLE().Contains(d.Item1) Then
            myCurrentDisciplina.MatrizCurricular.Fk_GrupoOpcaoDisciplinar = 0
            DG.CurrentRow.Cells(dgtGrupo.Index).Value = ""
        End If
        DG.CurrentRow.Cells(dgtDisciplina.Index).Value = myCurrentDisciplina.Disciplina.NomeExtenso
    End Sub
    Private Sub RecebeGrupo(d As Tuple(Of Integer, String))
        myCurrentDisciplina.MatrizCurricular.Fk_GrupoOpcaoDisciplinar = d.Item1
        DG.CurrentRow.Cells(dgtGrupo.Index).Value = d.Item2
    End Sub

    Private Sub RecebeComponente(d As Tuple(Of Integer, String))
        ' Rows loaded without a component get one on their first pick.
        If myCurrentDisciplina.Componente Is Nothing Then
            myCurrentDisciplina.Componente = New CorrespondenciaTipoDisciplinasSecundario()
        End If
        myCurrentDisciplina.Componente.Fk_TipoDisciplina = d.Item1
        DG.CurrentRow.Cells(dgtComponente.Index).Value = d.Item2
    End Sub

    Private Sub DG_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellValueChanged
        If DG.SkipCellClick(e) Then Exit Sub
        myCurrentDisciplina = DG.Rows(e.RowIndex).Tag
        ' Only the flag of the changed column is copied into the row's DTO.
        If e.ColumnIndex = dgt10.Index Then myCurrentDisciplina.tem10 = CBool(DG.Rows(e.RowIndex).Cells(dgt10.Index).Value)
        If e.ColumnIndex = dgt11.Index Then myCurrentDisciplina.tem11 = CBool(DG.Rows(e.RowIndex).Cells(dgt11.Index).Value)
        If e.ColumnIndex = dgt12.Index Then myCurrentDisciplina.tem12 = CBool(DG.Rows(e.RowIndex).Cells(dgt12.Index).Value)
    End Sub
    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        If BadData() Then Exit Sub

        myCurso.C.Nome = txtNome.Text
        ' The course's list is replaced by the row tags in grid order, so grid deletions and new
        ' rows are what gets saved.
        myCurso.Disciplinas = DG.Rows.GetTags(Of Cursos9128.CursoDTO.DisciplinaDTO)()
        Cursos9128.Save(myCurso)
        ' The form is closed and then disposed only after a successful save.
        Close()
        Dispose()
    End Sub

    Private Function BadData() As Boolean
        Dim l As New List(Of String)
        If String.IsNullOrEmpty(txtNome.Text) Then l.Add("Nome do currículo inválido.")

        Dim lDisciplinas = DG.Rows.GetTags(Of Cursos9128.CursoDTO.DisciplinaDTO)()
        ' A row whose Disciplina is still new never had a discipline picked.
        If lDisciplinas.Any(Function(x) x.Disciplina.IsNew) Then l.Add("Existem linhas sem disciplina.")
        ' Each row needs at least one of the three year flags.
        If lDisciplinas.Any(Function(x) Not x.tem10 AndAlso Not x.tem11 AndAlso Not x.tem12) Then l.Add("Existem linhas sem distribuição.")

        ' Foreign-language disciplines need a group other than 0. RecebeDisciplina sets 0 for
        ' every other discipline.
        If lDisciplinas.Any(Function(x) Cursos9128.GetIdsDisciplinasLE().Contains(x.Disciplina.Pk_Disciplina) _
                                                            AndAlso x.MatrizCurricular.Fk_GrupoOpcaoDisciplinar = 0) Then
            l.Add("Existem disciplinas sem indicação de língua estrangeira.")
        End If

        ' All messages are joined into one warning. Returning True stops the save.
        If l.Any Then
            MyMsg.W(String.Join(Environment.NewLine, l))
            Return True
        Else
            Return False
        End If
    End Function

End Class
