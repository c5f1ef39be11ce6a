' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): members the curriculum screens use.

Namespace Gizmox.WebGUI.Forms
    Partial Public Class Form
        ''' <summary>Shows the form as a pop-up: like ShowDialog, it returns at once and stays until it is closed.</summary>
        Public Sub ShowPopup()
            ShowDialog()
        End Sub
    End Class
    Partial Public Class ComboBox
        ''' <summary>The item's text; "" for no item (Mono's ListControl throws there).</summary>
        Public Shadows Function GetItemText(item As Object) As String
            If item Is Nothing Then Return ""
            Return MyBase.GetItemText(item)
        End Function
    End Class
End Namespace
