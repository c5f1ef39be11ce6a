' A dialog for choosing a start and end date, either by clicking each date label to open a date
' picker or by picking one of an organization's periods in the combo box. PopulateForm must run
' first to fill the combo and the initial label texts. The two labels are the only place the
' chosen dates are kept, and saving parses them back into dates for the EscolheuDatas event before
' the form closes. A WarningOnDirty helper is set up on Load and flagged whenever a picker changes
' a date.
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports InovarDal.DataAcessFactorys
Imports InovarDal.IdentOrmModel
Imports InovarMais.Core.Extensions

Public Class JSelecionarDatasSemestre
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' Raised on save with each date, Nothing for one not chosen; both Nothing when the interval is reset.
    ''' </summary>
    Public Event EscolheuDatas(inicio As Date?, fim As Date?)

    Dim dirtyWarning As New WarningOnDirty()

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


#Region "Metodos publicos"

    Public Sub PopulateForm(inicio As String, fim As String, idOrganizacao As Integer)
        dirtyWarning.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()
        ' The period list holds only the periods of the single given organization.
        Dim periodos = OrganizacaoFactory.GetPeriodos({idOrganizacao}.ToList(), False)
        Dim periodosDatatable As DataTable
        periodosDatatable = New DataTable()
        periodosDatatable.SetStructure()
        ' Key 0 is a placeholder row shown first, ahead of the real period ids.
        periodosDatatable.Rows.Add(0, "<Períodos>")
        ' Each row's text joins the period's designation with its start and end dates in brackets.
        periodos.ForEach(Sub(x) periodosDatatable.Rows.Add(x.Id, x.Designacao & " (" & x.Inicio.To_ddmmyyyy_ZeroPadded & " - " & x.Fim.To_ddmmyyyy_ZeroPadded & ")"))

        ' The handler is detached while the list is bound, so binding cannot run
        ' cmbMomentos_SelectedValueChanged and overwrite the labels with a period's dates.
        RemoveHandler cmbMomentos.SelectedValueChanged, AddressOf cmbMomentos_SelectedValueChanged
        cmbMomentos.SetDataSource(periodosDatatable, "Key", "Value")
        AddHandler cmbMomentos.SelectedValueChanged, AddressOf cmbMomentos_SelectedValueChanged

        lblDataInicio.Text = inicio
        lblDataFim.Text = fim

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

#End Region

#Region "LabelDatas"

    Private Sub lblDataInicio_Click(sender As Object, e As EventArgs) Handles lblDataInicio.Click
        MyMsg.Date(AddressOf DataInicioValueChanged)

    End Sub

    Private Sub lblDataFim_Click(sender As Object, e As EventArgs) Handles lblDataFim.Click
        MyMsg.Date(AddressOf DataFimValueChanged)

    End Sub


    ''' <summary>
    ''' This is the callback passed to MyMsg.Date; it stores the picked date as label text and marks
    ''' the form as edited.
    ''' </summary>
    Private Sub DataInicioValueChanged(d As Date)
        lblDataInicio.Text = d.ToShortDateString
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub DataFimValueChanged(d As Date)
        lblDataFim.Text = d.ToShortDateString
        dirtyWarning.IsInEditMode = True
    End Sub

#End Region

#Region "Botoes principais"

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        RaiseEvent EscolheuDatas(LerData(lblDataInicio.Text), LerData(lblDataFim.Text))
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Text that Date.TryParse cannot read, such as an empty label, gives Nothing, so the event
    ''' reports that date as not chosen.
    ''' </summary>
    Private Function LerData(texto As String) As Date?
        Dim d As Date
        If Date.TryParse(texto, d) Then Return d
        Return Nothing
    End Function

#End Region

#Region "Metodos Privados"


    ''' <summary>
    ''' Gives the date as short text when it lies between the session school year's global start and
    ''' end, and an empty string otherwise.
    ''' </summary>
    Private Function ValidaAoMudarData(data As Date) As String
        Dim d = {SessionHelper.GetFromSession.AnoLectivo.Inicio1PGlobal, SessionHelper.GetFromSession.AnoLectivo.Fim3PGlobal}.ToList()

        Dim validaData As Boolean = (InovarServices.EnsinoBasico.UtilsNewLayout.DataEntreLimites(data, d.First, d.Last))
        If validaData Then
            Return data.ToShortDateString
        Else
            Return ""
        End If
    End Function

#End Region

    Private Sub JSelecionarDatas_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' btnGravar becomes the warning control, and the whole form is the control set it watches.
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me})
    End Sub


    ''' <summary>
    ''' Reports both dates as Nothing, clearing the interval, then closes and disposes the form.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        RaiseEvent EscolheuDatas(Nothing, Nothing)
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' The chosen period's id is read from the combo, and its dates replace both label texts.
    ''' </summary>
    Private Sub cmbMomentos_SelectedValueChanged(sender As Object, e As EventArgs)
        Dim periodo = OrganizacaoFactory.GetPeriodoById(CInt(cmbMomentos.SelectedValue))
        lblDataInicio.Text = periodo.Inicio.To_ddmmyyyy_ZeroPadded
        lblDataFim.Text = periodo.Fim.To_ddmmyyyy_ZeroPadded
    End Sub
End Class
