Imports System.Runtime.CompilerServices
Imports SWF = System.Windows.Forms

Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Module DataGridViewExtensions
        ''' <summary>Makes a cell the current one.</summary>
        <Extension()>
        Public Sub CellSelect(dg As SWF.DataGridView, coluna As Integer, linha As Integer)
            dg.CurrentCell = dg(coluna, linha)
        End Sub

        <Extension()>
        Public Sub AddValue(dg As SWF.DataGridView, linha As Integer, coluna As Integer, valor As Object)
            dg(coluna, linha).Value = valor
        End Sub

        ''' <summary>True for a click that is not on a cell (a header or outside the rows).</summary>
        <Extension()>
        Public Function SkipCellClick(dg As SWF.DataGridView, e As SWF.DataGridViewCellEventArgs) As Boolean
            Return e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse e.RowIndex >= dg.Rows.Count
        End Function

        ''' <summary>Sorts the rows by a column's whole-number values (empty cells first).</summary>
        <Extension()>
        Public Sub SortByIntColumn(dg As SWF.DataGridView, coluna As SWF.DataGridViewColumn, direcao As System.ComponentModel.ListSortDirection)
            Dim sinal = If(direcao = System.ComponentModel.ListSortDirection.Ascending, 1, -1)
            dg.Sort(New ComparadorInteiros(coluna.Index, sinal))
        End Sub

        Private Class ComparadorInteiros
            Implements IComparer
            Private ReadOnly _coluna, _sinal As Integer
            Public Sub New(coluna As Integer, sinal As Integer)
                _coluna = coluna : _sinal = sinal
            End Sub
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare
                Dim a = Val(CStr(If(DirectCast(x, SWF.DataGridViewRow).Cells(_coluna).Value, "")))
                Dim b = Val(CStr(If(DirectCast(y, SWF.DataGridViewRow).Cells(_coluna).Value, "")))
                Return _sinal * a.CompareTo(b)
            End Function
        End Class

        ''' <summary>The rows' tags, in row order.</summary>
        <Extension()>
        Public Function GetTags(Of T)(linhas As SWF.DataGridViewRowCollection) As List(Of T)
            Return linhas.Cast(Of SWF.DataGridViewRow).Select(Function(r) DirectCast(r.Tag, T)).ToList()
        End Function

        <Extension()>
        Public Sub ToolTipText(linha As SWF.DataGridViewRow, texto As String)
            For Each c As SWF.DataGridViewCell In linha.Cells
                c.ToolTipText = texto
            Next
        End Sub

        ''' <summary>The image column shows the delete icon (disabled: the locked one).</summary>
        <Extension()>
        Public Sub SetBtDeleteTemplate(coluna As Gizmox.WebGUI.Forms.DataGridViewImageColumn, inativo As Boolean)
            coluna.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(If(inativo, InovarAlunos.EmbeddedResources.MyResourcesIcons.eliminarLock, InovarAlunos.EmbeddedResources.MyResourcesIcons.Eliminar))
        End Sub

        <Extension()>
        Public Sub SetDataSource(coluna As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn, origem As Object, valor As String, texto As String)
            coluna.DataSource = Nothing
            coluna.Items.Clear()
            coluna.ValueMember = valor
            coluna.DisplayMember = texto
            coluna.DataSource = origem
        End Sub
    End Module

    Public Module ListControlExtensions
        <Extension()>
        Public Sub SetDataSource(lista As SWF.ListControl, origem As Object, valor As String, texto As String)
            lista.DataSource = Nothing
            lista.DisplayMember = texto
            lista.ValueMember = valor
            lista.DataSource = origem
        End Sub

        Private Function Seleccionado(lista As SWF.ListControl) As Object
            If TypeOf lista Is SWF.ComboBox Then Return DirectCast(lista, SWF.ComboBox).SelectedItem
            Return DirectCast(lista, SWF.ListBox).SelectedItem
        End Function

        ''' <summary>The selected item's value (its ValueMember field), or the item itself in a list bound to none.</summary>
        <Extension()>
        Public Function GetSelectedItem(lista As SWF.ListControl) As Object
            If Seleccionado(lista) IsNot Nothing AndAlso lista.ValueMember <> "" Then Return lista.SelectedValue
            Return Seleccionado(lista)
        End Function

        ''' <summary>A field (a column of a bound table, or a property) of the selected item; Nothing when none is selected.</summary>
        <Extension()>
        Public Function GetSelectedItem(lista As SWF.ListControl, campo As String) As Object
            Dim item = Seleccionado(lista)
            If item Is Nothing Then Return Nothing
            If TypeOf item Is DataRowView Then Return DirectCast(item, DataRowView)(campo)
            Return item.GetType().GetProperty(campo, Reflection.BindingFlags.Public Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.IgnoreCase).GetValue(item)
        End Function

        <Extension()>
        Public Function GetSelectedItem(Of T)(lista As SWF.ListControl, campo As String, valorPorOmissao As T) As T
            Dim v = GetSelectedItem(lista, campo)
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return valorPorOmissao
            Return CType(Convert.ChangeType(v, GetType(T)), T)
        End Function

        ''' <summary>
        ''' True while the selected value is not yet a T (the list is being bound) or nothing is selected, and
        ''' (unless aceitaVazio) while it is T's empty value: the change handler has nothing to do then.
        ''' </summary>
        <Extension()>
        Public Function SkipSelectedValueChanged(Of T)(lista As SWF.ListControl, aceitaVazio As Boolean) As Boolean
            Dim v = lista.SelectedValue
            If v Is Nothing OrElse Not TypeOf v Is T Then Return True
            Return Not aceitaVazio AndAlso v.Equals(Nothing)
        End Function
    End Module

    Public Module General
        ''' <summary>Gives the control the focus.</summary>
        <Extension()>
        Public Sub FocusSure(c As SWF.Control)
            c.Select()
            c.Focus()
        End Sub

        ''' <summary>Removes and disposes every control inside.</summary>
        <Extension()>
        Public Sub DisposeChildren(c As SWF.Control)
            For Each filho In c.Controls.Cast(Of SWF.Control).ToList()
                c.Controls.Remove(filho)
                filho.Dispose()
            Next
        End Sub

        ''' <summary>Shows a message on the label for a few seconds.</summary>
        <Extension()>
        Public Sub ShowToast(lbl As SWF.Label, texto As String)
            lbl.Text = texto
            lbl.Visible = True
            Dim t As New SWF.Timer With {.Interval = 4000}
            AddHandler t.Tick, Sub()
                                   t.Stop() : t.Dispose()
                                   lbl.Visible = False
                               End Sub
            t.Start()
        End Sub

        ''' <summary>A caption label: the text followed by a colon.</summary>
        <Extension()>
        Public Sub SetFormatText(lbl As SWF.Label, texto As String)
            lbl.Text = texto & ":"
        End Sub

        ''' <summary>The button's own skin; this toolkit takes skins and ignores them.</summary>
        <Extension()>
        Public Sub ForceApplyCustomTemplate(c As SWF.Control, ativo As Boolean)
        End Sub
    End Module

