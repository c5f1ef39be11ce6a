' Provides a small entry box for typing values one after another into a column of a grid that the
' caller owns. The form never touches the grid itself: on Enter it raises InserirIntervalo with
' the column, current row, typed text and next row, then moves its own row pointer forward. Call
' SetAlfanumeric or SetDecimal before PopulateForm, because PopulateForm reads those flags to
' choose the validator. Closing the form raises RemoveCores for the column.
Imports InovarMais.Core.Web.Extensions.UI

Public Class JInserirPesosSemestre
    Inherits InovarMais.Core.Web.FormBase

    Dim SoNumerico As Boolean = True
    Dim DecimalValores As Boolean = False
    Public Event InserirIntervalo(ByVal coluna As Integer, ByVal linha As Integer, ByVal valor As String, ByVal nextLinhaIndex As Integer)
    Public Event RemoveCores(ByVal coluna As Integer)

    Private _Linha As Integer
    Public Property Linha() As Integer
        Get
            Return _Linha
        End Get
        Set(ByVal value As Integer)
            _Linha = value
        End Set
    End Property

    Private _Coluna As Integer
    Public Property Coluna() As Integer
        Get
            Return _Coluna
        End Get
        Set(ByVal value As Integer)
            _Coluna = value
        End Set
    End Property

    Private _TotalLinhas As Integer
    Public Property TotalLinhas() As Integer
        Get
            Return _TotalLinhas
        End Get
        Set(ByVal value As Integer)
            _TotalLinhas = value
        End Set
    End Property

    Public Sub PopulateForm(ByVal coluna As Integer, ByVal linha As Integer, ByVal totalDeLinhas As Integer)
        Me.Linha = linha
        Me.Coluna = coluna
        Me.TotalLinhas = totalDeLinhas
        If SoNumerico Then txtPeso.Validator = Utils.PositiveIntegerComVazios()
        ' When both flags are set, this line runs last, so the decimal validator replaces the
        ' integer one.
        If DecimalValores Then txtPeso.Validator = Utils.PositiveDecimalVazio()
    End Sub

    Public Sub SetAlfanumeric()
        SoNumerico = False
    End Sub

    Public Sub SetDecimal()
        DecimalValores = True
    End Sub

    Private Sub txtPeso_EnterKeyDown(ByVal objSender As System.Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        If txtPeso.Text <> "" Then
            If SoNumerico Then
                ' In numeric mode, text that isn't a number or falls outside 0 to 100 is ignored
                ' silently and the row doesn't advance. Decimal mode keeps SoNumerico True, so
                ' this check still applies there.
                If Not IsNumeric(txtPeso.Text) Then Exit Sub
                Dim pos As Double = CDbl(txtPeso.Text)
                If pos > 100 Or pos < 0 Then Exit Sub
            End If
            ' The row wraps after the last one: with TotalLinhas 5, row 4 goes to 0 and row 2 goes
            ' to 3.
            Dim nextRow As Integer = If(Me.Linha + 1 = Me.TotalLinhas, 0, Me.Linha + 1)
            RaiseEvent InserirIntervalo(Me.Coluna, Me.Linha, txtPeso.Text, nextRow)
            Me.Linha = nextRow
            ' The box is cleared and refocused so the next value can be typed straight away.
            txtPeso.Clear()
            txtPeso.FocusSure()
        End If
    End Sub

    Private Sub JInserirPesos_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(Me.Coluna)
    End Sub

    Public Sub SetLabelText(ByVal txt As String)
        Label1.Text = txt
    End Sub
End Class
