' Dialog that accepts single values from 0 to 100, capped by the maximum given to PopulateForm.
' Each valid entry made with Enter raises InserirValor.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Forms.Extension
Imports InovarMais.Core.Web.Extensions.UI

Public Class JInserirPesosRestantes
    Inherits InovarMais.Core.Web.FormBase

    Public Event InserirValor(valor As Double)
    Public Property MaxValor As Double

    Public Sub PopulateForm(maxValor As Double)
        Me.MaxValor = maxValor
        txtPeso.Validator = Utils.PositiveIntegerComVazios()
    End Sub

    Private Sub txtPeso_EnterKeyDown(objSender As Object, objArgs As KeyEventArgs) Handles txtPeso.EnterKeyDown
        If txtPeso.Text = "" Then
            Exit Sub
        End If
        If Not IsNumeric(txtPeso.Text) Then
            Exit Sub
        End If
        Dim entrada As Double = CDbl(txtPeso.Text)
        If entrada > 100 Then
            Exit Sub
        End If
        If entrada < 0 Then
            Exit Sub
        End If

        ' Input must also not exceed MaxValor. With MaxValor 30, an entry of 45 is rejected and
        ' stays in the box, while 30 is accepted.
        If entrada <= Me.MaxValor Then

            ' Box is cleared and refocused before the event is raised, so handlers see an empty
            ' field.
            txtPeso.Clear()

            txtPeso.FocusSure()

            RaiseEvent InserirValor(entrada)
        End If

    End Sub

    Public Sub SetLabelText(txt As String)
        Label1.Text = txt
    End Sub

End Class
