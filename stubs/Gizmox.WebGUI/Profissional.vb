' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): a combo cell bound to a data source shows the text of its value's item,
' as the toolkit does (Mono's WinForms shows the value itself).
Imports SWF = System.Windows.Forms

Namespace Gizmox.WebGUI.Forms
    Partial Public Class DataGridViewComboBoxCell
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As SWF.DataGridViewCellStyle,
                                                       valueTypeConverter As ComponentModel.TypeConverter, formattedValueTypeConverter As ComponentModel.TypeConverter,
                                                       context As SWF.DataGridViewDataErrorContexts) As Object
            If DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(ValueMember) AndAlso Not String.IsNullOrEmpty(DisplayMember) AndAlso value IsNot Nothing Then
                For Each item In SWF.ListBindingHelper.GetList(DataSource)
                    Dim p = ComponentModel.TypeDescriptor.GetProperties(item)
                    If Object.Equals(Convert.ToString(p(ValueMember).GetValue(item)), Convert.ToString(value)) Then Return Convert.ToString(p(DisplayMember).GetValue(item))
                Next
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function
    End Class
End Namespace
