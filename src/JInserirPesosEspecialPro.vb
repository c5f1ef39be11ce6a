''' <summary>
''' Takes a single percentage value and hands it to the owner through InserirPeso each time Enter is
''' pressed, with no row or column tracking. PopulateForm sets the label from the course evaluation
''' configuration and attaches a validator to the text box. On Enter an empty box counts as 0, and
''' non-numeric values or values outside 0 to 100 are dropped without feedback.
''' </summary>
Public Class JInserirPesosEspecialPro
    Inherits InovarMais.Core.Web.FormBase

    Event InserirPeso(ByVal valor As String)
    Event RemoveCores()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Sub PopulateForm()
        Dim configCriterios = InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursosService.Get(InovarMais.Core.Shared.AppItem.Cursos)

        ' Opcao 0 labels the value as a percentage of the domain; any other value labels it as a
        ' percentage of the final grade.
        Label2.Text = If(configCriterios.Opcao = 0, "% Do dominio", "% Da nota final")

        txtPeso.Validator = Utils.PositiveDecimalVazio()

    End Sub

    Private Sub txtPeso_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        ' An empty entry is written back as "0", so it is sent as a zero weight rather than
        ' ignored.
        If txtPeso.Text = "" Then
            txtPeso.Text = "0"
        End If
        If Not IsNumeric(txtPeso.Text) Then Exit Sub
        Dim QuantDouble As Double = CType(txtPeso.Text, Double)
        If QuantDouble > 100 Then Exit Sub
        If QuantDouble < 0 Then Exit Sub


        ' The text is sent as typed rather than the parsed Double, so the handler has to parse it
        ' again.
        RaiseEvent InserirPeso(txtPeso.Text)
        txtPeso.Clear()
        InovarMais.Core.Web.Extensions.UI.General.FocusSure(txtPeso)
    End Sub

    Private Sub JInserirPesos_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores()
    End Sub


    Public Sub SetLabelText(ByVal txt As String)
        Label1.Text = txt
    End Sub

End Class
