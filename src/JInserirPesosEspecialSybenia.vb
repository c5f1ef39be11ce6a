' Collects a percentage weight and hands it to the owning form through events. PopulateForm sets
' the label and the validator. Pressing Enter raises InserirPeso for values from 0 to 100, and
' closing the form raises RemoveCores.
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI

Public Class JInserirPesosEspecialSybenia
    Inherits FormBase

    Public Event InserirPeso(valor As String)
    Public Event RemoveCores()

    Public Sub PopulateForm()
        Label2.Text = "% Da nota final"
        txtPeso.Validator = Utils.PositiveDecimalVazio()
    End Sub

    Private Sub txtPeso_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        ' A blank field counts as 0, so pressing Enter on it raises InserirPeso with "0". A value
        ' such as 150 or -5 raises nothing and stays in the box.
        If txtPeso.Text = "" Then
            txtPeso.Text = "0"
        End If
        If IsNumeric(txtPeso.Text) Then
            Dim num As Double = CDbl(txtPeso.Text)
            If num <= 100 AndAlso num >= 0 Then
                RaiseEvent InserirPeso(txtPeso.Text)
                txtPeso.Clear()
                FocusSure(txtPeso)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raised on every close, however the form is closed.
    ''' </summary>
    Private Sub JInserirPesos_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores()
    End Sub

    Public Sub SetLabelText(txt As String)
        Label1.Text = txt
    End Sub
End Class
