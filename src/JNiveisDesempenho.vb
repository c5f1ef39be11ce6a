' Edits the list of performance levels in a grid where each row's Tag holds its NivelDesempenho
' object, so edits are written back into that object. Loading fills rows from the service, and
' creating adds a blank row with a new object. Saving copies the cell values into the objects,
' rejects duplicate names, then saves the list and closes. The reference column opens a range
' picker whose callback stores the chosen start and end in the current row's object.
Imports InovarServices
Imports InovarServices.NiveisDesempenhoService
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Forms

Public Class JNiveisDesempenho
    Inherits FormBase

    Sub Populate()
        PreencheNiveis()
    End Sub

    Private Sub PreencheNiveis()
        dgtApagar.SetBtDeleteTemplate(False)
        DG.Clear()
        For Each x In NiveisDesempenhoService.Get
            DG.Rows.Add(x.Nivel, x.Valores(), x.Positivo)
            DG.LastRow.Tag = x
        Next
    End Sub

    Private Sub btCriar_Click(sender As Object, e As EventArgs) Handles btCriar.Click
        DG.Rows.Add()
        DG.LastRow.Tag = New NiveisDesempenhoService.NivelDesempenho
    End Sub

    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim lst As New List(Of NiveisDesempenhoService.NivelDesempenho)
        For Each r As DataGridViewRow In DG.Rows
            Dim obj As NiveisDesempenhoService.NivelDesempenho = r.Tag
            obj.Nivel = r.Cells(dgtNiveis.Name).Value
            obj.Positivo = r.Cells(ckbPositivo.Name).Value
            lst.Add(obj)
        Next

        ' Names are compared after upper-casing and stripping accents, with Nothing treated as
        ' empty, so "Médio" and "medio" count once and the distinct count falls below the list
        ' size.
        If lst.Count <> lst.Select(Function(x) If(x.Nivel, "").ToUpper.StripAccents).Distinct.Count Then
            MyMsg.W("Existe níveis de desempenho repetidos.")
            Exit Sub
        End If
        NiveisDesempenhoService.Save(lst)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub DG_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellClick
        If e.ColumnIndex = dgtApagar.Index Then
            DG.Rows.Remove(DG.Rows(e.RowIndex))
        End If
        If e.ColumnIndex = dgtReferencia.Index Then
            Dim nd As NiveisDesempenhoService.NivelDesempenho = DG.CurrentRow.Tag
            Dim frm As New JNotasSybeniaNiveis
            ' The callback writes to DG.CurrentRow, so it relies on that row still being current
            ' when the picker saves.
            frm.Populate(nd.Inicio, nd.Fim, AddressOf RecebeIntervalo)
            frm.ShowDialog()
        End If
    End Sub

    Private Sub RecebeIntervalo(inicio As Integer, fim As Integer)
        Dim nd As NiveisDesempenhoService.NivelDesempenho = DG.CurrentRow.Tag
        nd.Inicio = inicio
        nd.Fim = fim
        ' The cell only shows the range, e.g. "[5-9]"; the values that are saved are in Inicio and
        ' Fim.
        DG.CurrentRow.Cells(dgtReferencia.Index).Value = "[" & inicio & "-" & fim & "]"
    End Sub

End Class
