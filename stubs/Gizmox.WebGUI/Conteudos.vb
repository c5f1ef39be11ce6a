' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): a grid's default cell style as the toolkit's skin shows it.
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms

    Partial Public Class DataGridView
        ''' <summary>
        ''' The toolkit draws cells in its skin's colours where the style sets none; WinForms would draw them in no
        ''' colour at all (text unseen), so the colours a style given here leaves unset are the usual ones.
        ''' </summary>
        Public Shadows Property DefaultCellStyle As SWF.DataGridViewCellStyle
            Get
                Return MyBase.DefaultCellStyle
            End Get
            Set(value As SWF.DataGridViewCellStyle)
                If value IsNot Nothing Then
                    If value.ForeColor.IsEmpty Then value.ForeColor = Drawing.SystemColors.ControlText
                    If value.BackColor.IsEmpty Then value.BackColor = Drawing.SystemColors.Window
                    If value.SelectionForeColor.IsEmpty Then value.SelectionForeColor = Drawing.SystemColors.HighlightText
                    If value.SelectionBackColor.IsEmpty Then value.SelectionBackColor = Drawing.SystemColors.Highlight
                End If
                MyBase.DefaultCellStyle = value
            End Set
        End Property
    End Class

End Namespace
