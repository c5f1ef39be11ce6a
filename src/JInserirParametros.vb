' Edits one curriculum-discipline parameter (text, area and order) held in a DTO and saves it
' through the curriculum service. PopulateForm must run first: it stores the DTO and teaching
' level, fills the area combo and loads the fields. The save button checks the input, copies it
' back into the DTO, saves it, closes the form and raises AlterouParametro with the returned DTO.
' Load registers the dirty-change warning on the form and the save button.
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico

Public Class JInserirParametros

#Region "Propriedades"
    Public Property dto() As DTOParametroCurriculoDisciplina
    Private sCurriculoBasico As New CurriculosService

    Public Event AlterouParametro(ByVal d As DTOParametroCurriculoDisciplina)
    Private dirtyWarning As New WarningOnDirty
#End Region

    Public Sub PopulateForm(ByVal d As DTOParametroCurriculoDisciplina, ByVal idNivelDeEnsino As Integer)
        ' Warnings stay off while the fields are filled from code, so loading does not count as a
        ' user change; they are turned back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        ' Set before PreencheComboAreas, which uses it to filter the areas by teaching level.
        Me.idNivelDeEnsino = idNivelDeEnsino
        Me.dto = d
        PreencheComboAreas()
        Me.txtParametro.Text = d.Parametro
        Me.cbxDominio.SelectedValue = d.FK_AreaParametroCurriculoDisciplina
        Me.txtOrdem.Text = d.OrdemParametro
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Dim idNivelDeEnsino As Integer
    ''' <summary>
    ''' Preencher combobox area de formacao
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PreencheComboAreas()
        Dim _table As New DataTable
        Me.cbxDominio.DataSource = Nothing
        _table.Columns.Add("pk", GetType(Integer))
        _table.Columns.Add("Area", GetType(String))
        _table.AcceptChanges()

        ' Placeholder row with key 0, so a DTO whose area is 0 selects "--".
        _table.Rows.Add(0, "--")
        _table.AcceptChanges()

        For Each d As DTOAreasParametrosCurriculos In sCurriculoBasico.DaListaAreasParametrosDisciplinaCurriculo(ApplicationHelper.GetFromApplication.Escola.ID, idNivelDeEnsino, SessionHelper.GetFromSession.AnoLectivo.Inteiro)

            ' An empty abbreviation falls back to the area code for the displayed text.
            Dim AbreviaturaArea As String = If(d.AbreviaturaArea = "", d.Codigo, d.AbreviaturaArea)
            _table.Rows.Add(d.Pk_AreaParametroCurriculoDisciplina, AbreviaturaArea)
            _table.AcceptChanges()

        Next
        Me.cbxDominio.DataSource = _table.DefaultView
        Me.cbxDominio.DisplayMember = "Area"
        Me.cbxDominio.ValueMember = "pk"
    End Sub

    ''' <summary>
    ''' Gravar parametro
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnGuardarDominios_Click(sender As Object, e As EventArgs) Handles btnParametros.Click
        If Me.txtParametro.Text = "" Then
            MyMsg.W("Não podem existir parametros vazios.")
            Return
        End If
        Dim ordem As Integer
        If Not Integer.TryParse(Me.txtOrdem.Text, ordem) Then
            MyMsg.W("A ordem tem de ser um número inteiro.")
            Return
        End If
        Me.dto.Parametro = Me.txtParametro.Text
        ' If the "--" row is chosen, the area saved is 0.
        Me.dto.FK_AreaParametroCurriculoDisciplina = CInt(Me.cbxDominio.SelectedValue)
        Me.dto.OrdemParametro = ordem

        Dim sParametros = New InovarServices.EnsinoBasico.ParametroAvaliacao.ParametroAvaliacaoService
        ' The DTO returned by the service replaces the edited one and is the one passed to event
        ' handlers.
        Me.dto = sCurriculoBasico.GravaParametro(Me.dto, SessionHelper.GetFromSession.User.Nome, GetCallerIP(Me))
        Me.Close()
        Me.Dispose()
        ' Raised after Close and Dispose, so handlers get the DTO but not a usable form.
        RaiseEvent AlterouParametro(Me.dto)
    End Sub

    Private Sub JInserirParametros_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarning.SetWarningControl(btnParametros, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({Me})

    End Sub

End Class
