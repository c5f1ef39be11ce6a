' Lets the user edit one curriculum area record and save it. A caller passes the record to
' PopulateForm, which fills the text boxes, and on load the unsaved-change warning is tied to the
' save button. Saving validates the fields, writes them back into the record, stores it through
' the curriculum service and raises AlterouDominio with the result.
Imports InovarDotNet
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarServices.DALDTOs
Imports InovarAlunos.Commons

Public Class JInserirDominios

#Region "Constructor"

    Public Sub New()
        ' Isto chama o designer.
        InitializeComponent()
        ' Adicione qualquer inicialização depois da chamada de InitializeComponent().

    End Sub

#End Region

#Region "Properties"

    Property dto As DTOAreasParametrosCurriculos

#End Region

#Region "Events"

    Event AlterouDominio(d As DTOAreasParametrosCurriculos)

#End Region

    Private sCurriculoBasico As New CurriculosService

    Public Sub PopulateForm(d As DTOAreasParametrosCurriculos)
        ' Warnings stay off while the boxes are filled, so loaded values do not count as unsaved
        ' changes.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Me.dto = d

        Me.txtCodigo.Text = d.Codigo
        Me.txtAbreviatura.Text = d.AbreviaturaArea
        Me.txtDominio.Text = d.DescricaoArea
        Me.txtOrdem.Text = d.OrdemArea
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub btnGuardarDominios_Click(sender As Object, e As EventArgs) Handles btnParametros.Click
        If txtCodigo.Text = "" Then
            MyMsg.W("Não podem existir registos sem código preenchido.")
            Exit Sub
        End If

        Dim ordem As Integer
        ' For example, "3" gives 3, while "" or "3.5" stops the save.
        If Not Integer.TryParse(txtOrdem.Text, ordem) Then
            MyMsg.W("A ordem tem de ser um número inteiro.")
            Exit Sub
        End If
        ' PopulateForm must have set dto first, or these assignments fail on Nothing.
        dto.Codigo = txtCodigo.Text
        dto.AbreviaturaArea = txtAbreviatura.Text
        dto.DescricaoArea = txtDominio.Text
        dto.OrdemArea = ordem

        ' The returned record replaces dto, so the event carries what the service stored.
        dto = sCurriculo.GravaAreaParametro(ApplicationHelper.GetFromApplication.Escola.ID, dto, SessionHelper.GetFromSession().User.Nome, Me.GetCallerIP())
        Me.Close()
        Me.Dispose()
        RaiseEvent AlterouDominio(dto)
    End Sub

    Dim sCurriculo As New CurriculosService
    Dim dirtyWarning As New WarningOnDirty

    Private Sub JInserirDominios_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        Me.dirtyWarning.SetWarningControl(Me.btnParametros, True)
        Me.dirtyWarning.SetControlsToHandlerWhenDirty({Me})
    End Sub

End Class
