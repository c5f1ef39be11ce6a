' Takes one whole-number weight that is capped by MaxValor. PopulateForm must run first to set
' that cap and the integer validator. On Enter, an accepted value is passed as a Double through
' InserirValor.
Imports Gizmox.WebGUI.Forms

Public Class JInserirPesosRestantesSemestre
    Inherits InovarMais.Core.Web.FormBase

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Event InserirValor(ByVal valor As Double)
    Public Property MaxValor As Double

    Public Sub PopulateForm(ByVal maxValor As Double)
        Me.MaxValor = maxValor
        txtPeso.Validator = Utils.PositiveIntegerComVazios()
    End Sub

    Private Sub txtPeso_EnterKeyDown(ByVal objSender As System.Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPeso.EnterKeyDown
        If txtPeso.Text <> "" Then

            If IsNumeric(txtPeso.Text) Then
                Dim valor = CDbl(txtPeso.Text)

                If (valor > 100) Or (valor < 0) Then
                    Exit Sub
                End If

                ' The effective ceiling is the smaller of 100 and MaxValor. For example, with
                ' MaxValor 30, typing 45 is ignored.
                If valor > Me.MaxValor Then
                    Exit Sub
                End If

                ' The box is cleared and refocused before the event is raised, so handlers see an
                ' empty field.
                txtPeso.Clear()
                Me.txtPeso.FocusSure()
                RaiseEvent InserirValor(valor)
            End If
        End If
    End Sub
    Public Sub SetLabelText(ByVal txt As String)
        Me.Label1.Text = txt
    End Sub

End Class
