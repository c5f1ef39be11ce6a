' Lets the user name or rename a planning scenario for a set of three class keys. PopulateForm
' must run first, because it stores the scenario key, the original name and the class keys that
' saving relies on. On save, GravouNome reports the original key if the name is unchanged, zero if
' no scenario has the new name, or that scenario's key after an overwrite warning.
Imports InovarProfissionalDAL.DAL
Public Class JNomePlanificacao

    Private _PKPlanific As Integer = 0
    Private _NomePlanifOriginal As String = ""
    Private _FKTurma1 As Integer = 0
    Private _FKTurma2 As Integer = 0
    Private _FKTurma3 As Integer = 0


    Public Shadows Event GravouNome(ByVal PKPlanificacao As Integer, ByVal Nome As String)

    Public Sub PopulateForm(ByVal PKPlanific As Integer, ByVal NomePlanif As String, _
                            ByVal FKTurma1 As Integer, ByVal FKTurma2 As Integer, ByVal FKTurma3 As Integer)
        _PKPlanific = PKPlanific
        _NomePlanifOriginal = NomePlanif
        _FKTurma1 = FKTurma1
        _FKTurma2 = FKTurma2
        _FKTurma3 = FKTurma3

        txtNome.Text = _NomePlanifOriginal
        txtNome.SelectAll()

        txtNome.Focus()

    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click

        If Trim(txtNome.Text) = "" Then
            MyMsg.W("Nome inválido")
            txtNome.Focus()
            Exit Sub
        End If

        ' The comparison ignores case and surrounding spaces, so an original "Plano A" and a typed
        ' " plano a " keep the original key without a lookup. The untrimmed typed text is still
        ' what gets reported.
        If Trim(UCase(_NomePlanifOriginal)) = Trim(UCase(txtNome.Text)) Then
            GravaPlanif(_PKPlanific, txtNome.Text)
        Else
            Dim PKPlanif As Integer = New CursoServiceNew().GetPKPlanificacaoCurso(_FKTurma1, _FKTurma2, _FKTurma3, Trim(txtNome.Text))

            If PKPlanif = 0 Then
                GravaPlanif(PKPlanif, txtNome.Text)
            Else
                Dim Msg = "Atenção!" + vbNewLine + "Já existe um cenário de planificação gravado com este nome para esta oferta curricular." + _
                    vbNewLine + "Se continuar vai sobrepor a informação." + vbNewLine + vbNewLine + " - Pretende continuar ?"
                MyMsg.YN(Msg, "Validação", AddressOf GravaPlanifJaExiste)

            End If
        End If

    End Sub

    Private Sub GravaPlanifJaExiste()

        ' The key found in the click handler is not passed to this callback, so it is fetched
        ' again with the same arguments.
        Dim PKPlanif As Integer = New CursoServiceNew().GetPKPlanificacaoCurso(_FKTurma1, _FKTurma2, _FKTurma3, Trim(txtNome.Text))
        GravaPlanif(PKPlanif, txtNome.Text)

    End Sub

    Private Sub GravaPlanif(PK As Integer, Nome As String)
        Me.Dispose()
        Me.Close()
        RaiseEvent GravouNome(PK, Nome)
        DisposeHandlers()

    End Sub

    Private Sub DisposeHandlers()
        If GravouNomeEvent IsNot Nothing Then
            ' Every subscribed handler is detached, so this form keeps no references to its
            ' subscribers.
            For Each d As [Delegate] In GravouNomeEvent.GetInvocationList()
                RemoveHandler GravouNome, CType(d, GravouNomeEventHandler)
            Next
        End If
    End Sub

    Private Sub txtNome_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtNome.EnterKeyDown
        ' Pressing Enter in the name box runs the same validation and save path as the button.
        BtGravar.PerformClick()
    End Sub
End Class
