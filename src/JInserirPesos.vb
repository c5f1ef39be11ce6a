' Collects weight values for one column of a grid, one row at a time. A caller sets the mode with
' SetAlfanumeric or SetDecimal, then calls PopulateForm with the column, starting row and row
' count. Each Enter keypress validates the text, raises InserirIntervalo for the current row and
' moves to the next row, wrapping to the first. Closing the form raises RemoveCores for the
' column.
Imports InovarDal.P_Letivo
Imports InovarServices
Imports InovarMais.Core.Web.Extensions.UI

Public Class JInserirPesos
    Public Event InserirIntervalo(ByVal coluna As Integer, ByVal linha As Integer, ByVal valor As String, ByVal nextLinhaIndex As Integer)
    Public Event RemoveCores(ByVal coluna As Integer)
    Private _Linha As Integer
    Private _Coluna As Integer
    Private _TotalLinhas As Integer
    Public Property Linha As Integer
        Get
            Return _Linha
        End Get
        Set(value As Integer)
            _Linha = value
        End Set
    End Property

    Public Property Coluna As Integer
        Get
            Return _Coluna
        End Get
        Set(value As Integer)
            _Coluna = value
        End Set
    End Property
    Public Property TotalLinhas As Integer
        Get
            Return _TotalLinhas
        End Get
        Set(value As Integer)
            _TotalLinhas = value
        End Set
    End Property

    ''' <summary>
    ''' The mode flags are read here, so SetAlfanumeric or SetDecimal must be called first. If both
    ''' flags are true, the decimal validator is assigned last and replaces the integer one.
    ''' </summary>
    Public Sub PopulateForm(ByVal coluna As Integer, ByVal linha As Integer, ByVal totalDeLinhas As Integer)
        Me.Linha = linha
        Me.Coluna = coluna
        Me.TotalLinhas = totalDeLinhas
        If SoNumerico Then
            Me.txtPeso.Validator = Utils.PositiveIntegerComVazios()
        End If
        If DecimalValores Then
            Me.txtPeso.Validator = Utils.PositiveDecimalVazio()
        End If

    End Sub

    ''' <summary>
    ''' By default the form is in numeric, non-decimal mode, which means integer validation.
    ''' </summary>
    Dim SoNumerico As Boolean = True
    Dim DecimalValores As Boolean = False
    Public Sub SetAlfanumeric()
        SoNumerico = False
    End Sub
    Public Sub SetDecimal()
        DecimalValores = True
    End Sub

    Private Sub txtPeso_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown

        ' Empty input is ignored: no event is raised and the row does not advance.
        If txtPeso.Text = "" Then
            Exit Sub
        End If

        ' In alphanumeric mode any non-empty text is passed on without the 0–100 check.
        If SoNumerico Then
            If Not IsNumeric(txtPeso.Text) Then
                Exit Sub
            End If
            Dim peso As Double = CDbl(txtPeso.Text)
            If peso > 100 Or peso < 0 Then
                Exit Sub
            End If
        End If

        ' With TotalLinhas = 5, row 4 wraps to 0 and row 2 goes to 3.
        Dim nextLinhaIndex As Integer = If(Linha + 1 = TotalLinhas, 0, Linha + 1)
        RaiseEvent InserirIntervalo(Coluna, Linha, txtPeso.Text, nextLinhaIndex)
        ' The row advances only after the event, so handlers receive the row that was just filled.
        Linha = nextLinhaIndex

        txtPeso.Clear()
        txtPeso.FocusSure()

    End Sub

    Private Sub JInserirPesos_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(Coluna)
    End Sub

    Public Sub SetLabelText(ByVal txt As String)
        Me.Label1.Text = txt
    End Sub
End Class