End Namespace

Namespace InovarMais.Core.Web.Style
    ''' <summary>Applies the skins of a screen's controls; this toolkit takes skins and ignores them.</summary>
    Public Class Styler
        Public Shared Sub ForceApply(c As Object)
        End Sub
    End Class
End Namespace

Namespace InovarMais.Core.Extensions.StringExt
    Public Module StringExtensions
        <Extension()>
        Public Function FormatWith(formato As String, ParamArray valores As Object()) As String
            Return String.Format(formato, valores)
        End Function
    End Module
End Namespace

Namespace InovarMais.Core.Extensions.Objects
    Public Module ObjectExtensions
        ''' <summary>A copy of the object and of every object and list it holds (strings and values are shared).</summary>
        <Extension()>
        Public Function DeepClone(Of T)(o As T) As T
            Return DirectCast(Copia(o), T)
        End Function

        Private Function Copia(o As Object) As Object
            If o Is Nothing Then Return Nothing
            Dim tipo = o.GetType()
            If tipo.IsValueType OrElse TypeOf o Is String Then Return o
            If TypeOf o Is Array Then
                Dim a = DirectCast(DirectCast(o, Array).Clone(), Array)
                For i = 0 To a.Length - 1
                    a.SetValue(Copia(a.GetValue(i)), i)
                Next
                Return a
            End If
            Dim novo = Activator.CreateInstance(tipo, True)
            Dim t = tipo
            While t IsNot Nothing
                For Each f In t.GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.DeclaredOnly)
                    f.SetValue(novo, Copia(f.GetValue(o)))
                Next
                t = t.BaseType
            End While
            Return novo
        End Function
    End Module
End Namespace
