''' <summary>
''' A search box: what the user types (on Enter, or when he leaves the box) goes to OnSearch. Until he types, the box
''' shows the hint given to Populate.
''' </summary>
Public Class ucPesquisa
    Inherits Gizmox.WebGUI.Forms.UserControl

    Private WithEvents txtPesquisa As New Gizmox.WebGUI.Forms.SearchTextBox With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill, .Name = "txtPesquisa"}
    Private WithEvents lblDica As New Gizmox.WebGUI.Forms.Label With {.AutoSize = False, .ForeColor = Drawing.Color.Gray, .BackColor = Drawing.SystemColors.Window, .Name = "lblDica"}

    ''' <summary>Told the text to search for.</summary>
    Public Property OnSearch As Action(Of String)

    Public Sub New()
        Controls.Add(lblDica)
        Controls.Add(txtPesquisa)
        lblDica.BringToFront()
    End Sub

    ''' <summary>Shows the hint and starts telling the searches to onSearch.</summary>
    Public Sub Populate(dica As String, onSearch As Action(Of String))
        lblDica.Text = dica
        Me.OnSearch = onSearch
        MostraDica()
    End Sub

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged
        MostraDica()
        OnSearch?.Invoke(txtPesquisa.Text)
    End Sub

    Private Sub MostraDica()
        lblDica.Visible = txtPesquisa.Text = "" AndAlso Not txtPesquisa.Focused
        lblDica.SetBounds(3, 3, Math.Max(0, Width - 6), Math.Max(0, txtPesquisa.Height - 6))
    End Sub

    Private Sub lblDica_Click(sender As Object, e As EventArgs) Handles lblDica.Click
        txtPesquisa.Focus()
    End Sub

    Private Sub txtPesquisa_Enter(sender As Object, e As EventArgs) Handles txtPesquisa.Enter
        lblDica.Visible = False
    End Sub

    Private Sub txtPesquisa_Leave(sender As Object, e As EventArgs) Handles txtPesquisa.Leave
        MostraDica()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        MostraDica()
    End Sub
End Class
