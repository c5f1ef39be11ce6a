Imports Gizmox.WebGUI.Forms

''' <summary>
''' The dates an instrument of the criteria is used between: start and end typed as dd-mm-aaaa. "G" hands them on
''' (EscolheuDatas), "A" hands on none, clearing them.
''' </summary>
Public Class JSelecionarDatas
    Inherits InovarMais.Core.Web.FormBase

    Public Event EscolheuDatas(inicio As Date?, fim As Date?)

    Friend WithEvents lblInicio As New Label With {.Text = "Início", .Location = New Drawing.Point(12, 15), .AutoSize = True}
    Friend WithEvents txtInicio As New TextBox With {.Location = New Drawing.Point(70, 12), .Width = 100}
    Friend WithEvents lblFim As New Label With {.Text = "Termo", .Location = New Drawing.Point(12, 45), .AutoSize = True}
    Friend WithEvents txtFim As New TextBox With {.Location = New Drawing.Point(70, 42), .Width = 100}
    Friend WithEvents btnGravar As New Button With {.Text = "G", .Name = "btnGravar", .Location = New Drawing.Point(180, 10), .Size = New Drawing.Size(30, 25)}
    Friend WithEvents btnApagar As New Button With {.Text = "A", .Name = "btnApagar", .Location = New Drawing.Point(180, 40), .Size = New Drawing.Size(30, 25)}

    Public Sub New()
        Me.Text = "SELECIONAR INTERVALO DE DATAS"
        Me.ClientSize = New Drawing.Size(225, 80)
        txtInicio.Name = "txtInicio"
        txtFim.Name = "txtFim"
        Me.Controls.AddRange(New System.Windows.Forms.Control() {lblInicio, txtInicio, lblFim, txtFim, btnGravar, btnApagar})
    End Sub

    Public Sub PopulateForm(inicio As String, fim As String)
        txtInicio.Text = inicio
        txtFim.Text = fim
    End Sub

    Private Shared Function Le(texto As String, ByRef data As Date?) As Boolean
        data = Nothing
        If texto.Trim() = "" Then Return True
        Dim d As Date
        If Not Date.TryParseExact(texto.Trim(), {"dd-MM-yyyy", "d-M-yyyy", "dd/MM/yyyy", "d/M/yyyy"}, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return False
        data = d
        Return True
    End Function

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim inicio, fim As Date?
        If Not Le(txtInicio.Text, inicio) OrElse Not Le(txtFim.Text, fim) Then
            MyMsg.W("Data inválida.")
            Exit Sub
        End If
        If inicio.HasValue AndAlso fim.HasValue AndAlso fim.Value < inicio.Value Then
            MyMsg.W("A data de termo não pode ser anterior à data de início.")
            Exit Sub
        End If
        Me.Close()
        RaiseEvent EscolheuDatas(inicio, fim)
    End Sub

    Private Sub btnApagar_Click(sender As Object, e As EventArgs) Handles btnApagar.Click
        Me.Close()
        RaiseEvent EscolheuDatas(Nothing, Nothing)
    End Sub
End Class
