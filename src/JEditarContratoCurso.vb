' Shows a course's contract clauses in a grid and lets the user add, edit or delete them through a
' service. PopulateForm must run first: it stores the course key that every load and save uses.
' Clicking Add or a row opens the edit panel, and Save acts only while that panel is visible.
' pkClausula is 0 for a new clause or the clicked row's key, and the save passes it to the
' service. A clause's row Tag holds its record, which edit and delete read back.
Imports InovarDal
Imports InovarMais.Core.Web
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarServices.DALDTOs

Public Class JEditarContratoCurso
    Inherits FormBase

    Dim scnl As New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
    Dim pkCurso As Integer
    Dim pkClausula As Integer
    Dim dirtyWarning As New WarningOnDirty()

    Public Sub PopulateForm(ByVal curso As String, idCurso As Integer)
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        pkCurso = idCurso
        ' Appends on each call, so a title "Contrato" with course "Math" becomes "Contrato -
        ' Math".
        Me.Text += " - " + curso
        PreencheContratos()
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheContratos()
        Cursor = Cursors.WaitCursor
        DGContrato.Clear()

        For Each contrato As DTOContratoCursoCEF In scnl.DaListaContratosCurso(pkCurso)
            DGContrato.Rows.Add(New Object() {contrato.Clausula, contrato.TituloClausula, contrato.Contrato})
            ' Clicking a row or deleting one reads its key and fields from this record.
            DGContrato.LastRow.Tag = contrato
        Next

        DGContrato.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        DGContrato.AutoResizeRows()

        Cursor = Cursors.Default
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' Resets the key so the save does not carry a key from a row clicked earlier.
        pkClausula = 0
        txtClausula.Text = ""
        txtTitulo.Text = ""
        txtContrato.Text = ""
        pnlNovoContrato.Visible = True
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A hidden panel means neither Add nor a row click has opened it, so nothing is saved.
        If pnlNovoContrato.Visible Then
            ' A field that is empty or only spaces, such as "  ", stops the save here.
            If Utils.BadDataOn(New Dictionary(Of String, Boolean) From {
                {"Cláusula inválida.", Trim(txtClausula.Text) = ""},
                {"Título inválido.", Trim(txtTitulo.Text) = ""},
                {"Contrato inválido.", Trim(txtContrato.Text) = ""}
                }) Then Exit Sub

            Cursor = Cursors.WaitCursor
            scnl.GravaContratoCurso(pkClausula, pkCurso, txtClausula.Text, txtTitulo.Text, txtContrato.Text)
            ' Reloads the grid so the saved clause appears with a fresh record in its Tag.
            PreencheContratos()
            pnlNovoContrato.Visible = False
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub DGContrato_CellClick(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGContrato.CellClick
        If DGContrato.SkipCellClick(e) Then Exit Sub

        Cursor = Cursors.WaitCursor

        Dim contrato As DTOContratoCursoCEF = DGContrato.Rows(e.RowIndex).Tag
        ' This key is what the save passes to the service.
        pkClausula = contrato.PK_CursoContratoFormacao
        txtClausula.Text = contrato.Clausula
        txtTitulo.Text = contrato.TituloClausula
        txtContrato.Text = contrato.Contrato
        pnlNovoContrato.Visible = True

        Cursor = Cursors.Default
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        ' Hiding the panel stops Save from using the key of a clause that is about to be deleted.
        pnlNovoContrato.Visible = False

        '-- Nao tem nenhum item seleccionado na lista de contratos no Cursos
        If DGContrato.CurrentRow Is Nothing Then
            MyMsg.W("Não indicou a Cláusula que pretende apagar.", "Apagar")
            Exit Sub
        End If

        MyMsg.YN("Apagar a Cláusula selecionada?", "Apagar Cláusula", AddressOf ApagaClausula)
    End Sub

    Private Sub ApagaClausula()
        Cursor = Cursors.WaitCursor
        ' Reads the row that is current when the confirmation callback runs.
        Dim linha = DGContrato.CurrentRow
        Dim contrato As DTOContratoCursoCEF = linha.Tag
        scnl.ApagaClausulaContratoCurso(contrato.PK_CursoContratoFormacao)
        ' Drops the row from the grid without reloading the list.
        DGContrato.Rows.Remove(linha)
        DGContrato.Update()
        Cursor = Cursors.Default
    End Sub

    Private Sub JEditarContratoCurso_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dispose()
    End Sub

    Private Sub JEditarContratoCurso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Ties the save button to the warning before the three text boxes are registered as
        ' tracked.
        dirtyWarning.SetWarningControl(btnSave, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({txtClausula, txtContrato, txtTitulo})
    End Sub
End Class
