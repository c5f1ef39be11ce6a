' Adds a context menu to a course grid whose items run a built-in step and then an optional
' caller-supplied action. The constructor attaches an empty menu to the grid. Each
' SetActionWhenItemFinish call stores an action for an item and adds that item to the menu. When
' an item is clicked, the MenuClick handler restores the ordering for the course in Data.PK_Curso
' before it fires the stored action.
Imports System.ComponentModel
Imports Gizmox.WebGUI.Forms

Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections

Imports InovarServices.EnsinoBasico

Public Class ContextMenuDisciplinasCurso
    Implements IDisposable


#Region "Membros e Constructor"

    ''' <summary>
    ''' DG is declared WithEvents, so assigning it here wires DG_MenuClick. The user and ip values
    ''' are kept for the ordering restore call.
    ''' </summary>
    Public Sub New(ByRef dg As DataGridView, user As String, ip As String)
        Me.DG = dg
        Me.User = user
        Me.IP = ip
        SetContextMenuToDG()
    End Sub

    Private CustomActions As New Dictionary(Of Item, Action)

    Dim User As String
    Dim IP As String


    ''' <summary>
    ''' Calling this twice for the same item replaces the stored action but adds a second menu
    ''' entry, because AddMenuItem runs every time.
    ''' </summary>
    Public Sub SetActionWhenItemFinish(menuClick As Item, actionAfterFinish As Action)
        CustomActions(menuClick) = actionAfterFinish

        AddMenuItem(menuClick)
    End Sub


    Public Enum Item
        <Description("Retificar Ordenação")> RectificarOrdenacao

    End Enum

    Public Class InternalData
        Public Property PK_Curso As Integer
    End Class

    ''' <summary>
    ''' PK_Curso defaults to 0 and must be set before an item is clicked, since RectificaOrdenacao
    ''' reads it at click time.
    ''' </summary>
    Public Property Data As New InternalData


    Private Sub SetContextMenuToDG()
        ' Any context menu already on the grid is replaced.
        DG.ContextMenu = New ContextMenu
    End Sub

    Private Sub AddMenuItem(newItem As Item)
        Dim dgcm As New MenuItem()

        dgcm.Index = newItem
        ' The Tag carries the enum value, which DG_MenuClick reads back to pick the action.
        dgcm.Tag = newItem
        dgcm.Text = newItem.GetDescription
        DG.ContextMenu.MenuItems.Add(dgcm)

        DG.ContextMenu.Update()
    End Sub


    Private Sub DG_MenuClick(objSource As Object, objArgs As MenuItemEventArgs) Handles DG.MenuClick
        Dim Key As Item = objArgs.MenuItem.Tag
        Dim ActionToFire = CustomActions.Try(Key, Nothing)

        ' The built-in restore runs before the custom action, so the action sees the corrected
        ' ordering.
        If Key = Item.RectificarOrdenacao Then RectificaOrdenacao()

        ' Items with no registered action run only the built-in step.
        If ActionToFire IsNot Nothing Then ActionToFire.Invoke
    End Sub

    Private Sub RectificaOrdenacao()
        Dim cService As New CurriculosService
        cService.RestaurarOrdenacaoPeloCursoOficial(Data.PK_Curso, User, IP)
    End Sub

    Private Sub RemoveHandlers()
        If CustomActions IsNot Nothing Then
            For Each _func In CustomActions.Values
            Next
        End If

    End Sub

#End Region

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls
    Private WithEvents DG As Gizmox.WebGUI.Forms.DataGridView


    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                RemoveHandlers()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region

End Class
