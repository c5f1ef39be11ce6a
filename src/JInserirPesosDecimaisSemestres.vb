' Collects weight values for one column of a grid, row by row. PopulateForm must be called first
' to set the column, the starting row and the row count. Each Enter on a non-empty entry raises
' InserirIntervalo and moves to the next row, wrapping back to the first. Closing the form raises
' RemoveCores for the same column. Numeric mode is on by default, and SetAlfanumeric turns it off.
Imports Gizmox.WebGUI.Forms

Public Class JInserirPesosDecimaisSemestres

    Inherits InovarMais.Core.Web.FormBase

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event InserirIntervalo(ByVal coluna As Integer, ByVal linha As Integer, ByVal valor As String, ByVal nextLinhaIndex As Integer)
    Public Event RemoveCores(ByVal coluna As Integer)

    Public Property Linha As Integer

    Public Property Coluna As Integer

    Public Property TotalLinhas As Integer

    Dim SoNumerico As Boolean = True

    Dim DecimalValores As Boolean = False

    Public Sub PopulateForm(ByVal coluna As Integer, ByVal linha As Integer, ByVal totalDeLinhas As Integer)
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

    Private Sub txtPeso_EnterKeyDown(ByVal objSender As System.Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.KeyDown
        If objArgs.KeyCode = Keys.Enter Then
            ' An empty entry raises no event and leaves the current row unchanged.
            If txtPeso.Text <> "" Then
                Dim valor As Double

                ' With numeric mode off, any non-empty text is sent as typed, with no range check.
                If SoNumerico Then
                    If Not IsNumeric(txtPeso.Text) Then
                        Exit Sub
                    End If

                    valor = CDbl(txtPeso.Text)

                    ' Both bounds are inclusive, so 0 and 100 are accepted; rejected input stays
                    ' in the box with no feedback.
                    If (valor > 100) Or (valor < 0) Then
                        Exit Sub
                    End If

                End If


                ' The index wraps to the start. For example, with TotalLinhas 5 and Linha 4, the
                ' next index is 0 rather than 5.
                Dim nextLinhaIndex = If((Me.Linha + 1 = Me.TotalLinhas), 0, Me.Linha + 1)

                ' The event is raised before Linha advances, so handlers get both the row just
                ' filled and the row that follows.
                RaiseEvent InserirIntervalo(Me.Coluna, Me.Linha, txtPeso.Text, nextLinhaIndex)
                Me.Linha = nextLinhaIndex
                txtPeso.ResetText()
                Me.txtPeso.FocusSure()
            End If
        End If
    End Sub

    Private Sub JInserirPesos_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(Me.Coluna)
    End Sub

    Public Sub SetLabelText(ByVal txt As String)
        Me.Label1.Text = txt
    End Sub

End Class
