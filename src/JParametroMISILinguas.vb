Imports System.ComponentModel

''' <summary>
''' The MISI parameter of a foreign language subject taken as a whole (basic or professional classes, or a specific
''' offer's subject): the level it is learnt at, Iniciação or Continuação.
''' </summary>
Public Class JParametroMISILinguas
    Inherits FormBase

    Public Event Gravou(ByVal Parametro As String)

    <Browsable(False)> Public Property NomeDisciplina As String
    <Browsable(False)> Public Property NomeParametro As String
    <Browsable(False)> Public Property CodigoMISI As String

    ''' <summary>NomeDisciplina and NomeParametro are set before; the title is the subject's name.</summary>
    Public Sub PopulateForm()
        Me.Text = NomeDisciplina
        Dim niveis As New DataTable
        niveis.Columns.Add("ID", GetType(String))
        niveis.Columns.Add("Valor", GetType(String))
        niveis.Rows.Add("Iniciação", "Iniciação")
        niveis.Rows.Add("Continuação", "Continuação")
        Gui.FillCombo(cmbParametro, niveis, "Valor", "ID")
        cmbParametro.SelectedItem = Nothing
        cmbParametro.SelectedValue = If(NomeParametro, "")
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        If cmbParametro.SelectedItem Is Nothing Then
            MyMsg.W("Não indicou o Parâmetro.")
            Exit Sub
        End If
        RaiseEvent Gravou(CStr(cmbParametro.SelectedValue))
        DisposeHandlers()
        Close()
    End Sub

    Private Sub DisposeHandlers()
        If GravouEvent IsNot Nothing Then
            For Each d As [Delegate] In GravouEvent.GetInvocationList()
                RemoveHandler Gravou, DirectCast(d, GravouEventHandler)
            Next
        End If
    End Sub

    Private Sub JParametroMISILinguas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        DisposeHandlers()
    End Sub
End Class
