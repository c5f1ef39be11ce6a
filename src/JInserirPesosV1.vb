''' <summary>
''' The weights' quick entry of the earlier professional criteria (ConfigurarCriteriosDisciplinaPeriodoV1): a weight
''' typed and Enter fills the grid's cell (InserirData) and moves down the column, back to the first row after the last;
''' closing tells the grid to clear the column's colours (RemoveCores).
''' </summary>
Public Class JInserirPesosV1
    Inherits InovarMais.Core.Web.FormBase

    Public Event InserirData(coluna As Integer, linha As Integer, valor As String, nextLinhaIndex As Integer)
    Public Event RemoveCores(coluna As Integer)

    Friend WithEvents txtPeso As New TextBox With {.Location = New Point(51, 34), .Size = New Size(111, 20), .Name = "txtPeso"}
    Friend WithEvents Label1 As New Label With {.AutoSize = True, .Location = New Point(7, 9), .Name = "Label1", .Text = "Prima enter depois de inserir o peso"}

    Private _coluna, _linha, _totalLinhas As Integer

    Public Sub New()
        BackColor = Color.White
        CustomTemplate = "PopUpMove"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Size = New Size(216, 67)
        Text = "INTRODUZIR PESOS"
        Controls.Add(Label1)
        Controls.Add(txtPeso)
        txtPeso.Validator = Utils.PositiveDecimalVazio
    End Sub

    Public Sub PopulateForm(coluna As Integer, linha As Integer, totalLinhas As Integer)
        _coluna = coluna
        _linha = linha
        _totalLinhas = totalLinhas
    End Sub

    Public Sub SetLabelText(texto As String)
        Label1.Text = texto
    End Sub

    ''' <summary>Only numbers from 0 to 100 go to the grid; anything else stays in the box.</summary>
    Private Sub txtPeso_EnterKeyDown(sender As Object, e As KeyEventArgs) Handles txtPeso.EnterKeyDown
        Dim peso As Double
        If Not Double.TryParse(txtPeso.Text, peso) OrElse peso < 0 OrElse peso > 100 Then Exit Sub
        Dim seguinte = If(_linha + 1 >= _totalLinhas, 0, _linha + 1)
        RaiseEvent InserirData(_coluna, _linha, txtPeso.Text, seguinte)
        _linha = seguinte
        txtPeso.Clear()
        txtPeso.FocusSure()
    End Sub

    Private Sub JInserirPesosV1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        RaiseEvent RemoveCores(_coluna)
    End Sub

End Class
