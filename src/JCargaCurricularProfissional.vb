Imports InovarProfissionalDAL.DAL

''' <summary>
''' Edits a professional course subject's reference hours (the matrix's hours column). idMatriz and NumHoras are set
''' before PopulateForm; GravouCarga carries the hours saved.
''' </summary>
Public Class JCargaCurricularProfissional

    Private dirtyWarning As New WarningOnDirty

    Public Event GravouCarga(ByVal Horas As Double)

    <System.ComponentModel.Browsable(False)>
    Public Property idMatriz As Integer

    <System.ComponentModel.Browsable(False)>
    Public Property NumHoras As Integer

    Public Sub PopulateForm()
        ' Warnings stay off while the box is filled from NumHoras, so that text set by code does
        ' not count as an edit. They are turned back on once the form shows the original value.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        txtCargaHoraria.Validator = Utils.PositiveInteger
        txtCargaHoraria.Text = CStr(NumHoras)
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        ' IsNumeric is checked first, so CDbl only converts text that parses. Zero and negative
        ' hours are rejected, and the form stays open.
        If Not IsNumeric(txtCargaHoraria.Text) OrElse CDbl(txtCargaHoraria.Text) <= 0 Then
            MyMsg.W("Carga horária inválida", "Validação")
            Exit Sub
        End If
        Dim horas = CDbl(txtCargaHoraria.Text)
        ' The hours are saved for the matrix row idMatriz. The log name comes from the caller's
        ' IP. After that, GravouCarga reports the same value, and only then does the form close.
        Call New CursoService().UpdateCargaHorariaMatrizCurricular(idMatriz, horas, Utils.ConstroiNomeUtilizadorParaLOGS(Me.GetCallerIP()))
        RaiseEvent GravouCarga(horas)
        Close()
    End Sub

    Private Sub JCargaCurricularProfissional_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' On load, BtGravar is set as the dirty-warning control and txtCargaHoraria is the control
        ' whose edits mark the form as dirty.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {txtCargaHoraria})
    End Sub
End Class
