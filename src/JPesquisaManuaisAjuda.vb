Imports Gizmox.WebGUI.Forms

''' <summary>The help manuals whose title holds the text searched for; a double click opens one.</summary>
Public Class JPesquisaManuaisAjuda
    Inherits InovarMais.Core.Web.FormBase

    Friend WithEvents txtPesquisa As New TextBox With {.Name = "txtPesquisa", .Dock = DockStyle.Top}
    Friend WithEvents lvManuais As New ListView With {.Name = "lvManuais", .Dock = DockStyle.Fill, .View = System.Windows.Forms.View.Details, .FullRowSelect = True}

    Public Sub New()
        Me.Text = "MANUAIS DE AJUDA"
        Me.ClientSize = New Drawing.Size(420, 300)
        lvManuais.Columns.Add("Manual", 380)
        Me.Controls.Add(lvManuais)
        Me.Controls.Add(txtPesquisa)
    End Sub

    ''' <summary>
    ''' Pesquisa is also called directly, so the list is filled even when setting Text raises no
    ''' TextChanged.
    ''' </summary>
    Public Sub PopulateForm(texto As String)
        txtPesquisa.Text = texto
        Pesquisa()
    End Sub

    Private Sub Pesquisa()
        lvManuais.Items.Clear()
        ' The typed text, trimmed, is wrapped in % signs, so the query matches titles that contain
        ' it. Empty text lists every manual, sorted by title.
        For Each r As DataRow In InovarDal.BaseDados.Consulta("SELECT Titulo, Endereco FROM ManualAjuda WHERE Titulo LIKE @p0 ORDER BY Titulo", "%" & txtPesquisa.Text.Trim() & "%").Rows
            Dim it As New ListViewItem(CStr(r(0)))
            ' The Tag keeps the manual's Endereco, which is what a double click opens.
            it.Tag = CStr(r(1))
            lvManuais.Items.Add(it)
        Next
    End Sub

    ''' <summary>
    ''' Every change to the text runs the query again and rebuilds the whole list.
    ''' </summary>
    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        Pesquisa()
    End Sub

    Private Sub lvManuais_DoubleClick(sender As Object, e As EventArgs) Handles lvManuais.DoubleClick
        If lvManuais.SelectedItems.Count = 0 Then Exit Sub
        Dim endereco = CStr(lvManuais.SelectedItems(0).Tag)
        ' A manual with an empty address does nothing. Otherwise Process.Start opens the address.
        If endereco <> "" Then Diagnostics.Process.Start(endereco)
    End Sub
End Class
