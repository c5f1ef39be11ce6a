' Loads a discipline by id, lets the user change its abbreviation, checks that it is not blank or
' already used by another discipline, asks for confirmation and then saves it. The DTO loaded by
' FomLoad_Mine is shared by the check and the update, so FomLoad_Mine must run before saving.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs


Public Class JEditarDisciplinaProfissional : Inherits InovarMais.Core.Web.FormBase


    Private sCurso As New CursoService()
    Private dirtyWarning As New WarningOnDirty()
    Private _dtoDisciplina As DTODisciplina = Nothing

    Public Sub FomLoad_Mine(IdDisciplina As Integer)

        Cursor = Cursors.WaitCursor

        ' Dirty tracking is turned off while the fields are filled and turned back on afterwards,
        ' so the loaded values are not counted as edits.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        _dtoDisciplina = sCurso.GetInfoDisciplina(IdDisciplina)
        txtDisciplina.Text = _dtoDisciplina._NomeDisciplina
        txtSigla.Text = _dtoDisciplina._SiglaDisciplina

        dirtyWarning.SetWarningsToEnableTo(True)

        Cursor = Cursors.Default
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click

        If Trim(txtSigla.Text) = "" Then
            MyMsg.W("Abreviatura inválida", "Validação")
            txtSigla.Focus()
            Exit Sub
        End If

        ' Sends the current key with the trimmed abbreviation; a returned DTO names the discipline
        ' that already uses it.
        Dim _dto = sCurso.CheckDisciplinaComMesmaSigla(_dtoDisciplina._PKDisciplina, Trim(txtSigla.Text))
        If _dto IsNot Nothing Then
            MyMsg.W("Já existe a disciplina '" & _dto._NomeDisciplina & "' com esta abreviatura", "Validação")
            txtSigla.Focus()
            Exit Sub
        End If

        MyMsg.YN("Alterar abreviatura de '" & _dtoDisciplina._SiglaDisciplina & "' para '" & Trim(txtSigla.Text) & "'", "Editar abreviatura", AddressOf UpdateDisciplina)
    End Sub
    Private Sub UpdateDisciplina()
        ' The trimmed abbreviation is written into the shared DTO before the DTO is sent for
        ' update.
        _dtoDisciplina._SiglaDisciplina = Trim(txtSigla.Text)
        sCurso.UpdateSiglaDisciplina(_dtoDisciplina, GetCallerIP(Me), ConstroiNomeUtilizadorParaLOGS())
        Dispose()
        Close()
    End Sub
    Private Sub JEditarDisciplinaProfissional_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub JEditarDisciplina_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me})
    End Sub
End Class
