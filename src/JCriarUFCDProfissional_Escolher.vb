' Shows UFCD lines in a grid so the user can pick one: PopulateForm supplies the list, and
' double-clicking a row closes the form and raises EscolheuUFCD with that row's DTO.
Imports Gizmox.WebGUI.Forms
Imports InovarProfissionalDAL.DALDTOs
Imports InovarMais.Core.Web
Public Class JCriarUFCDProfissional_Escolher

    Private _LDTO As New List(Of DTOLinhaUFCD)

    Public Event EscolheuUFCD(ByVal dto As DTOLinhaUFCD)

    Private Sub PreencheUFCDS()
        Me.Cursor = Cursors.WaitCursor

        DGUfcd.Clear()

        For Each dto In _LDTO
            DGUfcd.Rows.Add(dto._CodigoUFCD, dto._UFCD, dto._CargaHorariaUnidade, dto._Referencial)
            ' The DTO is kept on the row's Tag so the double-click handler can return it.
            DGUfcd.LastRow.Tag = dto
        Next

        Me.Cursor = Cursors.Default
    End Sub

    Public Sub PopulateForm(ByVal Ldto As List(Of DTOLinhaUFCD))
        Me.Cursor = Cursors.WaitCursor

        _LDTO = Ldto
        PreencheUFCDS()
    End Sub

    Private Sub DGUfcd_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGUfcd.CellDoubleClick
        Try
            ' Header clicks give a negative row index and are ignored.
            If e.RowIndex >= 0 Then
                Dim dto As DTOLinhaUFCD = DGUfcd.Rows(e.RowIndex).Tag

                Dispose()
                Close()

                RaiseEvent EscolheuUFCD(dto)

            End If
        Catch ex As Exception
            MyMsg.W(ex.Message)
        End Try
    End Sub

End Class
