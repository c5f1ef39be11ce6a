' A dialog adds up to four official subjects to a class whose id is set by PopulateForm. Saving
' runs only when the session user passes the E_INOVAR check. It rejects an empty selection and
' asks for yes/no confirmation with InsereDisciplinas as the callback. That method maps each
' ticked box to a fixed id and sends the ids, the class id and the logged IP to the auxiliary
' service. If PopulateForm is not called first, the class id sent is 0.
Imports Gizmox.WebGUI.Forms
Public Class JAdicionaDiscOficiais

    Private sAux As New InovarProfissionalDAL.DAL.AuxiliosService
    Private _IDTurma As Integer = 0

    Private Sub BtFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Dispose()
        Me.Close()
    End Sub

    Public Sub PopulateForm(ByVal IDTurma As Integer)
        ' Stored for InsereDisciplinas, which sends it with the chosen subject ids.
        _IDTurma = IDTurma

    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        If SessionHelper.GetFromSession().User.E_INOVAR() Then

            ' At least one box must be ticked, so the service is never called with an empty list.
            If chkEMR.Checked = False AndAlso chkCidadania.Checked = False AndAlso
                chkPLNM.Checked = False AndAlso chkLingaGestual.Checked = False Then
                MyMsg.W("Não indicou nenhuma disciplina.")
                Exit Sub
            End If

            MyMsg.YN("Inserir disciplina(s) assinalada(s) ?", "Novas Disciplinas",
                     AddressOf InsereDisciplinas)
        End If

    End Sub

    Private Sub InsereDisciplinas()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor
        Dim IDsDisciplinasInserir As New List(Of Integer)
        ' Each checkbox maps to a fixed id (1 to 4) in checkbox order, so ticking EMR and PLNM
        ' sends {1, 3}.
        If chkEMR.Checked Then
            IDsDisciplinasInserir.Add(1)
        End If
        If chkCidadania.Checked Then
            IDsDisciplinasInserir.Add(2)
        End If
        If chkPLNM.Checked Then
            IDsDisciplinasInserir.Add(3)
        End If
        If chkLingaGestual.Checked Then
            IDsDisciplinasInserir.Add(4)
        End If

        Dim LogIP As String = ApplicationHelper.GetFromApplication().Config_profissional.LogUtilizadorIP
        sAux.CheckDisciplinasOficiaisEmFaltaCursos(IDsDisciplinasInserir, _IDTurma, LogIP)

        ' The cursor is restored only when the service call returns normally.
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
        MyMsg.W("Disciplina(s) inserida(s) com sucesso")

    End Sub

End Class
