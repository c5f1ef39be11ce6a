' Shows disciplines in a grid and passes the double-clicked one to a callback set by Populate; the
' search box refills the grid, and a choice closes the form.
Imports ExportacaoIGEFE.IGEFEAlunosService_v2
Imports Gizmox.WebGUI.Forms
Imports IgefeLIB.Models
Imports IgefeLIB.Services

Public Class JDisciplinaIgefe
  Private myActDisciplina As Action(Of IgefeLIB.Models.Disciplina)

  Public Sub Populate(actDisc As Action(Of IgefeLIB.Models.Disciplina), filtro As String)
    myActDisciplina = actDisc
    PreencheDG()
    ' Setting the box after the first fill raises TextChanged, which rebuilds the grid with the
    ' filter applied.
    If Not String.IsNullOrEmpty(filtro) Then
      txtSearch.Text = filtro
    End If
  End Sub

  Private Sub PreencheDG()
    DG.Clear()
    Dim allDisc As New List(Of IgefeLIB.Models.Disciplina)
    allDisc.Add(DisciplinaPorModulos)

    If String.IsNullOrEmpty(txtSearch.Text) Then
      allDisc.AddRange(DisciplinasManager.GetListaDisciplinas().OrderBy(Function(x) x.des_disciplina).ToList())
    Else
      allDisc.AddRange(DisciplinasManager.SearchDisciplina(txtSearch.Text).OrderBy(Function(x) x.des_disciplina).ToList())
    End If

    ' This blank row's Tag is an empty Disciplina, not Nothing.
    DG.Rows.Add("", "")
    DG.LastRow.Tag = New IgefeLIB.Models.Disciplina

    For Each disciplina In allDisc
      Dim arrDesc = {disciplina.des_disciplina, disciplina.ano_escolar, disciplina.modalidade, disciplina.tipo_ensino}.ToList
      ' Empty parts are dropped, so "Mat", "10", "", "X" joins as "Mat / 10 / X".
      arrDesc.RemoveAll(Function(x) String.IsNullOrEmpty(x))
      DG.Rows.Add(disciplina.cod_disciplina, String.Join(" / ", arrDesc))
      DG.LastRow.Tag = disciplina
    Next
  End Sub

  Private Sub DG_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellDoubleClick
    If DG.SkipCellClick(e) Then Exit Sub
    ' The callback receives the row's Tag as set in PreencheDG.
    myActDisciplina(DG.Rows(e.RowIndex).Tag)
    Me.Close()
    Me.Dispose()
  End Sub

  Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
    PreencheDG()
  End Sub
End Class
