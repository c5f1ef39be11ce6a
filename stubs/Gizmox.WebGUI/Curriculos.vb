' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): members the curriculum screens use.

Namespace Gizmox.WebGUI.Forms
    Partial Public Class Form
        ''' <summary>Shows the form as a pop-up: like ShowDialog, it returns at once and stays until it is closed.</summary>
        Public Sub ShowPopup()
            ShowDialog()
        End Sub
    End Class
    Partial Public Class DataGridViewTextBoxCell
        ''' <summary>
        ''' In a column of no value type the text typed is the value (Mono would convert it to the type of the value the
        ''' cell held, and refuse a text that isn't one).
        ''' </summary>
        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As System.Windows.Forms.DataGridViewCellStyle,
                                                      formattedValueTypeConverter As System.ComponentModel.TypeConverter,
                                                      valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            If (OwningColumn Is Nothing OrElse OwningColumn.ValueType Is Nothing) AndAlso TypeOf formattedValue Is String Then Return formattedValue
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function
    End Class

    Partial Public Class ComboBox
        ''' <summary>The item's text; "" for no item (Mono's ListControl throws there).</summary>
        Public Shadows Function GetItemText(item As Object) As String
            If item Is Nothing Then Return ""
            Return MyBase.GetItemText(item)
        End Function
    End Class
End Namespace
