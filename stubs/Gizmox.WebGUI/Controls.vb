' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): thin subclasses of System.Windows.Forms.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Public Class Panel
        Inherits SWF.Panel
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class FlowLayoutPanel
        Inherits SWF.FlowLayoutPanel
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class TableLayoutPanel
        Inherits SWF.TableLayoutPanel
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class Label
        Inherits SWF.Label
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class LinkLabel
        Inherits SWF.LinkLabel
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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
        Public Shadows Event LinkClicked As LinkLabelLinkClickedEventHandler
        Protected Overrides Sub OnLinkClicked(e As SWF.LinkLabelLinkClickedEventArgs)
            Dim g As New LinkLabelLinkClickedEventArgs(e.Link)
            MyBase.OnLinkClicked(g)
            RaiseEvent LinkClicked(Me, g)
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

    Public Class Button
        Inherits SWF.Button
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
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

    Public Class TextBox
        Inherits SWF.TextBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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
        ' KeyDown carries this namespace's KeyEventArgs; EnterKeyDown is raised for the Enter key.
        Public Shadows Event KeyDown As KeyEventHandler
        Public Event EnterKeyDown As KeyEventHandler
        Protected Overrides Sub OnKeyDown(e As SWF.KeyEventArgs)
            Dim g As New KeyEventArgs(e.KeyData)
            MyBase.OnKeyDown(g)
            RaiseEvent KeyDown(Me, g)
            If g.KeyCode = SWF.Keys.Enter Then RaiseEvent EnterKeyDown(Me, g)
            e.Handled = g.Handled : e.SuppressKeyPress = g.SuppressKeyPress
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

    Public Class SearchTextBox
        Inherits TextBox
    End Class

    Public Class ComboBox
        Inherits SWF.ComboBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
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

    Public Class CheckBox
        Inherits SWF.CheckBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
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

    Public Class RadioButton
        Inherits SWF.RadioButton
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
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

    Public Class GroupBox
        Inherits SWF.GroupBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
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

    Public Class TabControl
        Inherits SWF.TabControl
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle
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

    Public Class TabPage
        Inherits SWF.TabPage
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class ListBox
        Inherits SWF.ListBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class CheckedListBox
        Inherits SWF.CheckedListBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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

    Public Class NumericUpDown
        Inherits SWF.NumericUpDown
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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
        Public Shadows Event KeyDown As KeyEventHandler
        Protected Overrides Sub OnKeyDown(e As SWF.KeyEventArgs)
            Dim g As New KeyEventArgs(e.KeyData)
            MyBase.OnKeyDown(g)
            RaiseEvent KeyDown(Me, g)
            e.Handled = g.Handled : e.SuppressKeyPress = g.SuppressKeyPress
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

    Public Class Splitter
        Inherits SWF.Splitter
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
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


    Public Class ContextMenu
        Inherits SWF.ContextMenu
        Public Sub Update()
        End Sub
    End Class

    ' A click on an item of a grid's ContextMenu raises the grid's MenuClick.
    Public Class MenuItem
        Inherits SWF.MenuItem
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim dg = TryCast(GetContextMenu()?.SourceControl, DataGridView)
            If dg IsNot Nothing Then dg.OnMenuClick(New MenuItemEventArgs(Me))
        End Sub
    End Class

    Public Class MenuItemEventArgs
        Inherits EventArgs
        Public ReadOnly Property MenuItem As MenuItem
        Public Sub New(item As MenuItem)
            MenuItem = item
        End Sub
    End Class
    Public Delegate Sub MenuEventHandler(sender As Object, e As MenuItemEventArgs)
End Namespace
