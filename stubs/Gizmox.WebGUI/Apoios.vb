Imports SWF = System.Windows.Forms

' Stand-in for Visual WebGUI's FlowLayoutPanel (see Controls.vb): a panel flowing right to left places its controls
' from its visible right edge, as the toolkit's browser floats do, however far they reach.
Namespace Gizmox.WebGUI.Forms

    Partial Public Class FlowLayoutPanel
        Public Overrides ReadOnly Property DisplayRectangle As System.Drawing.Rectangle
            Get
                Dim r = MyBase.DisplayRectangle
                If MyBase.FlowDirection = SWF.FlowDirection.RightToLeft Then r.Width = ClientSize.Width
                Return r
            End Get
        End Property
    End Class

End Namespace
