' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): ListView over System.Windows.Forms, whose sub-items can hold controls.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Public Class ListView
        Inherits SWF.ListView
        Implements Control
        Public Sub New()
            View = SWF.View.Details
            FullRowSelect = True
        End Sub
        Public Property CustomTemplate As String
        Public Property BorderColor As BorderColor
        ''' <summary>
        ''' ItemsPerPage is only stored, so every item shows in one unpaged list, unlike the
        ''' library, which pages the list by it.
        ''' </summary>
        Public Property ItemsPerPage As Integer
        Public Property DataMember As String
        Public Property AutoGenerateColumns As Boolean
        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return MyBase.BorderStyle
            End Get
            Set(value As BorderStyle)
                MyBase.BorderStyle = Border(value)
            End Set
        End Property

        Public Sub MoveItem(fromIndex As Integer, toIndex As Integer)
            Dim todos = Items.Cast(Of SWF.ListViewItem).ToList()
            Dim it = todos(fromIndex)
            todos.RemoveAt(fromIndex)
            todos.Insert(toIndex, it)
            Items.Clear()
            Items.AddRange(todos.ToArray())
            PlaceControls()
        End Sub

        Public Shadows Sub Update()
            PlaceControls()
            MyBase.Update()
        End Sub
        Private _placedCount As Integer = -1
        Protected Overrides Sub OnLayout(e As SWF.LayoutEventArgs)
            MyBase.OnLayout(e)
            PlaceControls()
            ' Items just added get their bounds after this layout: place their controls again once it is done.
            If IsHandleCreated AndAlso Items.Count <> _placedCount Then
                _placedCount = Items.Count
                BeginInvoke(New Action(AddressOf PlaceControls))
            End If
        End Sub
        Protected Overrides Sub OnVisibleChanged(e As EventArgs)
            MyBase.OnVisibleChanged(e)
            PlaceControls()
        End Sub
        Protected Overrides Sub OnColumnWidthChanged(e As SWF.ColumnWidthChangedEventArgs)
            MyBase.OnColumnWidthChanged(e)
            PlaceControls()
        End Sub

        ' Lays the controls of ListViewSubControlItem sub-items over their cells; drops those of removed items.
        Private Sub PlaceControls()
            ' Controls added while the list is hidden would end up under the list's own surface once it is shown.
            If Not Visible Then Return
            Dim shown As New HashSet(Of SWF.Control)
            For Each it As SWF.ListViewItem In Items
                For i = 0 To Math.Min(it.SubItems.Count, Columns.Count) - 1
                    Dim s = TryCast(it.SubItems(i), ListViewItem.ListViewSubControlItem)
                    If s Is Nothing Then Continue For
                    If s.Control.Parent IsNot Me Then Controls.Add(s.Control)
                    Dim r = it.SubItems(i).Bounds
                    If i = 0 Then r.Width = Columns(0).Width
                    s.Control.Bounds = Drawing.Rectangle.Inflate(r, -1, -1)
                    shown.Add(s.Control)
                Next
            Next
            For Each c In Controls.Cast(Of SWF.Control).Where(Function(x) Not shown.Contains(x)).ToList()
                Controls.Remove(c)
            Next
        End Sub

        Private Property IText As String Implements Control.Text
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property
        Private Property IVisible As Boolean Implements Control.Visible
            Get
                Return Visible
            End Get
            Set(value As Boolean)
                Visible = value
            End Set
        End Property
    End Class

    Public Class ColumnHeader
        Inherits SWF.ColumnHeader
        ''' <summary>
        ''' Type and Image are only stored, so no header image is drawn, unlike the library.
        ''' </summary>
        Public Property Type As ListViewColumnType
        Public Property Image As Drawing.Image
    End Class

    Public Class ListViewItem
        Inherits SWF.ListViewItem
        Public Sub New()
        End Sub
        Public Sub New(text As String)
            MyBase.New(text)
        End Sub

        ' Sub-items as the screens use them: an item starts with none, so the first one added fills the first column.
        Public Shadows ReadOnly Property SubItems As ListViewSubItemCollection
            Get
                Return New ListViewSubItemCollection(Me)
            End Get
        End Property

        Public Shadows Class ListViewSubItemCollection
            Implements IEnumerable
            Private ReadOnly _items As SWF.ListViewItem.ListViewSubItemCollection
            Private ReadOnly _owner As ListViewItem
            Public Sub New(owner As ListViewItem)
                _owner = owner
                _items = DirectCast(owner, SWF.ListViewItem).SubItems
            End Sub
            Public ReadOnly Property Count As Integer
                Get
                    Return _items.Count
                End Get
            End Property
            Default Public ReadOnly Property Item(index As Integer) As SWF.ListViewItem.ListViewSubItem
                Get
                    Return _items(index)
                End Get
            End Property
            Private Function Put(s As SWF.ListViewItem.ListViewSubItem) As SWF.ListViewItem.ListViewSubItem
                If _items.Count = 1 AndAlso String.IsNullOrEmpty(_owner.Text) AndAlso Not TypeOf _items(0) Is ListViewSubControlItem Then
                    _items(0) = s
                Else
                    _items.Add(s)
                End If
                Return s
            End Function
            Public Function Add(text As String) As SWF.ListViewItem.ListViewSubItem
                Return Put(New SWF.ListViewItem.ListViewSubItem With {.Text = text})
            End Function
            Public Function Add(control As SWF.Control) As ListViewSubControlItem
                Return DirectCast(Put(New ListViewSubControlItem(control)), ListViewSubControlItem)
            End Function
            Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
                Return _items.GetEnumerator()
            End Function
        End Class

        Public Class ListViewSubControlItem
            Inherits SWF.ListViewItem.ListViewSubItem
            Public ReadOnly Property Control As SWF.Control
            Public Sub New(control As SWF.Control)
                Me.Control = control
            End Sub
        End Class
    End Class
End Namespace
