' A dialog for picking a start and end date by clicking two labels, each opening a date prompt
' whose result is written back as short date text and marks the form as edited. PopulateForm fills
' the labels and stores the period, with warnings off so the initial values are not counted as
' edits. Saving raises EscolheuDatas with the label dates and the stored period, Button1 raises it
' with both dates empty, and both then close and dispose the form.
Option Strict On
Imports InovarDal
Public Class JSelecionarDatasDoisSemestre

#Region "FIELDS"

    Public Event EscolheuDatas(inicio As Date?, fim As Date?, periodo As Integer)

    Private dirtyWarning As New WarningOnDirty

    Private periodo As Integer

#End Region

    Public Sub PopulateForm(inicio As String, fim As String, periodo As Integer)
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.periodo = periodo
        lblDataInicio.Text = inicio
        lblDataFim.Text = fim

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub lblDataInicio_Click(sender As Object, e As EventArgs) Handles lblDataInicio.Click
        ' CDate converts the prompt's Object result and throws if it cannot.
        MyMsg.Date(Sub(a) DataInicioValueChanged(CDate(a)))
    End Sub

    Private Sub lblDataFim_Click(sender As Object, e As EventArgs) Handles lblDataFim.Click
        MyMsg.Date(Sub(a) DataFimValueChanged(CDate(a)))
    End Sub

    Private Sub DataInicioValueChanged(d As Date)
        lblDataInicio.Text = d.ToShortDateString()
        dirtyWarning.IsInEditMode = True
    End Sub
    Private Sub DataFimValueChanged(d As Date)
        lblDataFim.Text = d.ToShortDateString()
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' A label whose text cannot be parsed as a date is reported as empty. Parsing uses the
        ' current culture, the same one ToShortDateString wrote with.
        RaiseEvent EscolheuDatas(LerData(lblDataInicio.Text), LerData(lblDataFim.Text), periodo)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Function LerData(texto As String) As Date?
        Dim d As Date
        ' An unparseable text, such as an empty label, gives a null Date?.
        If Date.TryParse(texto, d) Then Return d
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the short date text only when the date lies between the session year's
    ''' Inicio1PGlobal and Fim3PGlobal; otherwise it returns an empty string.
    ''' </summary>
    Private Function ValidaAoMudarData(data As Date) As String
        Dim datasLimits = {SessionHelper.GetFromSession().AnoLectivo.Inicio1PGlobal,
            SessionHelper.GetFromSession.AnoLectivo.Fim3PGlobal}.ToList

        If InovarServices.EnsinoBasico.UtilsNewLayout.DataEntreLimites(data, datasLimits.First, datasLimits.Last) Then
            Return data.ToShortDateString
        End If

        Return ""
    End Function

    Private Sub JSelecionarDatas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnGravar, True)

        dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RaiseEvent EscolheuDatas(Nothing, Nothing, periodo)
        Me.Close()
        Me.Dispose()
    End Sub
End Class
