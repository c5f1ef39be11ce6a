' Dialog that collects values for one grid column, one row at a time. PopulateForm must set the
' starting row, the column and the row count before use. Each Enter press checks the text, raises
' InserirIntervalo for the current row, then moves on to the next row, wrapping back to the first.
' Closing the form raises RemoveCores for the column.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms.Extension
Imports InovarMais.Core.Web.Extensions.UI

Public Class JInserirPesosDecimaisComCasasDecimais
    Inherits InovarMais.Core.Web.FormBase

    Public Event InserirIntervalo(coluna As Integer, linha As Integer, valor As String, nextLinhaIndex As Integer)
    Public Event RemoveCores(coluna As Integer)
    Public Property Linha As Integer
    Public Property Coluna As Integer
    Public Property TotalLinhas As Integer

    Dim SoNumerico As Boolean = True
    Dim DecimalValores As Boolean = False

    Public Sub PopulateForm(coluna As Integer, linha As Integer, totalDeLinhas As Integer)
        Me.Linha = linha
        Me.Coluna = coluna
        Me.TotalLinhas = totalDeLinhas
    End Sub

    Public Sub SetAlfanumeric()
        SoNumerico = False
    End Sub

    Public Sub SetDecimal()
        DecimalValores = False
    End Sub

    Private Sub txtPeso_EnterKeyDown(objSender As Object, objArgs As KeyEventArgs) Handles txtPeso.KeyDown
        If objArgs.KeyCode = Keys.Enter Then
            If txtPeso.Text = "" Then
                Exit Sub
            End If
            ' Numeric checks run only until SetAlfanumeric is called. After that, any non-empty
            ' text is accepted.
            If SoNumerico = True Then
                If Not IsNumeric(txtPeso.Text) Then
                    Exit Sub
                Else
                    Dim entrada As Double = CDbl(txtPeso.Text)
                    ' Accepted numeric range is 0 to 100 inclusive. Input outside it is ignored
                    ' silently and stays in the box.
                    If entrada > 100 Then
                        Exit Sub
                    ElseIf entrada < 0 Then
                        Exit Sub
                    End If
                End If
            End If

            Dim nextLinha As Integer
            ' Wraps after the last row: with TotalLinhas 5 and Linha 4, nextLinha becomes 0.
            If (Me.Linha + 1) = Me.TotalLinhas Then
                nextLinha = 0
            Else
                nextLinha = Me.Linha + 1
            End If
            ' Handlers receive both the row just filled and the next row. Linha advances only
            ' after the event returns.
            RaiseEvent InserirIntervalo(Me.Coluna, Me.Linha, txtPeso.Text, nextLinha)
            Me.Linha = nextLinha

            txtPeso.ResetText() 'limpa
            txtPeso.FocusSure() 'da o foco

        End If
    End Sub

    Private Sub JInserirPesos_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(Me.Coluna)
    End Sub

    Public Sub SetLabelText(txt As String)
        Label1.Text = txt
    End Sub

End Class
