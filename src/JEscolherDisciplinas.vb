' Shows disciplines in a grid with a checkbox column for choosing them. PopulateForm fills the
' rows from tuples and stores each integer key in the row's Tag. OK collects the checked rows'
' keys, closes the form, raises EscolheuDisciplina with them, then detaches every subscriber.
Imports System.Collections.Generic
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Forms

Public Class JEscolherDisciplinas
    Inherits FormBase

    Public Delegate Sub EscolheuDisciplinaEventHandler(ByVal LpksMatriz As List(Of Integer))

    Public Event EscolheuDisciplina As EscolheuDisciplinaEventHandler

    ''' <summary>
    ''' Runs after the event is raised, so each handler fires once before it is removed.
    ''' </summary>
    Private Sub DisposeHandlers()
        If EscolheuDisciplinaEvent Is Nothing = False Then
            For Each Method As [Delegate] In EscolheuDisciplinaEvent.GetInvocationList()
                RemoveHandler EscolheuDisciplina, DirectCast(Method, EscolheuDisciplinaEventHandler)
            Next
        End If

    End Sub

    Private Sub BtGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtOK.Click
        Dim ColpkDisc As New List(Of Integer)

        DGDisciplinas.Update()
        For Each R In DGDisciplinas.Rows
            If CBool(R.Cells(dgtUsar.Name).Value) = True Then
                ColpkDisc.Add(R.Tag)
            End If
        Next

        Dispose()
        Close()

        ' The form is already disposed and closed here, so handlers receive only the list.
        RaiseEvent EscolheuDisciplina(ColpkDisc)
        DisposeHandlers()
    End Sub

    ''' <summary>
    ''' Starts True, so the select-all box does nothing until PopulateForm has finished adding rows.
    ''' </summary>
    Private Inicio As Boolean = True

    Public Sub PopulateForm(ByVal DictDiscip As List(Of Tuple(Of Integer, String, Boolean)))
        Cursor = Cursors.WaitCursor

        Inicio = True
        For Each Disc In DictDiscip
            With DGDisciplinas
                ' Item3 sets the checkbox and Item2 the name; for example, (7, "Math", True) gives
                ' a checked row whose Tag is 7.
                .Rows.Add(Disc.Item3, Disc.Item2)
                .LastRow.Tag = Disc.Item1
            End With
        Next
        Inicio = False

        Cursor = Cursors.Default
    End Sub


    Private Sub chkTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodos.CheckedChanged
        If Inicio = True Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        For Each Item As DataGridViewRow In Me.DGDisciplinas.Rows
            Item.Cells(dgtUsar.Name).Value = chkTodos.Checked
        Next
        DGDisciplinas.Update()

        Me.Cursor = Cursors.Default
    End Sub
End Class
