' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): the DataGridView family over System.Windows.Forms; rows, columns and cells the grid makes are these subclasses.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Public Class DataGridView
        Inherits SWF.DataGridView
        Implements Control
        Public Sub New()
            RowTemplate = New DataGridViewRow()
        End Sub
        Protected Overrides Function CreateRowsInstance() As SWF.DataGridViewRowCollection
            Return New DataGridViewRowCollection(Me)
        End Function
        Public Shadows ReadOnly Property Rows As DataGridViewRowCollection
            Get
                Return DirectCast(MyBase.Rows, DataGridViewRowCollection)
            End Get
        End Property
        Public Shadows ReadOnly Property CurrentRow As DataGridViewRow
            Get
                Return DirectCast(MyBase.CurrentRow, DataGridViewRow)
            End Get
        End Property
        Public Shadows Property RowsDefaultCellStyle As DataGridViewCellStyle
            Get
                Dim s = TryCast(MyBase.RowsDefaultCellStyle, DataGridViewCellStyle)
                If s Is Nothing Then
                    s = New DataGridViewCellStyle(MyBase.RowsDefaultCellStyle)
                    MyBase.RowsDefaultCellStyle = s
                End If
                Return s
            End Get
            Set(value As DataGridViewCellStyle)
                MyBase.RowsDefaultCellStyle = value
            End Set
        End Property
        ' Column selection doesn't go with automatic sorting in WinForms: those columns sort programmatically then.
        Public Shadows Property SelectionMode As DataGridViewSelectionMode
            Get
                Return MyBase.SelectionMode
            End Get
            Set(value As DataGridViewSelectionMode)
                If value = DataGridViewSelectionMode.FullColumnSelect OrElse value = DataGridViewSelectionMode.ColumnHeaderSelect Then
                    For Each c As SWF.DataGridViewColumn In Columns
                        If c.SortMode = SWF.DataGridViewColumnSortMode.Automatic Then c.SortMode = SWF.DataGridViewColumnSortMode.Programmatic
                    Next
                End If
                MyBase.SelectionMode = CType(value, SWF.DataGridViewSelectionMode)
            End Set
        End Property
        Public Property CustomTemplate As String
        Public Property AllowDrag As Boolean
        Public Property AllowDragTargetsPropagation As Boolean
        ''' <summary>
        ''' UseInternalPaging and ItemsPerPage are only stored, and nothing in this stub reads them,
        ''' so the grid always shows all its rows at once; Visual WebGUI's grid instead splits its
        ''' rows into pages of ItemsPerPage when internal paging is on.
        ''' </summary>
        Public Property UseInternalPaging As Boolean
        Public Property ItemsPerPage As Integer
        Public Property DisableNavigation As Boolean
        ''' <summary>
        ''' BorderColor and BorderWidth are only stored here, so the border drawn comes from
        ''' BorderStyle alone; Visual WebGUI draws the control's border with the colour and width
        ''' they give.
        ''' </summary>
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
                If value IsNot Nothing Then value.Grid = Me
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
        ' As in the toolkit, a click on a check box cell is told once the box has changed: WinForms (Mono) tells the
        ' click before it changes the box, so a mouse click on such a cell is told when the mouse is released.
        Private _rato As Boolean, _cliqueCaixa As SWF.DataGridViewCellEventArgs
        Protected Overrides Sub OnMouseDown(e As SWF.MouseEventArgs)
            _rato = True
            MyBase.OnMouseDown(e)
        End Sub
        Protected Overrides Sub OnMouseUp(e As SWF.MouseEventArgs)
            MyBase.OnMouseUp(e)
            _rato = False
            Dim c = _cliqueCaixa
            _cliqueCaixa = Nothing
            If c Is Nothing Then Return
            If IsCurrentCellInEditMode Then EndEdit()
            OnCellClick(c)
        End Sub
        Protected Overrides Sub OnCellClick(e As SWF.DataGridViewCellEventArgs)
            If _rato AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso TypeOf Rows(e.RowIndex).Cells(e.ColumnIndex) Is SWF.DataGridViewCheckBoxCell Then
                _cliqueCaixa = e
                Return
            End If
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
        Friend AAdicionarLinha As Boolean
        Protected Overrides Sub OnCellValueChanged(e As SWF.DataGridViewCellEventArgs)
            If AAdicionarLinha Then Return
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
        ' As in the toolkit, a row of a grid bound to a list may be hidden while it is the current one: WinForms refuses
        ' that, so the current position moves first to another row still shown (with none, the row stays shown).
        Public Overrides Property Visible As Boolean
            Get
                Return MyBase.Visible
            End Get
            Set(value As Boolean)
                Dim dg = DataGridView
                If Not value AndAlso dg IsNot Nothing AndAlso dg.DataSource IsNot Nothing AndAlso Index >= 0 AndAlso dg.BindingContext IsNot Nothing Then
                    Dim cm = TryCast(dg.BindingContext(dg.DataSource, dg.DataMember), SWF.CurrencyManager)
                    If cm IsNot Nothing AndAlso cm.Position = Index Then
                        Dim outra = dg.Rows.Cast(Of SWF.DataGridViewRow).FirstOrDefault(Function(r) r.Index <> Index AndAlso r.Visible)
                        If outra Is Nothing Then Return
                        cm.Position = outra.Index
                    End If
                End If
                MyBase.Visible = value
            End Set
        End Property
        Private Property ITag As Object Implements DataGridViewBand.Tag
            Get
                Return Tag
            End Get
            Set(value As Object)
                Tag = value
            End Set
        End Property
    End Class

    ' Rows(i) gives this namespace's DataGridViewRow.
    Public Class DataGridViewRowCollection
        Inherits SWF.DataGridViewRowCollection
        Public Sub New(owner As SWF.DataGridView)
            MyBase.New(owner)
        End Sub
        Default Public Shadows ReadOnly Property Item(index As Integer) As DataGridViewRow
            Get
                Return DirectCast(MyBase.Item(index), DataGridViewRow)
            End Get
        End Property
        ' As in the toolkit (and WinForms), the values a row is added with raise no CellValueChanged.
        Public Overrides Function Add(ParamArray values As Object()) As Integer
            Dim g = TryCast(DataGridView, DataGridView)
            If g IsNot Nothing Then g.AAdicionarLinha = True
            Try
                Return MyBase.Add(values)
            Finally
                If g IsNot Nothing Then g.AAdicionarLinha = False
            End Try
        End Function
    End Class

    Public Class DataGridViewCellStyle
        Inherits SWF.DataGridViewCellStyle
        Public Sub New()
        End Sub
        Public Sub New(style As SWF.DataGridViewCellStyle)
            MyBase.New(style)
        End Sub
        Public Shadows Property WrapMode As DataGridViewTriState
            Get
                Return MyBase.WrapMode
            End Get
            Set(value As DataGridViewTriState)
                MyBase.WrapMode = CType(value, SWF.DataGridViewTriState)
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
        Public Property IsExcludedFromColumnChooser As Boolean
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
        Public Sub New()
            MyBase.New(New DataGridViewImageCell())
        End Sub
        ' Cells without a value show it.
        Public Property Image As Drawing.Image
        Public Property ImageLayout As DataGridViewImageCellLayout
            Get
                Return DirectCast(CellTemplate, SWF.DataGridViewImageCell).ImageLayout
            End Get
            Set(value As DataGridViewImageCellLayout)
                DirectCast(CellTemplate, SWF.DataGridViewImageCell).ImageLayout = CType(value, SWF.DataGridViewImageCellLayout)
            End Set
        End Property
        Public Property ValuesAreIcons As Boolean
    End Class

    Public Class DataGridViewButtonColumn
        Inherits DataGridViewColumn
        Public Sub New()
            MyBase.New(New DataGridViewButtonCell())
        End Sub
        ' With UseColumnTextForButtonValue the cells show Text.
        Public Property UseColumnTextForButtonValue As Boolean
        Public Property Text As String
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
        Property Tag As Object
        Property Style As SWF.DataGridViewCellStyle
        Property ToolTipText As String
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
        Private Property ITag As Object Implements DataGridViewCell.Tag
            Get
                Return Tag
            End Get
            Set(v As Object)
                Tag = v
            End Set
        End Property
        Private Property IStyle As SWF.DataGridViewCellStyle Implements DataGridViewCell.Style
            Get
                Return Style
            End Get
            Set(v As SWF.DataGridViewCellStyle)
                Style = v
            End Set
        End Property
        Private Property IToolTipText As String Implements DataGridViewCell.ToolTipText
            Get
                Return ToolTipText
            End Get
            Set(v As String)
                ToolTipText = v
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
        Private Property ITag As Object Implements DataGridViewCell.Tag
            Get
                Return Tag
            End Get
            Set(v As Object)
                Tag = v
            End Set
        End Property
        Private Property IStyle As SWF.DataGridViewCellStyle Implements DataGridViewCell.Style
            Get
                Return Style
            End Get
            Set(v As SWF.DataGridViewCellStyle)
                Style = v
            End Set
        End Property
        Private Property IToolTipText As String Implements DataGridViewCell.ToolTipText
            Get
                Return ToolTipText
            End Get
            Set(v As String)
                ToolTipText = v
            End Set
        End Property
    End Class

    Public Class DataGridViewImageCell
        Inherits SWF.DataGridViewImageCell
        Implements DataGridViewCell
        ' A resource handle as value shows its image; no value shows the column's image.
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As SWF.DataGridViewCellStyle, valueTypeConverter As ComponentModel.TypeConverter, formattedValueTypeConverter As ComponentModel.TypeConverter, context As SWF.DataGridViewDataErrorContexts) As Object
            Dim h = TryCast(value, Common.Resources.ResourceHandle)
            If h IsNot Nothing Then Return h.Image
            Dim col = TryCast(OwningColumn, DataGridViewImageColumn)
            If (value Is Nothing OrElse IsDBNull(value)) AndAlso col IsNot Nothing Then Return col.Image
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        Private Property ITag As Object Implements DataGridViewCell.Tag
            Get
                Return Tag
            End Get
            Set(v As Object)
                Tag = v
            End Set
        End Property
        Private Property IStyle As SWF.DataGridViewCellStyle Implements DataGridViewCell.Style
            Get
                Return Style
            End Get
            Set(v As SWF.DataGridViewCellStyle)
                Style = v
            End Set
        End Property
        Private Property IToolTipText As String Implements DataGridViewCell.ToolTipText
            Get
                Return ToolTipText
            End Get
            Set(v As String)
                ToolTipText = v
            End Set
        End Property
    End Class

    Public Class DataGridViewButtonCell
        Inherits SWF.DataGridViewButtonCell
        Implements DataGridViewCell
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As SWF.DataGridViewCellStyle, valueTypeConverter As ComponentModel.TypeConverter, formattedValueTypeConverter As ComponentModel.TypeConverter, context As SWF.DataGridViewDataErrorContexts) As Object
            Dim col = TryCast(OwningColumn, DataGridViewButtonColumn)
            If col IsNot Nothing AndAlso col.UseColumnTextForButtonValue Then Return col.Text
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        Private Property ITag As Object Implements DataGridViewCell.Tag
            Get
                Return Tag
            End Get
            Set(v As Object)
                Tag = v
            End Set
        End Property
        Private Property IStyle As SWF.DataGridViewCellStyle Implements DataGridViewCell.Style
            Get
                Return Style
            End Get
            Set(v As SWF.DataGridViewCellStyle)
                Style = v
            End Set
        End Property
        Private Property IToolTipText As String Implements DataGridViewCell.ToolTipText
            Get
                Return ToolTipText
            End Get
            Set(v As String)
                ToolTipText = v
            End Set
        End Property
    End Class

    Public Class DataGridViewComboBoxCell
        Inherits SWF.DataGridViewComboBoxCell
        Implements DataGridViewCell
        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(DataGridViewComboBoxEditingControl)
            End Get
        End Property
        Private Property IValue As Object Implements DataGridViewCell.Value
            Get
                Return Value
            End Get
            Set(v As Object)
                Value = v
            End Set
        End Property
        Private Property ITag As Object Implements DataGridViewCell.Tag
            Get
                Return Tag
            End Get
            Set(v As Object)
                Tag = v
            End Set
        End Property
        Private Property IStyle As SWF.DataGridViewCellStyle Implements DataGridViewCell.Style
            Get
                Return Style
            End Get
            Set(v As SWF.DataGridViewCellStyle)
                Style = v
            End Set
        End Property
        Private Property IToolTipText As String Implements DataGridViewCell.ToolTipText
            Get
                Return ToolTipText
            End Get
            Set(v As String)
                ToolTipText = v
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

    ' The grid's combo editor is this namespace's ComboBox.
    Public Class DataGridViewComboBoxEditingControl
        Inherits ComboBox
        Implements SWF.IDataGridViewEditingControl
        Private _changed As Boolean
        Public Sub New()
            TabStop = False
        End Sub
        Public Property EditingControlDataGridView As SWF.DataGridView Implements SWF.IDataGridViewEditingControl.EditingControlDataGridView
        Public Property EditingControlRowIndex As Integer Implements SWF.IDataGridViewEditingControl.EditingControlRowIndex
        Public Property EditingControlFormattedValue As Object Implements SWF.IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                Dim s = TryCast(value, String)
                If s IsNot Nothing Then
                    Text = s
                    If String.Compare(s, Text, True) <> 0 Then SelectedIndex = -1
                End If
            End Set
        End Property
        Public Property EditingControlValueChanged As Boolean Implements SWF.IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _changed
            End Get
            Set(value As Boolean)
                _changed = value
            End Set
        End Property
        Public ReadOnly Property EditingPanelCursor As SWF.Cursor Implements SWF.IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return SWF.Cursors.Default
            End Get
        End Property
        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements SWF.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property
        Public Sub ApplyCellStyleToEditingControl(style As SWF.DataGridViewCellStyle) Implements SWF.IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = style.Font
            BackColor = Drawing.Color.FromArgb(255, style.BackColor)
            ForeColor = style.ForeColor
        End Sub
        Public Function EditingControlWantsInputKey(keyData As SWF.Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements SWF.IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And SWF.Keys.KeyCode
                Case SWF.Keys.Down, SWF.Keys.Up, SWF.Keys.PageDown, SWF.Keys.PageUp, SWF.Keys.Home, SWF.Keys.End, SWF.Keys.Enter, SWF.Keys.Escape
                    Return DroppedDown
                Case SWF.Keys.Left, SWF.Keys.Right
                    Return DropDownStyle <> SWF.ComboBoxStyle.DropDownList
            End Select
            Return Not dataGridViewWantsInputKey
        End Function
        Public Function GetEditingControlFormattedValue(context As SWF.DataGridViewDataErrorContexts) As Object Implements SWF.IDataGridViewEditingControl.GetEditingControlFormattedValue
            Return Text
        End Function
        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements SWF.IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll AndAlso DropDownStyle <> SWF.ComboBoxStyle.DropDownList Then Me.SelectAll()
        End Sub
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            If SelectedIndex <> -1 AndAlso EditingControlDataGridView IsNot Nothing Then
                _changed = True
                EditingControlDataGridView.NotifyCurrentCellDirty(True)
            End If
        End Sub
    End Class
End Namespace
