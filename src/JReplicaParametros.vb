Imports InovarMais.Core.Shared

Public Class JReplicaParametros
    Inherits InovarMais.Core.Web.FormBase

    Dim dirtyWarning As New WarningOnDirty

    Dim vm As ReplicaParametrosVM

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub Populate(pkMatriz As Integer, numeroOfertaCurso As Integer, app As AppItem)
        'para não rebentar na mudança do curso (porque a primeira coisa que ele faz é ver se existe alteração, não pode pois os controlos ainda não estão inicializado)
        Me.dirtyWarning.SetWarningsToEnableTo(False)
        Me.dirtyWarning.SetOriginalWarningControlTemplate()

        vm = New ReplicaParametrosVM(pkMatriz, numeroOfertaCurso, app)

        ' Pre-selecting the course fires PreencheDisciplinas, so this must run while warnings are
        ' disabled and before the snapshot.
        Me.PreencheCursos()

        'reenable dirty warnings. A partir daqui vai validar (faz snapshot)
        Me.dirtyWarning.SetWarningsToEnableTo(True)
        Me.dirtyWarning.SetOriginalWarningControlTemplate()
    End Sub

    Private Sub PreencheCursos()
        Me.cmbCurso.SetDataSource(vm.GetCursosDestino(), "Key", "Value")
        ' Cleared before the handler is attached so binding the list loads no subjects; if no
        ' course gets pre-selected, the grid stays empty.
        Me.cmbCurso.SelectedIndex = -1
        AddHandler Me.cmbCurso.SelectedValueChanged, AddressOf Me.PreencheDisciplinas
        'pré-selecciona o curso atual
        If vm.GetApp = AppItem.GestaoTurmas Then
            Me.cmbCurso.SelectedValue = vm.GetCurso
        Else
            Dim dt As DataTable = TryCast(Me.cmbCurso.DataSource, DataTable)
            If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                Dim rows As List(Of DataRow) = dt.Rows.Cast(Of DataRow).ToList
                If rows.Any(Function(x) x.Field(Of Boolean)("CursoAtual")) Then
                    ' The combo is bound to this table, so the row index is also the item index;
                    ' the first course flagged CursoAtual is chosen.
                    Dim index As Integer = rows.FindIndex(Function(x) x.Field(Of Boolean)("CursoAtual"))
                    If index >= 0 Then
                        Me.cmbCurso.SelectedIndex = index
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub PreencheDisciplinas()
        'obtem valores do controlo
        Dim pkCurso As Object = Me.cmbCurso.SelectedValue
        Dim numeroOfertaCurso As Integer = CType(Me.cmbCurso.SelectedItem, DataRowView).Try(Of Integer)("NumeroOfertaCurso", 0)
        'coloca no view model
        vm.SetCurso(pkCurso, numeroOfertaCurso)

        ' Ticks from the previous course are dropped from both the view model and the grid, so
        ' every new row starts unticked, matching the empty list.
        vm.ResetListaDisciplinas()

        Me.DG.Clear()

        For Each kvp As KeyValuePair(Of Integer, String) In vm.GetDisciplinasParaGrelha()
            Me.DG.Rows.Add(New Object() {False, kvp.Value})
            ' The Tag keeps the subject key, read back when that row's checkbox changes.
            Me.DG.LastRow.Tag = kvp.Key
        Next
    End Sub

    Private Sub DG_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellValueChanged
        If Me.DG.SkipCellClick(e) Then
            Exit Sub
        End If

        ' Only the checkbox column changes the selection; the subject name column is read-only.
        If e.ColumnIndex = Me.ckb.Index Then
            Dim chk As Boolean = CType(Me.DG.Rows(e.RowIndex).Cells(Me.ckb.Index).Value, Boolean)
            Dim pkDisciplina As Integer = CInt(Me.DG.Rows(e.RowIndex).Tag)
            If chk Then
                vm.AddDisciplina(pkDisciplina)
            Else
                vm.RemoveDisciplina(pkDisciplina)
            End If
        End If
    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click
        MyMsg.W(vm.Save())
        Me.dirtyWarning.IsInEditMode = False
    End Sub

    Private Sub JReplicaParametros_Load(sender As Object, e As EventArgs) Handles Me.Load
        'inicializações para apresentar a mensagem sempre que se é questionado se quer sair/mudar (e se fizer alterações)
        Me.dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        Me.dirtyWarning.SetWarningControl(Me.btGuardar, True)
        'controlsToHandlerWhenDirty é utilizado para verificar se há alterações
        Me.dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})
    End Sub

End Class
