' Provides a form for creating or editing a discipline record. PopulateForm loads an existing
' record by key, or leaves the fields as they are when the key is zero or less. Saving validates
' the three text fields, writes a DTO through the curriculum service, and raises an event with the
' resulting key and trimmed full name. The dirty-warning helper is disabled while fields are
' filled, and the save button becomes its warning control on load. Event subscribers are detached
' before the form closes.
Imports InovarServices.EnsinoBasico
Imports InovarServices.DALDTOs

Public Class JInsereNovaDisciplina

    Public Event AlteracaoEmDisciplinas(ByVal pkDisciplina As Integer, ByVal nomeExtenso As String)


    Dim sCurrNL As New CurriculosServiceNovoLayout()
    ''' <summary>
    ''' Taken from the loaded record and returned unchanged on save; while true, the full-name box
    ''' is locked.
    ''' </summary>
    Private oficial As Boolean
    ''' <summary>
    ''' Zero or less means a new record; it is replaced by the key that GravaDisciplina returns.
    ''' </summary>
    Private _pkDisciplina As Integer
    Dim dirtyWarning As New WarningOnDirty()

    Public Sub PopulateForm(ByVal pkdisciplina As Integer)
        _pkDisciplina = pkdisciplina
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        If _pkDisciplina > 0 Then
            Dim d As InovarServices.DALDTOs.DTODisciplinas = sCurrNL.DaDisciplina(_pkDisciplina)
            txtNomeExtenso.Text = d.NomeExtenso
            txtNomeReduzido.Text = d.NomeReduzido
            txtSigla.Text = d.Sigla
            oficial = d.Oficial
        End If
        dirtyWarning.SetWarningsToEnableTo(True)
        ' Also runs for new records, where oficial keeps its earlier value, False on a fresh form.
        txtNomeExtenso.Enabled = Not oficial
    End Sub
    Private Sub JInsereNovaDisciplina_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub
    Private Sub JInsereNovaDisciplina_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})
    End Sub

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        If Not BadDataOn() Then
            Dim dto As DTODisciplinas = New DTODisciplinas().NewDTO(_pkDisciplina, Trim(txtNomeExtenso.Text), Trim(txtNomeReduzido.Text), Trim(txtSigla.Text), oficial)
            _pkDisciplina = sCurrNL.GravaDisciplina(dto)
            ' The event carries the key returned by the service, so an insert reports the new key.
            RaiseEvent AlteracaoEmDisciplinas(_pkDisciplina, Trim(txtNomeExtenso.Text))
            DisposeHandlers()
            Me.Close()
            Me.Dispose()
        End If
    End Sub

    Private Function BadDataOn() As Boolean
        Dim message As String = ""
        If Trim(txtNomeExtenso.Text) = "" Then
            message &= "Nome extenso inválido." & vbCrLf
        Else
            If sCurrNL.VerificaNomeExtensoDisciplina(_pkDisciplina, Trim(txtNomeExtenso.Text)) Then
                message &= "Já existe uma disciplina com esse nome." & vbCrLf
            End If
        End If
        If Trim(txtNomeReduzido.Text) = "" Then
            message &= "Nome reduzido inválido." & vbCrLf
        End If

        If Trim(txtSigla.Text) = "" Then
            message &= "Sigla inválida."
        End If

        ' Every problem is gathered into one warning, and any text blocks saving.
        If message = "" Then
            Return (False)
        Else
            MyMsg.W(message, "")
            Return (True)
        End If
    End Function

    Private Sub txt_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtSigla.EnterKeyDown, txtNomeReduzido.EnterKeyDown, txtNomeExtenso.EnterKeyDown
        ' Pressing Enter in any of the three boxes goes through the same validated save.
        BtGravar.PerformClick()
    End Sub
    Private Sub DisposeHandlers()
        If Not AlteracaoEmDisciplinasEvent Is Nothing Then
            ' Each subscriber in the invocation list is removed one by one, leaving the event
            ' empty.
            For Each d As [Delegate] In AlteracaoEmDisciplinasEvent.GetInvocationList()
                RemoveHandler AlteracaoEmDisciplinas, CType(d, AlteracaoEmDisciplinasEventHandler)
            Next
        End If
    End Sub
End Class
