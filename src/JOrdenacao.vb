Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico

''' <summary>
''' The order of a course's subjects (opened from JConfigurarDisciplinasCurriculo): each subject with its
''' option group and order, the order edited in the grid and saved with "G".
''' </summary>
Public Class JOrdenacao
    Inherits InovarMais.Core.Web.FormBase

    Private WithEvents DG As New Gizmox.WebGUI.Forms.DataGridView With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill, .AllowUserToAddRows = False,
                                                                     .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .Name = "DG"}
    Private ReadOnly dgtDisciplina As New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn With {.HeaderText = "Disciplina", .ReadOnly = True, .Width = 330, .Name = "dgtDisciplina"}
    Private ReadOnly dgtOrdem As New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn With {.HeaderText = "Ord.", .Width = 50, .Name = "dgtOrdem"}
    Private WithEvents BtGravar As New Gizmox.WebGUI.Forms.Button With {.Text = "G", .Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom, .Height = 28, .Name = "BtGravar"}

    Public Sub New()
        Text = "ORDENAÇÃO DAS DISCIPLINAS"
        ClientSize = New Drawing.Size(400, 420)
        DG.Columns.AddRange(dgtDisciplina, dgtOrdem)
        Controls.Add(DG)
        Controls.Add(BtGravar)
    End Sub

    Public Sub Populate(pkCurso As Integer)
        DG.Rows.Clear()
        For Each d In (New CurriculosService).DaListaDisciplinasDoCurriculo(pkCurso)
            ' A subject that belongs to an option group (FK_GrupoOpcaoDisciplinar > 0) shows the
            ' group name in brackets. For example, group "X" gives "Name (X)". The second cell
            ' holds its current order.
            Dim i = DG.Rows.Add(d.NomeDisciplina & If(d.FK_GrupoOpcaoDisciplinar > 0, " (" & d.GrupoOpcaoDisciplinar & ")", ""), d.OrdemDisciplina)
            ' The row's Tag keeps its DTO, so the save can write the edited order back into that
            ' same object.
            DG.Rows(i).Tag = d
        Next
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Dim lista As New List(Of DTODisciplinasDoCurriculo)
        ' Every row is sent to the save, edited or not. Each DTO gets the order read from its Ord.
        ' cell through Utils.CInteger.
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            Dim d = DirectCast(r.Tag, DTODisciplinasDoCurriculo)
            d.OrdemDisciplina = Utils.CInteger(r.Cells(dgtOrdem.Index).Value)
            lista.Add(d)
        Next
        ' All subjects are saved in one call, and the session user's username goes with them.
        Call (New CurriculosService).GravaActivacaoNomeReduzidoESiglaDasDisciplinas(lista, SessionHelper.GetFromSession().User.Username)
        Close()
    End Sub
End Class
