' A picker dialog that lists id and name pairs sorted by name in a grid, filters the rows as the
' user types, and passes the clicked pair to a callback. One Populate overload shows a single
' list. The other also shows a checkbox that, when checked, adds a second list. Populate must run
' first, because it stores the lists and the callback that the grid refill and the click handler
' use.
Imports Gizmox.WebGUI.Forms
Imports InoAluno.WebControls.Dialog
Imports InovarMais.Core.Web.Style
Imports InovarMais.Core.Extensions
Public Class JDisciplinaPicker
    Private myDataSource1 As List(Of Tuple(Of Integer, String))
    Private myDataSource2 As List(Of Tuple(Of Integer, String))
    Private myActPicked As Action(Of Tuple(Of Integer, String))

    Sub Populate(titulo As String, dataSource As List(Of Tuple(Of Integer, String)), picked As Action(Of Tuple(Of Integer, String)))
        lblTitulo.Text = titulo

        'Esconder o checkbox para as disciplinas "Todas" caso tenha sido passado apenas uma lista de disciplinas
        ckbMostrarTodas.Visible = False

        ' myDataSource2 is not set here, and PreencheDG never reads it because the checkbox is
        ' hidden.
        myDataSource1 = dataSource
        myActPicked = picked

        PreencheDG()

        Styler.ForceApply(Me)
    End Sub

    Sub Populate(titulo As String, extra As String, dataSource1 As List(Of Tuple(Of Integer, String)), dataSource2 As List(Of Tuple(Of Integer, String)), picked As Action(Of Tuple(Of Integer, String)))
        ckbMostrarTodas.Visible = True
        ckbMostrarTodas.Text = extra

        lblTitulo.Text = titulo

        myDataSource1 = dataSource1
        myDataSource2 = dataSource2

        myActPicked = picked

        PreencheDG()

        Styler.ForceApply(Me)
    End Sub

    Private Sub PreencheDG()
        DG.Clear()

        ' Each row's Tag keeps the whole tuple for the click handler. The first list always comes
        ' before the second, and each list is sorted on its own by name.
        For Each item In myDataSource1.OrderBy(Function(x) x.Item2)
            DG.Rows.Add(item.Item2)
            DG.LastRow.Tag = item
        Next

        If ckbMostrarTodas.Checked AndAlso ckbMostrarTodas.Visible Then
            For Each item In myDataSource2.OrderBy(Function(x) x.Item2)
                DG.Rows.Add(item.Item2)
                DG.LastRow.Tag = item
            Next
        End If
    End Sub

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        For Each row As DataGridViewRow In DG.Rows
            row.Visible = True
            If Not String.IsNullOrEmpty(txtPesquisa.Text) Then
                ' Both texts go through StripAccents and ToLower, so a search for "mat" matches a
                ' row "Matemática".
                row.Visible = row.Cells(DataGridViewTextBoxColumn1.Index).Value.ToString.StripAccents.ToLower.Contains(txtPesquisa.Text.StripAccents.ToLower)
            End If
        Next
    End Sub

    Private Sub DG_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellClick
        If DG.SkipCellClick(e) Then Return

        Dim myItem As Tuple(Of Integer, String) = DG.Rows(e.RowIndex).Tag
        ' The tuple has already been read from the Tag, so closing and disposing before the
        ' callback does not lose it.
        Me.Close()
        Me.Dispose()
        myActPicked.Invoke(myItem)
    End Sub

    Private Sub ckbMostrarTodas_CheckedChanged(sender As Object, e As EventArgs) Handles ckbMostrarTodas.CheckedChanged
        PreencheDG()
        ' Refilling shows every row again, so the current search is applied again to the new rows.
        txtPesquisa_TextChanged(txtPesquisa, EventArgs.Empty)
    End Sub
End Class
