''' <summary>
''' A search box: the text typed, with a hint while it is empty, searched on Enter or on the button (OnSearch).
''' </summary>
Public Class ucPesquisa
    Inherits InovarMais.Core.Web.UserControlBase

    Private WithEvents txtPesquisa As New Gizmox.WebGUI.Forms.TextBox With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill, .Name = "txtPesquisa"}
    Private WithEvents btPesquisar As New Gizmox.WebGUI.Forms.Button With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Right, .Width = 30, .Text = "P", .Name = "btPesquisar"}
    Private ReadOnly dica As New Gizmox.WebGUI.Forms.ToolTip
    Private _marcaDeAgua As String = ""

    ''' <summary>What runs with the text to search.</summary>
    Public Property OnSearch As Action(Of String)

    Public Sub New()
        Controls.Add(txtPesquisa)
        Controls.Add(btPesquisar)
        Height = 24
    End Sub

    ''' <summary>The hint shown while the box is empty, and what runs with the text to search.</summary>
    Public Sub Populate(marcaDeAgua As String, pesquisar As Action(Of String))
        _marcaDeAgua = marcaDeAgua
        OnSearch = pesquisar
        dica.SetToolTip(txtPesquisa, marcaDeAgua)
        MostraMarcaDeAgua()
    End Sub

    ''' <summary>The text being searched (the hint is not).</summary>
    Public ReadOnly Property Texto As String
        Get
            Return If(txtPesquisa.ForeColor = Drawing.SystemColors.GrayText, "", txtPesquisa.Text)
        End Get
    End Property

    Private Sub MostraMarcaDeAgua()
        If txtPesquisa.Focused OrElse txtPesquisa.Text <> "" OrElse _marcaDeAgua = "" Then Return
        txtPesquisa.ForeColor = Drawing.SystemColors.GrayText
        txtPesquisa.Text = _marcaDeAgua
    End Sub

    Private Sub txtPesquisa_Enter(sender As Object, e As EventArgs) Handles txtPesquisa.Enter
        If txtPesquisa.ForeColor <> Drawing.SystemColors.GrayText Then Return
        txtPesquisa.Text = ""
        txtPesquisa.ForeColor = Drawing.SystemColors.WindowText
    End Sub

    Private Sub txtPesquisa_Leave(sender As Object, e As EventArgs) Handles txtPesquisa.Leave
        MostraMarcaDeAgua()
    End Sub

    Private Sub txtPesquisa_EnterKeyDown(sender As Object, e As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPesquisa.EnterKeyDown
        Pesquisa()
    End Sub

    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click
        Pesquisa()
    End Sub

    ''' <summary>Searches the text as if it had been typed and Enter pressed.</summary>
    Public Sub Pesquisa(texto As String)
        txtPesquisa.ForeColor = Drawing.SystemColors.WindowText
        txtPesquisa.Text = texto
        Pesquisa()
    End Sub

    Private Sub Pesquisa()
        OnSearch?.Invoke(Texto)
    End Sub
End Class
