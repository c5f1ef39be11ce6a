' Shows the students enrolled in one MISI discipline of a class, lets the user type a parameter
' for each, and saves or deletes those records. The caller sets the four properties and then calls
' PopulateForm, which fills the grid from the service and stores each student's record in its
' row's Tag. Editing a cell copies the value into every blank cell. Saving writes back all rows,
' raises Gravou, and then closes the form. Deleting asks for confirmation, then removes the
' selected record and reloads the grid.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Gizmox.WebGUI.Forms
Imports InovarDal
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico

Public Class JParametroMISIPorAlunoGenerico

#Region " Construtores "

    Private sMisi As New InovarServices.GLOBAL_.MISIService
#End Region

#Region " Eventos "

    Public Event Gravou(ByVal Parametro As String)

#End Region

#Region " Propriedades "
    <Browsable(False)>
    Public Property NomeDisciplina As String
    <Browsable(False)>
    Public Property FkTurmaDisciplinaMISI As Integer
    <Browsable(False)>
    Public Property FkTurma As Integer
    <Browsable(False)>
    Public Property FkDisciplina As Integer

#End Region

#Region " Métodos "

    Private Sub PreencheAlunos()
        DGAlunos.Clear()
        ' Each row's Tag keeps its source record, which saving and deleting read back later.
        For Each tMATR As DTODisciplinaTurmaMISIAluno In sMisi.DaListaAlunosDisciplinasMISI_Matriculados(FkTurmaDisciplinaMISI, FkTurma, FkDisciplina, 0)
            Dim tParam As String = tMATR.Nome_Parametro
            Me.DGAlunos.Rows.Add(New Object() {tMATR.Numero_Processo, tMATR.Nome_Aluno, tParam, " "})
            Me.DGAlunos.LastRow.Tag = tMATR
        Next
    End Sub

    ''' <summary>
    ''' FkTurmaDisciplinaMISI, FkTurma, FkDisciplina and NomeDisciplina must be set before this is
    ''' called, because the query and the title use them.
    ''' </summary>
    Public Sub PopulateForm()

        Cursor = Cursors.WaitCursor

        Text = NomeDisciplina

        PreencheAlunos()

        Cursor = Cursors.Default

    End Sub

#End Region

#Region " Form "

    Private Sub JParametroMISIRMC_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing

        Me.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click

        Cursor = Cursors.WaitCursor
        Dim tParametro As String = ""

        Dim tListaUpdate As New List(Of DTODisciplinaTurmaMISIAluno)

        ' Every row is sent, blank ones included, with the grid value copied into its record.
        For Each tLinha As DataGridViewRow In DGAlunos.Rows
            Dim tPALUNO As DTODisciplinaTurmaMISIAluno = tLinha.Tag
            tPALUNO.Nome_Parametro = CStr(tLinha.Cells(dgtParametro.Name).Value)
            ' tParametro ends up as the last non-blank value: rows "A", "", "B" give "B", which is
            ' what Gravou reports.
            If Trim(tPALUNO.Nome_Parametro) <> "" Then
                tParametro = tPALUNO.Nome_Parametro
            End If
            tListaUpdate.Add(tPALUNO)
        Next

        ' If every cell is blank, nothing is saved and the form stays open.
        If Trim(tParametro) = "" Then

            Cursor = Cursors.Default
            MyMsg.W("Não indicou nenhum Parâmetro")
            Exit Sub
        End If

        ' The audit data comes from the session user's name and the caller's IP.
        sMisi.GravaListaAlunosDisciplinasMISI(FkTurmaDisciplinaMISI, tListaUpdate, UtilService.BuildBySubSonic(SessionHelper.GetFromSession.User.Nome, Extensions.UI.General.GetCallerIP(Me)))
        Cursor = Cursors.Default
        RaiseEvent Gravou(tParametro)

        DisposeHandlers()

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub btApagarRegisto_Click(sender As Object, e As EventArgs) Handles btApagarRegisto.Click

        If DGAlunos.CurrentRow IsNot Nothing Then

            ' ApagaRegisto runs only if the user answers yes.
            MyMsg.YN("Apagar registo selecionado", "Apagar", New Action(AddressOf ApagaRegisto))
        End If

    End Sub

    Private Sub ApagaRegisto()

        Cursor = Cursors.WaitCursor

        Dim tMATR As DTODisciplinaTurmaMISIAluno = DGAlunos.CurrentRow.Tag
        sMisi.ApagaAlunoDisciplinaMISI(tMATR.PK_DisciplinaTurmaMISIAluno)
        PreencheAlunos()

        Cursor = Cursors.Default

    End Sub

#End Region

#Region "Funções privadas"

    ''' <summary>
    ''' Detaches every Gravou subscriber so that the closed form keeps no references to its
    ''' listeners.
    ''' </summary>
    Private Sub DisposeHandlers()

        If GravouEvent IsNot Nothing Then

            For Each handler As [Delegate] In GravouEvent.GetInvocationList()

                RemoveHandler Gravou, DirectCast(handler, GravouEventHandler)

            Next

        End If

    End Sub

#End Region

    Private Sub DGAlunos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGAlunos.CellEndEdit

        If e.RowIndex >= 0 Then

            If DGAlunos.CurrentRow IsNot Nothing Then

                Dim vParametro As String = DGAlunos.Rows(e.RowIndex).Cells(dgtParametro.Name).Value

                For Each Linha As DataGridViewRow In DGAlunos.Rows

                    Dim tParametro As String = Linha.Cells(dgtParametro.Name).Value

                    ' VB's Trim turns Nothing into "", so empty and whitespace-only cells both
                    ' match. Editing row 2 to "X" fills the blank rows with "X" and leaves a row
                    ' holding "Y" unchanged.
                    If {""}.Contains(Trim(tParametro)) Then

                        Linha.Cells(dgtParametro.Name).Value = vParametro
                    End If
                Next

            End If
        End If
    End Sub
End Class
