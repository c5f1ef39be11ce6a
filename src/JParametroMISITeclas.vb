' Assigns each enrolled student one of a fixed set of keyboard-instrument values in a grid combo
' column, then saves the whole list through the MISI service. A caller sets the turma/disciplina
' keys and NomeDisciplina, then calls PopulateForm, which builds the combo choices before loading
' the student rows. Each row's Tag holds its DTO, which the save and delete handlers read back.
' After saving, Gravou reports the chosen value, and its subscribers are detached before the form
' closes.
Imports Gizmox.WebGUI.Forms

Public Class JParametroMISITeclas
    Dim sMisi As New InovarServices.GLOBAL_.MISIService

    Public Event Gravou(ByVal Parametro As String)

    <ComponentModel.Browsable(False)>
    Public Property NomeDisciplina As String

    <ComponentModel.Browsable(False)>
    Public Property FkTurmaDisciplinaMISI As Integer
    <ComponentModel.Browsable(False)>
    Public Property FkTurma As Integer
    <ComponentModel.Browsable(False)>
    Public Property FkDisciplina As Integer

#Region "Populate Combos"
    Private Sub PreencheParametros()

        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(String))
        dt.Columns.Add("Valor", GetType(String))
        dt.AcceptChanges()

        ' "-1" is the "--" placeholder. PreencheAlunos maps blank parameters to it, and
        ' BtGravar_Click maps it back to an empty string.
        dt.Rows.Add("-1", "--")
        dt.Rows.Add("Piano", "Piano")
        dt.Rows.Add("Órgão", "Órgão")
        dt.Rows.Add("Cravo", "Cravo")

        Gui.FillCombo(dgcmbParametro, dt, "Valor", "ID")

    End Sub
#End Region

#Region "Form Population"


    Private Sub PreencheAlunos()
        DGAlunos.Clear()

        For Each oDis As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno In sMisi.DaListaAlunosDisciplinasMISI_Matriculados(FkTurmaDisciplinaMISI, FkTurma, FkDisciplina, 0)
            Dim Parametro As String = oDis.Nome_Parametro
            ' A blank stored parameter becomes "-1" so the cell shows the "--" placeholder.
            If Trim(Parametro) = "" Then Parametro = "-1"
            DGAlunos.Rows.Add(oDis.Numero_Processo, oDis.Nome_Aluno, Parametro, " ")
            ' Keeping the DTO on the row lets saving and deleting reuse its keys without another
            ' lookup.
            DGAlunos.LastRow.Tag = oDis

        Next
    End Sub
    Public Sub PopulateForm()

        Cursor = Cursors.WaitCursor
        Text = NomeDisciplina

        ' The combo's choices are filled before any rows carrying values for that column are
        ' added.
        PreencheParametros()
        PreencheAlunos()

        Cursor = Cursors.Default
    End Sub

#End Region


    Private Sub JParametroMISITeclas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click


        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor
        Dim Parametro As String = "" ' para retornar na chamada

        Dim LisDisc As New List(Of InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)

        For Each rw As Gizmox.WebGUI.Forms.DataGridViewRow In DGAlunos.Rows

            Dim oAlu As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno = CType(rw.Tag, InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)
            oAlu.Nome_Parametro = CStr(rw.Cells(dgcmbParametro.Name).Value)
            If oAlu.Nome_Parametro = "-1" Then oAlu.Nome_Parametro = ""
            ' Parametro ends as the last non-blank value in grid order. For example, rows Piano,
            ' --, Cravo give "Cravo".
            If Trim(oAlu.Nome_Parametro) <> "" Then Parametro = oAlu.Nome_Parametro
            LisDisc.Add(oAlu)
        Next

        ' If every row is "--", nothing is saved, the user is warned and the form stays open.
        If Trim(Parametro) = "" Then
            Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
            Call MyMsg.W("Não indicou nenhum Parâmetro")
            Exit Sub
        End If

        ' The whole list is sent, including rows whose parameter was cleared to an empty string.
        sMisi.GravaListaAlunosDisciplinasMISI(FkTurmaDisciplinaMISI, LisDisc,
                                              InovarServices.EnsinoBasico.UtilService.BuildBySubSonic(SessionHelper.GetFromSession().User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me), 50))
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
        ' Raised only after the save call has returned.
        RaiseEvent Gravou(Parametro)

        Call DisposeHandlers()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btApagarRegisto_Click(sender As Object, e As EventArgs) Handles btApagarRegisto.Click
        If DGAlunos.CurrentRow Is Nothing Then Exit Sub
        ' ApagaRegisto is handed to the confirmation prompt as its callback.
        Call MyMsg.YN("Apagar registo selecionado", "Apagar", AddressOf ApagaRegisto)
    End Sub

    Private Sub ApagaRegisto()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor
        Dim oAlu As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno = CType(DGAlunos.CurrentRow.Tag, InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)
        sMisi.ApagaAlunoDisciplinaMISI(oAlu.PK_DisciplinaTurmaMISIAluno)
        ' The grid is rebuilt from the service after the deletion.
        PreencheAlunos()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End Sub

    Private Sub DisposeHandlers()

        If GravouEvent IsNot Nothing Then
            ' Removing each delegate in the invocation list detaches every subscriber.
            For Each dlg As [Delegate] In GravouEvent.GetInvocationList()
                RemoveHandler Gravou, CType(dlg, GravouEventHandler)
            Next
        End If



    End Sub


End Class
