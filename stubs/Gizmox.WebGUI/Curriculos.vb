' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): members the curriculum screens use.

Namespace Gizmox.WebGUI.Forms
    Partial Public Class Form
        ''' <summary>Shows the form as a pop-up: like ShowDialog, it returns at once and stays until it is closed.</summary>
        Public Sub ShowPopup()
            ShowDialog()
        End Sub
    End Class
    Partial Public Class DataGridView
        Private _religando As Boolean

        ''' <summary>
        ''' A grid bound to nothing keeps its current cell when its binding context changes (Mono's grid rebinds and
        ''' moves it to the first row, selecting another row the user never clicked).
        ''' </summary>
        Protected Overrides Sub OnBindingContextChanged(e As EventArgs)
            If DataSource IsNot Nothing OrElse CurrentCell Is Nothing OrElse CurrentCell.RowIndex = 0 Then
                MyBase.OnBindingContextChanged(e)
                Return
            End If
            Dim linha = CurrentCell.RowIndex, coluna = CurrentCell.ColumnIndex
            _religando = True
            Try
                MyBase.OnBindingContextChanged(e)
                If linha < Rows.Count AndAlso coluna < Columns.Count Then CurrentCell = Me(coluna, linha)
            Finally
                _religando = False
            End Try
        End Sub

        Protected Overrides Sub OnSelectionChanged(e As EventArgs)
            If Not _religando Then MyBase.OnSelectionChanged(e)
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

    Partial Public Class DataGridViewComboBoxCell
        ''' <summary>The items of the bound list (DataSource) with their value (ValueMember) and text (DisplayMember).</summary>
        Private Function Itens() As IEnumerable(Of Tuple(Of Object, String))
            Dim origem = DataSource
            If TypeOf origem Is ComponentModel.IListSource Then origem = DirectCast(origem, ComponentModel.IListSource).GetList()
            Dim lista = TryCast(origem, IEnumerable)
            If lista Is Nothing OrElse ValueMember = "" Then Return Nothing
            Return lista.Cast(Of Object).Select(Function(i) Tuple.Create(Campo(i, ValueMember), Convert.ToString(Campo(i, If(DisplayMember = "", ValueMember, DisplayMember))))).ToList()
        End Function

        Private Shared Function Campo(item As Object, nome As String) As Object
            Dim p = ComponentModel.TypeDescriptor.GetProperties(item)(nome)
            Return If(p Is Nothing, item, p.GetValue(item))
        End Function

        ''' <summary>A bound cell shows its value's text (Mono would show the value).</summary>
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As System.Windows.Forms.DataGridViewCellStyle,
                                                       valueTypeConverter As ComponentModel.TypeConverter, formattedValueTypeConverter As ComponentModel.TypeConverter,
                                                       context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object
            Dim itens = Me.Itens()
            If itens IsNot Nothing Then
                Dim i = itens.FirstOrDefault(Function(x) Object.Equals(x.Item1, value) OrElse Convert.ToString(x.Item1) = Convert.ToString(value))
                Return If(i Is Nothing, "", i.Item2)
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

        ''' <summary>The text chosen in a bound cell gives back the value of its item.</summary>
        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As System.Windows.Forms.DataGridViewCellStyle,
                                                      formattedValueTypeConverter As ComponentModel.TypeConverter, valueTypeConverter As ComponentModel.TypeConverter) As Object
            Dim itens = Me.Itens()
            If itens IsNot Nothing Then
                Dim i = itens.FirstOrDefault(Function(x) x.Item2 = Convert.ToString(formattedValue))
                If i IsNot Nothing Then Return i.Item1
            End If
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
