' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): Form and UserControl over System.Windows.Forms, with dialogs that don't block.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Public Class Form
        Inherits SWF.Form
        Implements Control, IDisposable
        Private _asDialog As Boolean
        Public Property CustomTemplate As String
        Public Property CustomStyle As String
        ''' <summary>
        ''' These border properties are only stored and change nothing drawn, unlike the library,
        ''' where they style the form's border.
        ''' </summary>
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth
        Public Property BorderStyle As BorderStyle

        Public Shadows Property FormBorderStyle As FormBorderStyle
            Get
                Return MyBase.FormBorderStyle
            End Get
            Set(value As FormBorderStyle)
                ' WinForms has no CustomizableToolWindow, so it becomes SizableToolWindow, and
                ' reading the property back gives SizableToolWindow rather than the value that was
                ' set, unlike the library.
                MyBase.FormBorderStyle = If(value = FormBorderStyle.CustomizableToolWindow, SWF.FormBorderStyle.SizableToolWindow, CType(value, SWF.FormBorderStyle))
            End Set
        End Property

        ' Returns at once: the dialog is shown non-modal (owned by the active form) and stays until it is closed.
        Public Shadows Function ShowDialog() As DialogResult
            Return ShowDialog(SWF.Form.ActiveForm)
        End Function
        Public Shadows Function ShowDialog(owner As SWF.IWin32Window) As DialogResult
            _asDialog = True
            Dim o = TryCast(owner, SWF.Form)
            If o IsNot Nothing AndAlso o IsNot Me AndAlso Not o.IsDisposed AndAlso o.Visible Then Show(o) Else Show()
            Return Gizmox.WebGUI.Forms.DialogResult.None
        End Function

        ' A dialog that is still open is not disposed when its caller's Using ends: WinForms disposes it when it closes.
        Public Overloads Sub Dispose() Implements IDisposable.Dispose
            If _asDialog AndAlso Visible AndAlso Not IsDisposed Then Return
            MyBase.Dispose()
        End Sub

        Public Shadows Event FormClosing As FormClosingEventHandler
        Protected Overrides Sub OnFormClosing(e As SWF.FormClosingEventArgs)
            Dim g As New FormClosingEventArgs(e.CloseReason, e.Cancel)
            MyBase.OnFormClosing(g)
            RaiseEvent FormClosing(Me, g)
            e.Cancel = g.Cancel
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

    Public Class UserControl
        Inherits SWF.UserControl
        Implements Control
        Public Property CustomTemplate As String
        Public Property BorderColor As BorderColor
        Public Property BorderWidth As BorderWidth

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

    Public Class ToolTip
        Inherits SWF.ToolTip
        Public Sub New()
        End Sub
        Public Sub New(container As ComponentModel.IContainer)
            MyBase.New(container)
        End Sub
    End Class

    Public Class FormClosingEventArgs
        Inherits SWF.FormClosingEventArgs
        Public Sub New(closeReason As SWF.CloseReason, cancel As Boolean)
            MyBase.New(closeReason, cancel)
        End Sub
    End Class

    Public Delegate Sub FormClosingEventHandler(sender As Object, e As FormClosingEventArgs)

    Public Class KeyEventArgs
        Inherits SWF.KeyEventArgs
        Public Sub New(keyData As SWF.Keys)
            MyBase.New(keyData)
        End Sub
    End Class
    Public Delegate Sub KeyEventHandler(sender As Object, e As KeyEventArgs)

    Public Class LinkLabelLinkClickedEventArgs
        Inherits SWF.LinkLabelLinkClickedEventArgs
        Public Sub New(link As SWF.LinkLabel.Link)
            MyBase.New(link)
        End Sub
    End Class
    Public Delegate Sub LinkLabelLinkClickedEventHandler(sender As Object, e As LinkLabelLinkClickedEventArgs)
End Namespace
