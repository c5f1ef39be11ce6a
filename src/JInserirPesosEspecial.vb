' Collects a single percentage weight with no row or column tracking. PopulateForm sets the label
' from the course criteria configuration and applies a decimal validator. Each Enter keypress
' raises InserirPeso for values from 0 to 100, and closing the form raises RemoveCores.
Imports InovarDal.P_Letivo
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.Semestres.Criterios

Public Class JInserirPesosEspecial

    Public Event InserirPeso(ByVal valor As String)

    Public Event RemoveCores()


    Public Sub PopulateForm(Optional aplicacao As InovarMais.Core.Shared.AppItem = InovarMais.Core.Shared.AppItem.Alunos)

        Dim criteriosCursos As CriteriosDeAvaliacaoConfigCursos = CriteriosDeAvaliacaoConfigCursosService.Get(aplicacao)

        ' An Opcao of 0 selects the domain label, and any other value selects the final-grade
        ' label.
        Me.Label2.Text = If(criteriosCursos.Opcao = 0, "% Do dominio", "% Da nota final")
        'no dominio cognitivo tenho de deixar introduzir como eu quero, por isso, nao depndo da nota total

        Me.txtPeso.Validator = Utils.PositiveDecimalVazio()
    End Sub

    Private Sub txtPeso_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        If txtPeso.Text = "" Then
            ' Empty input is treated as 0, so pressing Enter on a blank box still raises
            ' InserirPeso with "0".
            txtPeso.Text = "0"
        End If

        If Not IsNumeric(txtPeso.Text) Then
            Exit Sub
        End If

        Dim peso As Double = CDbl(txtPeso.Text)
        ' An out-of-range value such as 150 exits and leaves the text in the box.
        If peso > 100 Or peso < 0 Then
            Exit Sub
        End If


        RaiseEvent InserirPeso(txtPeso.Text)
        txtPeso.Clear()
        txtPeso.FocusSure()

    End Sub

    Private Sub JInserirPesos_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores()
    End Sub

    Public Sub SetLabelText(ByVal txt As String)
        Me.Label1.Text = txt
    End Sub

End Class
