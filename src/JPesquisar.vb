''' <summary>
''' Binds a DataTable to a grid where typed text hides rows whose second column fails
''' ContainsNoCaseNoAccents, and double-clicking a row sends its first-column value to
''' OnSelectedValueChanged, if set, then closes the form; Populate must run first to bind the table
''' and wire the filter.
''' </summary>
Public Class JPesquisar
    Inherits InovarMais.Core.Web.FormBase

    Public Property OnSelectedValueChanged As Action(Of Object)

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Populate(dt As DataTable, waterMarkText As String)
        DG.DataSource = dt
        Me.ctrPesquisa.Populate(waterMarkText, AddressOf Pesquisar)
    End Sub

    Private Sub Pesquisar(filtro As String)
        For Each dataGridViewRow As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            ' A blank or whitespace-only filter makes every row visible again.
            dataGridViewRow.Visible = String.IsNullOrWhiteSpace(filtro) OrElse dataGridViewRow.Cells(1).Value.ToString.ContainsNoCaseNoAccents(filtro)
        Next
    End Sub

    Private Sub DG_DoubleClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        ' A header double-click gives RowIndex -1, so nothing is sent and the form stays open.
        If e.RowIndex >= 0 Then
            Dim selVal As Object = DG.Item(0, e.RowIndex).Value

            If Not OnSelectedValueChanged Is Nothing Then
                OnSelectedValueChanged.Invoke(selVal)
            End If

            Me.Close()
        End If
    End Sub

    Private Sub HideColumns()
        If Not DG.DataSource Is Nothing Then
            ' Column 0 holds the value returned on double-click, so it stays in the grid but
            ' hidden; without a bound table there is no column to hide.
            Me.DG.Columns(0).Visible = False
        End If
    End Sub

    Private Sub CustomViewComboBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        HideColumns()
    End Sub

    Private Sub CustomViewComboBox_Actived(sender As Object, e As EventArgs) Handles Me.Activated
        HideColumns()
    End Sub
End Class
