' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): the DataGridView family over System.Windows.Forms; rows, columns and cells the grid makes are these subclasses.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Public Class DataGridView
        Inherits SWF.DataGridView
        Implements Control
        Public Sub New()
            RowTemplate = New DataGridViewRow()
        End Sub
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property AllowDragTargetsPropagation As Boolean
        Public Property UseInternalPaging As Boolean
        Public Property ItemsPerPage As Integer
        Public Property DisableNavigation As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return MyBase.BorderStyle
            End Get
            Set(value As BorderStyle)
                MyBase.BorderStyle = Border(value)
            End Set
        End Property

        Public Shadows Property ContextMenu As ContextMenu
            Get
                Return TryCast(MyBase.ContextMenu, ContextMenu)
            End Get
            Set(value As ContextMenu)
                MyBase.ContextMenu = value
            End Set
        End Property
        Public Event MenuClick As MenuEventHandler
        Friend Sub OnMenuClick(e As MenuItemEventArgs)
            RaiseEvent MenuClick(Me, e)
        End Sub

        ' The cell events carry this namespace's args (the base events get the same objects).
        Public Shadows Event CellClick As DataGridViewCellEventHandler
        Public Shadows Event CellDoubleClick As DataGridViewCellEventHandler
        Public Shadows Event CellEndEdit As DataGridViewCellEventHandler
        Public Shadows Event CellValueChanged As DataGridViewCellEventHandler
        Public Shadows Event CellValidated As DataGridViewCellEventHandler
        Public Shadows Event CellBeginEdit As DataGridViewCellCancelEventHandler
        Public Shadows Event CellValidating As DataGridViewCellValidatingEventHandler
        Public Shadows Event EditingControlShowing As DataGridViewEditingControlShowingEventHandler
        Protected Overrides Sub OnCellClick(e As SWF.DataGridViewCellEventArgs)
            Dim g As New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)
            MyBase.OnCellClick(g)
            RaiseEvent CellClick(Me, g)
        End Sub
        Protected Overrides Sub OnCellDoubleClick(e As SWF.DataGridViewCellEventArgs)
            Dim g As New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)
            MyBase.OnCellDoubleClick(g)
            RaiseEvent CellDoubleClick(Me, g)
        End Sub
        Protected Overrides Sub OnCellEndEdit(e As SWF.DataGridViewCellEventArgs)
            Dim g As New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)
            MyBase.OnCellEndEdit(g)
            RaiseEvent CellEndEdit(Me, g)
        End Sub
        Protected Overrides Sub OnCellValueChanged(e As SWF.DataGridViewCellEventArgs)
            Dim g As New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)
            MyBase.OnCellValueChanged(g)
            RaiseEvent CellValueChanged(Me, g)
        End Sub
        Protected Overrides Sub OnCellValidated(e As SWF.DataGridViewCellEventArgs)
            Dim g As New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)
            MyBase.OnCellValidated(g)
            RaiseEvent CellValidated(Me, g)
        End Sub
        Protected Overrides Sub OnCellBeginEdit(e As SWF.DataGridViewCellCancelEventArgs)
            Dim g As New DataGridViewCellCancelEventArgs(e.ColumnIndex, e.RowIndex) With {.Cancel = e.Cancel}
            MyBase.OnCellBeginEdit(g)
            RaiseEvent CellBeginEdit(Me, g)
            e.Cancel = g.Cancel
        End Sub
        Protected Overrides Sub OnCellValidating(e As SWF.DataGridViewCellValidatingEventArgs)
            MyBase.OnCellValidating(e)
            Dim g As New DataGridViewCellValidatingEventArgs(e.ColumnIndex, e.RowIndex, e.FormattedValue) With {.Cancel = e.Cancel}
            RaiseEvent CellValidating(Me, g)
            e.Cancel = g.Cancel
        End Sub
        Protected Overrides Sub OnEditingControlShowing(e As SWF.DataGridViewEditingControlShowingEventArgs)
            Dim g As New DataGridViewEditingControlShowingEventArgs(e.Control, e.CellStyle)
            MyBase.OnEditingControlShowing(g)
            RaiseEvent EditingControlShowing(Me, g)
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

    ' A row or a column, as the screens name it.
    Public Interface DataGridViewBand
        Property Tag As Object
    End Interface

    Public Class DataGridViewRow
        Inherits SWF.DataGridViewRow
        Implements DataGridViewBand
        Private Property ITag As Object Implements DataGridViewBand.Tag
            Get
                Return Tag
            End Get
            Set(value As Object)
                Tag = value
            End Set
        End Property
    End Class

    Public Class DataGridViewCellStyle
        Inherits SWF.DataGridViewCellStyle
        Public Shadows Property Padding As Padding
            Get
                Return MyBase.Padding
            End Get
            Set(value As Padding)
                MyBase.Padding = value
            End Set
        End Property
    End Class

    Public Class DataGridViewColumnHeaderCell
        Inherits SWF.DataGridViewColumnHeaderCell
    End Class

    Public Class DataGridViewColumn
        Inherits SWF.DataGridViewColumn
        Implements DataGridViewBand
        Public Sub New()
        End Sub
        Public Sub New(cellTemplate As SWF.DataGridViewCell)
            MyBase.New(cellTemplate)
        End Sub
        Public Property CanGroupBy As Boolean
        Public Property AllowRowFiltering As Boolean
        Private Property ITag As Object Implements DataGridViewBand.Tag
            Get
                Return Tag
            End Get
            Set(value As Object)
                Tag = value
            End Set
        End Property
    End Class

    Public Class DataGridViewTextBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewTextBoxCell())
            SortMode = SWF.DataGridViewColumnSortMode.Automatic
        End Sub
        Public Property MaxInputLength As Integer
            Get
                Return DirectCast(CellTemplate, SWF.DataGridViewTextBoxCell).MaxInputLength
            End Get
            Set(value As Integer)
                DirectCast(CellTemplate, SWF.DataGridViewTextBoxCell).MaxInputLength = value
            End Set
        End Property
    End Class

    Public Class DataGridViewCheckBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewCheckBoxCell())
        End Sub
    End Class

    Public Class DataGridViewImageColumn
        Inherits DataGridViewColumn
        Private _image As Drawing.Image
        Public Sub New()
            MyBase.New(New DataGridViewImageCell())
            DefaultCellStyle.NullValue = Nothing
        End Sub
        ' Cells without a value show the column's image.
        Public Property Image As Drawing.Image
            Get
                Return _image
            End Get
            Set(value As Drawing.Image)
                _image = value
                DefaultCellStyle.NullValue = value
            End Set
        End Property
        Public Property ImageLayout As SWF.DataGridViewImageCellLayout
            Get
                Return DirectCast(CellTemplate, SWF.DataGridViewImageCell).ImageLayout
            End Get
            Set(value As SWF.DataGridViewImageCellLayout)
                DirectCast(CellTemplate, SWF.DataGridViewImageCell).ImageLayout = value
            End Set
        End Property
        Public Property ValuesAreIcons As Boolean
    End Class

    Public Class DataGridViewButtonColumn
        Inherits DataGridViewColumn
        Private _text As String
        Public Sub New()
            MyBase.New(New DataGridViewButtonCell())
        End Sub
        Public Property UseColumnTextForButtonValue As Boolean
        ' Cells without a value show the column's text.
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
                DefaultCellStyle.NullValue = value
            End Set
        End Property
    End Class

    Public Class DataGridViewComboBoxColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewComboBoxCell())
        End Sub
        Private ReadOnly Property Template As SWF.DataGridViewComboBoxCell
            Get
                Return DirectCast(CellTemplate, SWF.DataGridViewComboBoxCell)
            End Get
        End Property
        ' Runs a change on the template and on every cell of the column, as WinForms' own combo column does.
        Private Sub ForAll(a As Action(Of SWF.DataGridViewComboBoxCell))
            a(Template)
            If DataGridView Is Nothing Then Return
            For Each r As SWF.DataGridViewRow In DataGridView.Rows
                Dim c = TryCast(r.Cells(Index), SWF.DataGridViewComboBoxCell)
                If c IsNot Nothing Then a(c)
            Next
        End Sub
        Public Property DataSource As Object
            Get
                Return Template.DataSource
            End Get
            Set(value As Object)
                ForAll(Sub(c) c.DataSource = value)
            End Set
        End Property
        Public Property DisplayMember As String
            Get
                Return Template.DisplayMember
            End Get
            Set(value As String)
                ForAll(Sub(c) c.DisplayMember = value)
            End Set
        End Property
        Public Property ValueMember As String
            Get
                Return Template.ValueMember
            End Get
            Set(value As String)
                ForAll(Sub(c) c.ValueMember = value)
            End Set
        End Property
        Public ReadOnly Property Items As SWF.DataGridViewComboBoxCell.ObjectCollection
            Get
                Return Template.Items
            End Get
        End Property
        Public Property DisplayStyle As DataGridViewComboBoxDisplayStyle
            Get
                Return Template.DisplayStyle
            End Get
            Set(value As DataGridViewComboBoxDisplayStyle)
                ForAll(Sub(c) c.DisplayStyle = value)
            End Set
        End Property
        Public Property DisplayStyleForCurrentCellOnly As Boolean
            Get
                Return Template.DisplayStyleForCurrentCellOnly
            End Get
            Set(value As Boolean)
                ForAll(Sub(c) c.DisplayStyleForCurrentCellOnly = value)
            End Set
        End Property
        Public Property DropDownWidth As Integer
            Get
                Return Template.DropDownWidth
            End Get
            Set(value As Integer)
                ForAll(Sub(c) c.DropDownWidth = value)
            End Set
        End Property
        Public Property MaxDropDownItems As Integer
            Get
                Return Template.MaxDropDownItems
            End Get
            Set(value As Integer)
                ForAll(Sub(c) c.MaxDropDownItems = value)
            End Set
        End Property
        Public Property AutoComplete As Boolean
            Get
                Return Template.AutoComplete
            End Get
            Set(value As Boolean)
                ForAll(Sub(c) c.AutoComplete = value)
            End Set
        End Property
    End Class

    ' A cell, as the screens name it: the cells of the grid's columns implement it.
    Public Interface DataGridViewCell
        Property Value As Object
    End Interface

    Public Class DataGridViewTextBoxCell
        Inherits SWF.DataGridViewTextBoxCell
        Implements DataGridViewCell
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
    End Class

    Public Class DataGridViewCheckBoxCell
        Inherits SWF.DataGridViewCheckBoxCell
        Implements DataGridViewCell
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
    End Class

    Public Class DataGridViewImageCell
        Inherits SWF.DataGridViewImageCell
        Implements DataGridViewCell
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
    End Class

    Public Class DataGridViewButtonCell
        Inherits SWF.DataGridViewButtonCell
        Implements DataGridViewCell
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
    End Class

    Public Class DataGridViewComboBoxCell
        Inherits SWF.DataGridViewComboBoxCell
        Implements DataGridViewCell
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
    End Class

    Public Class DataGridViewCellEventArgs
        Inherits SWF.DataGridViewCellEventArgs
        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            MyBase.New(columnIndex, rowIndex)
        End Sub
    End Class

    Public Delegate Sub DataGridViewCellEventHandler(sender As Object, e As DataGridViewCellEventArgs)

    Public Class DataGridViewCellCancelEventArgs
        Inherits SWF.DataGridViewCellCancelEventArgs
        Public Sub New(columnIndex As Integer, rowIndex As Integer)
            MyBase.New(columnIndex, rowIndex)
        End Sub
    End Class

    Public Delegate Sub DataGridViewCellCancelEventHandler(sender As Object, e As DataGridViewCellCancelEventArgs)

    Public Class DataGridViewCellValidatingEventArgs
        Inherits ComponentModel.CancelEventArgs
        Public ReadOnly Property ColumnIndex As Integer
        Public ReadOnly Property RowIndex As Integer
        Public ReadOnly Property FormattedValue As Object
        Public Sub New(columnIndex As Integer, rowIndex As Integer, formattedValue As Object)
            Me.ColumnIndex = columnIndex : Me.RowIndex = rowIndex : Me.FormattedValue = formattedValue
        End Sub
    End Class
    Public Delegate Sub DataGridViewCellValidatingEventHandler(sender As Object, e As DataGridViewCellValidatingEventArgs)

    Public Class DataGridViewEditingControlShowingEventArgs
        Inherits SWF.DataGridViewEditingControlShowingEventArgs
        Public Sub New(control As SWF.Control, cellStyle As SWF.DataGridViewCellStyle)
            MyBase.New(control, cellStyle)
        End Sub
    End Class
    Public Delegate Sub DataGridViewEditingControlShowingEventHandler(sender As Object, e As DataGridViewEditingControlShowingEventArgs)
End Namespace
