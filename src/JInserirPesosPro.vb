''' <summary>
''' Collects values for successive rows of one column, raises InserirIntervalo on each Enter, and
''' advances Linha, wrapping to row 0 after the last row. SetAlfanumeric and SetDecimal only change
''' the validator if they are called before PopulateForm. PopulateForm chooses the text box
''' validator from those two flags and stores the column, starting row and row count. In numeric
''' mode the Enter handler also rejects values that are not numbers from 0 to 100.
''' </summary>
Public Class JInserirPesosPro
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

    Public Sub PopulateForm(ByVal coluna As Integer, ByVal linha As Integer, ByVal totalDeLinhas As Integer)
        Me.Linha = linha
        Me.Coluna = coluna
        Me.TotalLinhas = totalDeLinhas

        ' By default the box gets a positive-integer validator; SetDecimal overrides it because
        ' the decimal check runs second. If SetAlfanumeric was called and SetDecimal was not, no
        ' validator is set here.
        If SoNumerico = True Then
            txtPeso.Validator = Utils.PositiveIntegerComVazios()
        End If

        If DecimalValores = True Then
            txtPeso.Validator = Utils.PositiveDecimalVazio()
        End If

    End Sub

    Public Sub SetAlfanumeric()
        SoNumerico = False
    End Sub

    ''' <summary>
    ''' Decimal mode still keeps the 0 to 100 check on Enter as long as SoNumerico stays True.
    ''' </summary>
    Public Sub SetDecimal()
        DecimalValores = True
    End Sub



    Private Sub txtPeso_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        If txtPeso.Text = "" Then Exit Sub

        ' With SoNumerico False, any non-empty text is sent unchecked.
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

        ' For example, with 3 rows and a start at row 1, successive values go to rows 1, 2, 0, 1
        ' and so on.
        If Me.Linha + 1 = Me.TotalLinhas Then
            nextIdx = 0
        Else
            nextIdx = Me.Linha + 1
        End If

        ' Raised before Linha is updated, so the handler gets both the row just filled and the
        ' next one.
        RaiseEvent InserirIntervalo(Me.Coluna, Me.Linha, txtPeso.Text, nextIdx)

        Me.Linha = nextIdx

        ' Only accepted input is cleared; rejected text stays in the box.
        txtPeso.Clear()
        InovarMais.Core.Web.Extensions.UI.General.FocusSure(txtPeso)


    End Sub

    ''' <summary>
    ''' Passes the column being edited so the owner can undo its state for that column.
    ''' </summary>
    Private Sub JInserirPesos_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(Me.Coluna)
    End Sub


    Public Sub SetLabelText(ByVal txt As String)
        Label1.Text = txt
    End Sub

End Class
