' Collects values one at a time for the rows of one column and hands each accepted value to the
' owner through InserirIntervalo. After each value the row index moves on, and it wraps to 0 after
' the last row. PopulateForm must be called first to set the column, starting row and row count,
' which the Enter handler then reads and updates. Numeric mode is on until SetAlfanumeric is
' called, and in that mode text that is not a number from 0 to 100 is rejected. Closing the form
' raises RemoveCores with the column.
Option Explicit On
Option Strict On

Public Class JInserirPesosDecimaisComCasasDecimaisPro
    Inherits InovarMais.Core.Web.FormBase

    Event InserirIntervalo(coluna As Integer, ByVal linha As Integer, ByVal valor As String, ByVal nextLinhaIndex As Integer)
    Event RemoveCores(ByVal coluna As Integer)

    Public Property Linha() As Integer

    Public Property Coluna() As Integer

    Public Property TotalLinhas() As Integer

    Private SoNumerico As Boolean = True
    Private DecimalValores As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Stores the position the Enter handler starts from; no validator is attached here, so input
    ''' is only checked when Enter is pressed.
    ''' </summary>
    Public Sub PopulateForm(ByVal coluna As Integer, ByVal linha As Integer, ByVal totalDeLinhas As Integer)
        Me.Linha = linha
        Me.Coluna = coluna
        Me.TotalLinhas = totalDeLinhas


    End Sub

    ''' <summary>
    ''' After this call the Enter handler sends any non-empty text without the numeric range check.
    ''' </summary>
    Public Sub SetAlfanumeric()
        SoNumerico = False
    End Sub

    Public Sub SetDecimal()
        DecimalValores = False
    End Sub



    Private Sub txtPeso_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.KeyDown
        ' Only Enter submits; every other key is left to normal typing.
        If objArgs.KeyCode <> Gizmox.WebGUI.Forms.Keys.Enter Then Exit Sub

        If txtPeso.Text = "" Then Exit Sub

        ' For example, "101" or "-1" is dropped without feedback and stays in the box, while "100"
        ' and "0" pass.
        If SoNumerico Then
            If Not IsNumeric(txtPeso.Text) Then Exit Sub
            Dim QuantDouble As Double = CType(txtPeso.Text, Double)
            If QuantDouble > 100 Then
                Exit Sub
            End If
            If QuantDouble < 0 Then
                Exit Sub
            End If
        End If

        Dim nextIdx As Integer

        ' With TotalLinhas 5 and Linha 4 the next row is 0; otherwise it is Linha + 1.
        If Me.Linha + 1 = Me.TotalLinhas Then
            nextIdx = 0
        Else
            nextIdx = Me.Linha + 1
        End If

        ' Raised before Linha advances, so the handler receives both the row being filled and the
        ' row that comes next.
        RaiseEvent InserirIntervalo(Me.Coluna, Me.Linha, txtPeso.Text, nextIdx)

        Me.Linha = nextIdx

        txtPeso.ResetText()
        InovarMais.Core.Web.Extensions.UI.General.FocusSure(txtPeso)
    End Sub

    Private Sub JInserirPesos_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(Me.Coluna)
    End Sub


    Public Sub SetLabelText(ByVal txt As String)
        Label1.Text = txt
    End Sub

End Class
