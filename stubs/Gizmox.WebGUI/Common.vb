' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): its value types and helpers, over System.Windows.Forms.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    ' Any Visual WebGUI control, as the screens name it (Form, UserControl and the other controls implement it).
    Public Interface Control
        Property Text As String
        Property Visible As Boolean
    End Interface

    Public Module ControlExtensions
        ''' <summary>
        ''' Visual WebGUI's Control is a class that has these members itself. Here they are
        ''' extensions whose cast throws InvalidCastException for an implementer that is not a
        ''' WinForms control.
        ''' </summary>
        Private Function C(x As Control) As SWF.Control
            Return DirectCast(x, SWF.Control)
        End Function
        <Runtime.CompilerServices.Extension> Public Function Name(x As Control) As String
            Return C(x).Name
        End Function
        <Runtime.CompilerServices.Extension> Public Function HasChildren(x As Control) As Boolean
            Return C(x).HasChildren
        End Function
        ' The children that are controls of this namespace (not WinForms' own parts, such as a grid's editing box).
        <Runtime.CompilerServices.Extension> Public Function Controls(x As Control) As List(Of Control)
            ' This is a fresh copy, so adding to it or removing from it leaves the parent's
            ' children unchanged, unlike Visual WebGUI's Controls collection.
            Return C(x).Controls.OfType(Of Control)().ToList()
        End Function
        <Runtime.CompilerServices.Extension> Public Sub BringToFront(x As Control)
            C(x).BringToFront()
        End Sub
    End Module

    Public Structure Padding
        Public Left, Top, Right, Bottom As Integer
        Public Sub New(all As Integer)
            Me.New(all, all, all, all)
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
        Public Shared Widening Operator CType(p As Padding) As SWF.Padding
            Return New SWF.Padding(p.Left, p.Top, p.Right, p.Bottom)
        End Operator
    End Structure

    Public Structure BorderColor
        Public Color As Drawing.Color
        Public Sub New(color As Drawing.Color)
            Me.Color = color
        End Sub
        Public Shared Widening Operator CType(c As Drawing.Color) As BorderColor
            Return New BorderColor(c)
        End Operator
    End Structure

    Public Structure BorderWidth
        Public Left, Top, Right, Bottom As Integer
        Public Sub New(all As Integer)
            Me.New(all, all, all, all)
        End Sub
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Structure

    Public NotInheritable Class Cursors
        Public Shared ReadOnly Property [Default] As SWF.Cursor = SWF.Cursors.Default
        Public Shared ReadOnly Property WaitCursor As SWF.Cursor = SWF.Cursors.WaitCursor
        Public Shared ReadOnly Property Hand As SWF.Cursor = SWF.Cursors.Hand
    End Class

    Public Class RowStyle
        Inherits SWF.RowStyle
        Public Sub New(sizeType As SizeType, height As Single)
            MyBase.New(CType(sizeType, SWF.SizeType), height)
        End Sub
    End Class

    Public Class ColumnStyle
        Inherits SWF.ColumnStyle
        Public Sub New(sizeType As SizeType, width As Single)
            MyBase.New(CType(sizeType, SWF.SizeType), width)
        End Sub
    End Class

    Friend Module Vwg
        ' VWG border styles onto the three WinForms ones.
        Function Border(b As BorderStyle) As SWF.BorderStyle
            Select Case b
                Case BorderStyle.None, BorderStyle.Clear : Return SWF.BorderStyle.None
                Case BorderStyle.Fixed3D, BorderStyle.Inset : Return SWF.BorderStyle.Fixed3D
                Case Else : Return SWF.BorderStyle.FixedSingle
            End Select
        End Function
    End Module
End Namespace
