' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): thin subclasses of System.Windows.Forms.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Public Class Panel
        Inherits SWF.Panel
        Implements Control
        Public Property CustomTemplate As String
        ''' <summary>
        ''' These are only kept: nothing here draws this colour or width, whereas Visual WebGUI
        ''' applies both to the panel's border.
        ''' </summary>
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Shadows Property BorderStyle As BorderStyle
            Get
                ' The WinForms style read back is converted by its number, so a style that Border
                ' maps, such as Inset, need not come back as the one set, as it does in Visual
                ' WebGUI.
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
        Public Property BorderColor As BorderColor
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
        Public Property BorderColor As BorderColor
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
        Public Shadows Event LinkClicked As LinkLabelLinkClickedEventHandler
        Protected Overrides Sub OnLinkClicked(e As SWF.LinkLabelLinkClickedEventArgs)
            Dim g As New LinkLabelLinkClickedEventArgs(e.Link)
            MyBase.OnLinkClicked(g)
            RaiseEvent LinkClicked(Me, g)
        End Sub
        Public Property ClientMode As Boolean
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
        ' Mono draws no text in a button whose box, 4 px in from each edge, is not taller than a line (a text-only
        ' button in a table's row of 25 px, less its margins): a shorter button takes the room it lacks from its padding.
        Protected Overrides Sub OnSizeChanged(e As EventArgs)
            ' Example: with Font.Height 13 a button needs 22 px, so at 19 px it lacks 3 and gets
            ' padding -2 above and below, the half rounded up. Once it is tall enough, a negative
            ' top padding goes back to 0, so Padding changes under the program, unlike the
            ' toolkit's own button, which keeps the padding it is given.
            Dim falta = Math.Max(0, Font.Height + 9 - Height)
            If falta > 0 OrElse Padding.Top < 0 Then Padding = New SWF.Padding(Padding.Left, -((falta + 1) \ 2), Padding.Right, -((falta + 1) \ 2))
            MyBase.OnSizeChanged(e)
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

    Public Class TextBox
        Inherits SWF.TextBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return MyBase.BorderStyle
            End Get
            Set(value As BorderStyle)
                MyBase.BorderStyle = Border(value)
            End Set
        End Property
        ' As in the web toolkit, what the user types reaches the program (TextChanged) when he leaves the box or presses Enter.
        Private _escrito, _teclado As Boolean
        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If _teclado AndAlso Focused Then _escrito = True Else MyBase.OnTextChanged(e)
        End Sub
        Protected Overrides Sub OnKeyUp(e As SWF.KeyEventArgs)
            _teclado = False
            MyBase.OnKeyUp(e)
        End Sub
        Protected Overrides Sub OnLeave(e As EventArgs)
            Entrega()
            MyBase.OnLeave(e)
        End Sub
        Private Sub Entrega()
            If Not _escrito Then Return
            _escrito = False
            MyBase.OnTextChanged(EventArgs.Empty)
        End Sub
        ' KeyDown carries this namespace's KeyEventArgs; EnterKeyDown is raised for the Enter key.
        Public Shadows Event KeyDown As KeyEventHandler
        Public Event EnterKeyDown As KeyEventHandler
        Protected Overrides Sub OnKeyDown(e As SWF.KeyEventArgs)
            Dim g As New KeyEventArgs(e.KeyData)
            If g.KeyCode = SWF.Keys.Enter Then Entrega()
            MyBase.OnKeyDown(g)
            RaiseEvent KeyDown(Me, g)
            If g.KeyCode = SWF.Keys.Enter Then RaiseEvent EnterKeyDown(Me, g)
            e.Handled = g.Handled : e.SuppressKeyPress = g.SuppressKeyPress
        End Sub
        ' Keys that would leave a text the validator rejects are dropped.
        Public Property Validator As TextBoxValidation
        Protected Overrides Sub OnKeyPress(e As SWF.KeyPressEventArgs)
            _teclado = True
            MyBase.OnKeyPress(e)
            If Validator Is Nothing OrElse e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            Dim t = Text.Remove(SelectionStart, SelectionLength).Insert(SelectionStart, e.KeyChar)
            If Not Validator.IsValid(t) Then e.Handled = True
        End Sub
        ' WinForms' text box can't be transparent: it takes the colour opaque.
        Public Overrides Property BackColor As Drawing.Color
            Get
                Return MyBase.BackColor
            End Get
            Set(value As Drawing.Color)
                ' Example: Color.FromArgb(128, Color.Red) is stored as opaque red, and any colour
                ' of alpha 0 is stored as the system window colour, not its own RGB.
                MyBase.BackColor = If(value.A = 0, Drawing.SystemColors.Window, Drawing.Color.FromArgb(255, value))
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

    Public Class SearchTextBox
        Inherits TextBox
    End Class

    Public Class ComboBox
        Inherits SWF.ComboBox
        Implements Control
        Public Property CustomTemplate As String
        Public Property AllowDrag As Boolean
        Public Property BorderColor As BorderColor
        ''' <summary>
        ''' This is only kept: unlike the Panel's or TextBox's style, it never reaches the WinForms
        ''' control, so it changes nothing on screen, whereas Visual WebGUI draws it.
        ''' </summary>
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
        Public Property BorderColor As BorderColor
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
        Implements Control, ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ComponentModel.ISupportInitialize.EndInit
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

    Public Class TabPage
        Inherits SWF.TabPage
        Implements Control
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
        Public Property BorderColor As BorderColor
        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return MyBase.BorderStyle
            End Get
            Set(value As BorderStyle)
                MyBase.BorderStyle = Border(value)
            End Set
        End Property
        ' WinForms' CheckedListBox takes one selection only.
        Public Shadows Property SelectionMode As SelectionMode
            Get
                Return MyBase.SelectionMode
            End Get
            Set(value As SelectionMode)
                ' MultiSimple and MultiExtended both become One, since WinForms throws
                ' ArgumentException for them, so the getter reports One rather than the multiple
                ' mode that was set.
                MyBase.SelectionMode = If(value = SelectionMode.None, SWF.SelectionMode.None, SWF.SelectionMode.One)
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
        Public Property AllowDrag As Boolean
        Public Shadows Event KeyDown As KeyEventHandler
        Protected Overrides Sub OnKeyDown(e As SWF.KeyEventArgs)
            Dim g As New KeyEventArgs(e.KeyData)
            MyBase.OnKeyDown(g)
            RaiseEvent KeyDown(Me, g)
            e.Handled = g.Handled : e.SuppressKeyPress = g.SuppressKeyPress
        End Sub
        Public Property HideButtons As Boolean
        Public Property CurrentValueChanged As Boolean
        Public Property CurrentValue As Decimal
            Get
                Return Value
            End Get
            Set(v As Decimal)
                Value = Math.Max(Minimum, Math.Min(Maximum, v))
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

    Public Class Splitter
        Inherits SWF.Splitter
        Implements Control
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
        Friend Grid As DataGridView
        Public Sub Update()
        End Sub
    End Class

    ' A click on an item of a grid's ContextMenu raises the grid's MenuClick.
    Public Class MenuItem
        Inherits SWF.MenuItem
        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            Dim dg = TryCast(GetContextMenu(), ContextMenu)?.Grid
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

    ' A text box's input rule: a regular expression that the whole text must match.
    Public Class TextBoxValidation
        Public ReadOnly Property Pattern As String
        Public Sub New(pattern As String)
            Me.Pattern = pattern
        End Sub
        Public Function IsValid(text As String) As Boolean
            Return System.Text.RegularExpressions.Regex.IsMatch(If(text, ""), Pattern)
        End Function
    End Class
End Namespace
