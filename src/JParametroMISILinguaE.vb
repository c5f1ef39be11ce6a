' Lets the user give each student of a class subject the parameter "Iniciação" or "Continuação"
' and then save those choices. The caller sets the key properties and then calls PopulateForm.
' PopulateForm fills the combo column and then loads the students from the MISI service, tagging
' each grid row with its student DTO. Saving writes the tagged DTOs back, raises Gravou, removes
' its handlers and closes the form.
Imports InovarServices.GLOBAL_.MISIService
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.Extensions

Public Class JParametroMISILinguaE
    ''' <summary>
    ''' Shared by the load, save and delete calls.
    ''' </summary>
    Dim sMisi As New InovarServices.GLOBAL_.MISIService

    ''' <summary>
    ''' Evento lançado sempre que se grava uma alteração
    ''' </summary>
    Public Event Gravou(ByVal Parametro As String)

#Region "Propriedades"

    <ComponentModel.Browsable(False)>
    Public Property NomeDisciplina As String
    <ComponentModel.Browsable(False)>
    Public Property FkTurmaDisciplinaMISI As Integer
    <ComponentModel.Browsable(False)>
    Public Property FkTurma As Integer
    <ComponentModel.Browsable(False)>
    Public Property FkDisciplina As Integer
    <ComponentModel.Browsable(False)>
    Public Property PkMatrizCurricular As Integer

#End Region

    Private Sub PreencheParametros()

        Dim dtSource As New DataTable
        dtSource.Columns.Add("ID", GetType(String))
        dtSource.Columns.Add("Valor", GetType(String))
        dtSource.AcceptChanges()

        ' "-1" is the placeholder for no parameter. Loading maps blank names to it, and saving
        ' maps it back to empty.
        dtSource.Rows.Add("-1", "--")
        dtSource.Rows.Add("Iniciação", "Iniciação")
        dtSource.Rows.Add("Continuação", "Continuação")
        dtSource.AcceptChanges()

        Call Gui.FillCombo(dgcmbParametro, dtSource, "Valor", "ID")


    End Sub

    Private Sub PreencheAlunos()

        DGAlunos.Clear()

        For Each oAluno As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno In sMisi.DaListaAlunosDisciplinasMISI_Matriculados(FkTurmaDisciplinaMISI, FkTurma, FkDisciplina, PkMatrizCurricular)

            Dim _param As String = oAluno.Nome_Parametro
            ' A blank stored parameter becomes "-1" so that the combo cell matches the "--" item.
            If Trim(_param) = "" Then _param = "-1"

            DGAlunos.Rows.Add(oAluno.Numero_Processo, oAluno.Nome_Aluno, _param, " ")
            ' The tagged DTO is the object that saving updates and that deleting reads its key
            ' from.
            DGAlunos.LastRow.Tag = oAluno

        Next
    End Sub

    Public Sub PopulateForm()

        Me.Cursor = Cursors.WaitCursor

        Me.Text = NomeDisciplina

        ' The combo items must exist before the rows that carry their values are added.
        PreencheParametros()
        PreencheAlunos()


        Me.Cursor = Cursors.Default

    End Sub

    Private Sub JParametroMISILinguaE_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        MyBase.Dispose()
        Call DisposeHandlers()
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click

        Me.Cursor = Cursors.WaitCursor

        'ordem
        Dim _param As String = ""

        Dim oListaAlunos As New List(Of InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)

        ' _param ends as the last non-empty parameter in grid order. For example, rows
        ' "Iniciação", "--", "Continuação" give Gravou("Continuação").
        For Each row As DataGridViewRow In DGAlunos.Rows

            Dim oDtoAluno As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno = row.Tag

            oDtoAluno.Nome_Parametro = row.Cells(dgcmbParametro.Name).Value
            If oDtoAluno.Nome_Parametro = "-1" Then
                oDtoAluno.Nome_Parametro = ""
            End If

            If Trim(oDtoAluno.Nome_Parametro) <> "" Then
                _param = oDtoAluno.Nome_Parametro
            End If

            oListaAlunos.Add(oDtoAluno)

        Next

        ' When no row has a parameter, nothing is saved and the form stays open.
        If Trim(_param) = "" Then

            Me.Cursor = Cursors.Default
            MyMsg.W("Não indicou nenhum Parâmetro")

        Else

            ' Every row is saved, including rows whose parameter was cleared to empty.
            sMisi.GravaListaAlunosDisciplinasMISI(FkTurmaDisciplinaMISI, oListaAlunos, InovarServices.EnsinoBasico.UtilService.BuildBySubSonic(SessionHelper.GetFromSession.User.Nome, UI.General.GetCallerIP(Me), 50))

            Me.Cursor = Cursors.Default

            ' The event is raised before DisposeHandlers, so subscribers still receive it.
            RaiseEvent Gravou(_param)

            Call DisposeHandlers()
            Me.Close()
            Me.Dispose()

        End If


    End Sub

    Private Sub btApagarRegisto_Click(sender As Object, e As EventArgs) Handles btApagarRegisto.Click

        If DGAlunos.CurrentRow IsNot Nothing Then
            'pergunta se quer apagar registo 
            MyMsg.YN("Apagar registo selecionado", "Apagar", AddressOf ApagaRegisto)
        End If

    End Sub

    Private Sub ApagaRegisto()

        Me.Cursor = Cursors.WaitCursor

        Dim oAluno As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno = DGAlunos.CurrentRow.Tag
        sMisi.ApagaAlunoDisciplinaMISI(oAluno.PK_DisciplinaTurmaMISIAluno)

        ' Reloading rebuilds the grid from the service, which drops unsaved combo edits in other
        ' rows.
        PreencheAlunos()

        Me.Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Removes every Gravou subscriber so the closed form keeps no references to listeners.
    ''' </summary>
    Private Sub DisposeHandlers()

        If Not GravouEvent Is Nothing Then
            For Each method As [Delegate] In GravouEvent.GetInvocationList
                RemoveHandler Gravou, CType(method, GravouEventHandler)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Copies the edited row's value down to the other rows. For example, picking "Continuação"
    ''' fills every row showing "--" or empty and leaves rows that already have a parameter
    ''' unchanged.
    ''' </summary>
    Private Sub DGAlunos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGAlunos.CellEndEdit

        If e.RowIndex >= 0 AndAlso DGAlunos.CurrentRow IsNot Nothing Then

            Dim LastParam As String = DGAlunos.Rows(e.RowIndex).Cells(dgcmbParametro.Name).Value

            For Each row As DataGridViewRow In DGAlunos.Rows
                Dim _val As String = row.Cells(dgcmbParametro.Name).Value
                If {"", "-1"}.Contains(Trim(_val)) Then
                    row.Cells(dgcmbParametro.Name).Value = LastParam
                End If
            Next

        End If
    End Sub

End Class
