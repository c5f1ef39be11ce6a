Imports InovarMais.Core.Extensions

''' <summary>
''' The start ("Início") and end ("Termo") dates of an instrument or criterion, picked on a calendar (a click on a
''' date); "G" hands them back, "A" clears them. The school year organised in terms (no semesters) has no periods to
''' pick them from.
''' </summary>
Public Class JSelecionarDatas
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' Each date that was never picked comes back as Nothing. btnRepor sends Nothing for both.
    ''' </summary>
    Public Event EscolheuDatas(inicio As Date?, fim As Date?)

    Private WithEvents lblDataInicio As New Gizmox.WebGUI.Forms.Label With {.Location = New Drawing.Point(70, 12), .Size = New Drawing.Size(120, 20), .Name = "lblDataInicio", .Cursor = Gizmox.WebGUI.Forms.Cursors.Hand}
    Private WithEvents lblDataFim As New Gizmox.WebGUI.Forms.Label With {.Location = New Drawing.Point(70, 40), .Size = New Drawing.Size(120, 20), .Name = "lblDataFim", .Cursor = Gizmox.WebGUI.Forms.Cursors.Hand}
    Private WithEvents btnGravar As New Gizmox.WebGUI.Forms.Button With {.Text = "G", .Location = New Drawing.Point(170, 70), .Size = New Drawing.Size(30, 26), .Name = "btnGravar"}
    Private WithEvents btnRepor As New Gizmox.WebGUI.Forms.Button With {.Text = "A", .Location = New Drawing.Point(135, 70), .Size = New Drawing.Size(30, 26), .Name = "btnRepor"}

    Public Sub New()
        Text = "SELECIONAR INTERVALO DE DATAS"
        FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        ClientSize = New Drawing.Size(210, 104)
        Controls.Add(New Gizmox.WebGUI.Forms.Label With {.Text = "Início", .Location = New Drawing.Point(10, 12), .Size = New Drawing.Size(55, 20)})
        Controls.Add(New Gizmox.WebGUI.Forms.Label With {.Text = "Termo", .Location = New Drawing.Point(10, 40), .Size = New Drawing.Size(55, 20)})
        Controls.Add(lblDataInicio) : Controls.Add(lblDataFim) : Controls.Add(btnGravar) : Controls.Add(btnRepor)
    End Sub

    Public Sub PopulateForm(inicio As String, fim As String)
        ' An empty or missing date shows the "__-__-____" placeholder. Data cannot parse that
        ' text, so it is returned as Nothing.
        lblDataInicio.Text = If(String.IsNullOrEmpty(inicio), "__-__-____", inicio)
        lblDataFim.Text = If(String.IsNullOrEmpty(fim), "__-__-____", fim)
    End Sub

    Private Sub lblDataInicio_Click(sender As Object, e As EventArgs) Handles lblDataInicio.Click
        ' The calendar writes the picked date zero-padded as day-month-year. That is the exact
        ' dd-MM-yyyy layout that Data accepts.
        MyMsg.Date(Sub(d) lblDataInicio.Text = Dates.To_ddmmyyyy_ZeroPadded(d))
    End Sub

    Private Sub lblDataFim_Click(sender As Object, e As EventArgs) Handles lblDataFim.Click
        MyMsg.Date(Sub(d) lblDataFim.Text = Dates.To_ddmmyyyy_ZeroPadded(d))
    End Sub

    ''' <summary>
    ''' Parsing is exact and uses the invariant culture, so only text in the dd-MM-yyyy layout gives
    ''' a date. Anything else, including the placeholder, gives Nothing.
    ''' </summary>
    Private Shared Function Data(texto As String) As Date?
        Dim d As Date
        If Date.TryParseExact(texto, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then Return d
        Return Nothing
    End Function

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' Both labels are read before Close, and EscolheuDatas is raised only after the form has
        ' closed.
        Dim inicio = Data(lblDataInicio.Text), fim = Data(lblDataFim.Text)
        Close()
        RaiseEvent EscolheuDatas(inicio, fim)
    End Sub

    Private Sub btnRepor_Click(sender As Object, e As EventArgs) Handles btnRepor.Click
        Close()
        ' "A" does not touch the labels. It closes the form and reports that neither date is set.
        RaiseEvent EscolheuDatas(Nothing, Nothing)
    End Sub
End Class
