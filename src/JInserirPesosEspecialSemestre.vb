' Takes a single weight percentage. PopulateForm picks the unit label from the course evaluation
' configuration and sets a decimal validator. On Enter, a value from 0 to 100 is raised through
' InserirPeso and the box is cleared. Closing raises RemoveCores.
Imports Gizmox.WebGUI.Forms

Public Class JInserirPesosEspecialSemestre

    Inherits InovarMais.Core.Web.FormBase

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event InserirPeso(ByVal valor As String)

    Public Event RemoveCores()

    Public Sub PopulateForm()

        Dim criterios = InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(InovarMais.Core.Shared.AppItem.DesempenhoREF)
        ' An Opcao of 0 labels the weight as a share of the domain; any other value labels it as a
        ' share of the final grade.
        Me.Label2.Text = If(CType(criterios, InovarServices.CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursos).Opcao = 0, "% Do dominio", "% Da nota final")
        Me.txtPeso.Validator = Utils.PositiveDecimalVazio()


    End Sub

    Private Sub txtPeso_EnterKeyDown(ByVal objSender As System.Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        ' A blank entry is turned into "0", so pressing Enter on an empty box submits a zero
        ' weight.
        If txtPeso.Text = "" Then
            txtPeso.Text = "0"
        End If

        ' Non-numeric or out-of-range text is left in the box and no event is raised.
        If IsNumeric(txtPeso.Text) Then
            Dim valor = CDbl(txtPeso.Text)
            If valor > 100 Then
                Exit Sub
            End If

            If valor < 0 Then
                Exit Sub
            End If

            ' The handler gets the text exactly as typed, not the parsed Double.
            RaiseEvent InserirPeso(txtPeso.Text)
            txtPeso.Clear()
            Me.txtPeso.FocusSure()
        End If

    End Sub


    Private Sub JInserirPesos_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores()
    End Sub
    Public Sub SetLabelText(ByVal txt As String)
        Me.Label1.Text = txt
    End Sub


End Class
