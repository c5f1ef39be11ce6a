Imports Gizmox.WebGUI.Forms
Imports InovarServices.CriteriosDeAvaliacao
Imports InovarMais.Core.Shared

''' <summary>
''' Copying last year's criteria: each domain of last year's criteria is matched to a domain of this year (grid combo).
''' "G" hands the matches on (MapeouDominios) once every domain has one.
''' </summary>
Public Class JMapearDominios
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' The event carries the same MapeadorDeDominio objects that were passed in. The grid has
    ''' already written its choices into their IDDominio.
    ''' </summary>
    Public Event MapeouDominios(ByVal l As List(Of MapeadorDeDominio))
    Private mapa As List(Of MapeadorDeDominio)

    Friend WithEvents DG As New DataGridView With {.Name = "DG", .Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False}
    Friend WithEvents dgtDominioAnterior As New DataGridViewTextBoxColumn With {.Name = "dgtDominioAnterior", .HeaderText = "Domínio do ano anterior", .ReadOnly = True, .Width = 220}
    Friend WithEvents dgtComboDominios As New DataGridViewComboBoxColumn With {.Name = "dgtComboDominios", .HeaderText = "Domínio", .Width = 220}
    Friend WithEvents btnGravar As New Button With {.Name = "btnGravar", .Text = "G", .Dock = DockStyle.Bottom, .Height = 28}

    Public Sub New()
        Me.Text = "FAZER CORRESPONDÊNCIA DOMÍNIOS"
        Me.ClientSize = New Drawing.Size(460, 260)
        DG.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {dgtDominioAnterior, dgtComboDominios})
        Me.Controls.Add(DG)
        Me.Controls.Add(btnGravar)
    End Sub

    Public Sub PopulateForm(ByVal l As List(Of MapeadorDeDominio), ByVal idCurriculo As Integer, ByVal anoLectivo As Integer)
        mapa = l
        Dim dominios As New DataTable
        dominios.Columns.Add("ID", GetType(Integer))
        dominios.Columns.Add("Nome", GetType(String))
        ' Row ID 0 with an empty name is the "no match" choice. An entry left at 0 blocks
        ' btnGravar_Click.
        dominios.Rows.Add(0, "")
        ' The combo offers the domains of the given curriculum and school year for the secondary
        ' app.
        For Each kv In DominiosHelper.GetDominios(idCurriculo, anoLectivo, AppItem.Inovar_Mais_Secundario)
            dominios.Rows.Add(kv.Key, kv.Value)
        Next
        dgtComboDominios.SetDataSource(dominios, "ID", "Nome")
        For Each m In mapa
            ' Each row shows last year's domain and preselects the entry's current IDDominio, so a
            ' match found earlier appears already chosen.
            DG.Rows.Add(m.DominioAnoAnterior, m.IDDominio)
            ' The Tag ties the row to its entry, so that a combo change updates that object
            ' directly.
            DG.LastRow.Tag = m
        Next
    End Sub

    Private Sub DG_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellValueChanged
        If e.RowIndex < 0 OrElse e.ColumnIndex <> dgtComboDominios.Index Then Exit Sub
        Dim r = DG.Rows(e.RowIndex)
        ' When the combo cell is cleared its value is Nothing, which is stored as 0 and counts as
        ' unmatched.
        TryCast(r.Tag, MapeadorDeDominio).IDDominio = CInt(If(r.Cells(dgtComboDominios.Index).Value, 0))
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' Every entry needs a non-zero IDDominio. Otherwise a warning is shown and the form stays
        ' open.
        If mapa.Any(Function(x) x.IDDominio = 0) Then
            MyMsg.W("Existem dominios sem correspondencia")
            Exit Sub
        End If
        ' The form closes first, and then the event hands on the list.
        Me.Close()
        RaiseEvent MapeouDominios(mapa)
    End Sub
End Class
