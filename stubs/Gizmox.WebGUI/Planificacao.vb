' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms), as the toolkit behaves:
' - a click on a grid's check box cell reaches the program at once (WinForms keeps it as an edit until the cell is left);
' - a right-to-left flow panel puts the items that don't fit on the next line, even when told not to wrap (WinForms
'   would push them out of reach, beyond its left edge);
' - a button shown after its panel was resized takes its anchored place (Mono's WinForms leaves it where it was).
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Partial Public Class DataGridView
        Protected Overrides Sub OnCurrentCellDirtyStateChanged(e As EventArgs)
            MyBase.OnCurrentCellDirtyStateChanged(e)
            If IsCurrentCellDirty AndAlso TypeOf CurrentCell Is SWF.DataGridViewCheckBoxCell Then CommitEdit(SWF.DataGridViewDataErrorContexts.Commit)
        End Sub
    End Class

    Partial Public Class Button
        Private _visivel As Boolean = True
        Private _tamanhoPai As Drawing.Size
        Private WithEvents _pai As SWF.Control

        Protected Overrides Sub SetVisibleCore(value As Boolean)
            _visivel = value
            MyBase.SetVisibleCore(value)
        End Sub

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            _pai = Parent
            If _pai IsNot Nothing Then _tamanhoPai = _pai.ClientSize
        End Sub

        ' A hidden button follows its anchors as the panel is resized, as a shown one does.
        Private Sub _pai_Resize(sender As Object, e As EventArgs) Handles _pai.Resize
            Dim tamanho = _pai.ClientSize
            If Not _visivel Then
                Dim dx = If((Anchor And SWF.AnchorStyles.Right) <> 0 AndAlso (Anchor And SWF.AnchorStyles.Left) = 0, tamanho.Width - _tamanhoPai.Width, 0)
                Dim dy = If((Anchor And SWF.AnchorStyles.Bottom) <> 0 AndAlso (Anchor And SWF.AnchorStyles.Top) = 0, tamanho.Height - _tamanhoPai.Height, 0)
                If dx <> 0 OrElse dy <> 0 Then Location = New Drawing.Point(Left + dx, Top + dy)
            End If
            _tamanhoPai = tamanho
        End Sub
    End Class

    Partial Public Class FlowLayoutPanel
        Private _wrapContents As Boolean = True

        Public Shadows Property WrapContents As Boolean
            Get
                Return _wrapContents
            End Get
            Set(value As Boolean)
                _wrapContents = value
                MyBase.WrapContents = value OrElse MyBase.FlowDirection = SWF.FlowDirection.RightToLeft
            End Set
        End Property

        Public Shadows Property FlowDirection As FlowDirection
            Get
                Return CType(MyBase.FlowDirection, FlowDirection)
            End Get
            Set(value As FlowDirection)
                MyBase.FlowDirection = CType(value, SWF.FlowDirection)
                MyBase.WrapContents = _wrapContents OrElse MyBase.FlowDirection = SWF.FlowDirection.RightToLeft
            End Set
        End Property
    End Class
End Namespace
