' Shows the students enrolled in a MISI discipline of a class, lets the user pick an instrument
' per student and optionally link an Igefe discipline, then saves or deletes the records through
' MISIService. The caller sets the key properties and calls PopulateForm, which fills the
' instrument combo column and then the grid. Each grid row keeps its DTODisciplinaTurmaMISIAluno
' in Tag, and saving, deleting and the Igefe picker all read that object back. A successful save
' raises Gravou, detaches its handlers and closes the form.
Imports System.ComponentModel
Imports InovarAlunos.Commons
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices
Imports InovarServices.GLOBAL_
Imports InovarServices.DALDTOs
Imports IgefeLIB.Models
Imports ServiceStack.Text
Imports ServiceStack

Public Class JParametroMISIInstrumentos
    Inherits FormBase
    Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' One service instance serves loading, saving and deleting.
    ''' </summary>
    Dim sMisi As New MISIService

    ''' <summary>
    ''' Carries the last non-empty instrument found in grid order during a save.
    ''' </summary>
    Public Event Gravou(ByVal Parametro As String)

    ''' <summary>
    ''' These properties must be set before PopulateForm, which passes the three keys to the service
    ''' and uses the name as the window title.
    ''' </summary>
    <Browsable(False)> Public Property NomeDisciplina As String
    <Browsable(False)> Public Property FkTurmaDisciplinaMISI As Integer
    <Browsable(False)> Public Property FkTurma As Integer
    <Browsable(False)> Public Property FkDisciplina As Integer


    ''' <summary>
    ''' Builds the choices for the instrument combo column; each ID equals its display text, so the
    ''' instrument name itself is the stored value.
    ''' </summary>
    Private Sub PreencheParametros()


        Dim tbTiposHorarios As DataTable = New DataTable


        tbTiposHorarios.Columns.Add("ID", GetType(String))
        tbTiposHorarios.Columns.Add("Valor", GetType(String))
        tbTiposHorarios.AcceptChanges()

        ' "-1" is the no-instrument placeholder: PreencheAlunos maps blank stored values to it and
        ' a save maps it back to an empty string.
        tbTiposHorarios.Rows.Add("-1", "--")

        tbTiposHorarios.Rows.Add("Acordeão", "Acordeão")
        tbTiposHorarios.Rows.Add("Alaúde", "Alaúde")
        tbTiposHorarios.Rows.Add("Bandolim", "Bandolim")
        tbTiposHorarios.Rows.Add("Bateria", "Bateria")
        tbTiposHorarios.Rows.Add("Bombardino", "Bombardino")
        tbTiposHorarios.Rows.Add("Canto", "Canto")
        tbTiposHorarios.Rows.Add("Clarinete", "Clarinete")
        tbTiposHorarios.Rows.Add("Clavicórdio", "Clavicórdio")
        tbTiposHorarios.Rows.Add("Contrabaixo", "Contrabaixo")
        tbTiposHorarios.Rows.Add("Cravo", "Cravo")
        tbTiposHorarios.Rows.Add("Fagote", "Fagote")
        tbTiposHorarios.Rows.Add("Flauta de Bisel", "Flauta de Bisel")
        tbTiposHorarios.Rows.Add("Flauta", "Flauta")
        tbTiposHorarios.Rows.Add("Guitarra(Portuguesa)", "Guitarra(Portuguesa)")
        tbTiposHorarios.Rows.Add("Harpa", "Harpa")
        tbTiposHorarios.Rows.Add("Jazz", "Jazz")
        tbTiposHorarios.Rows.Add("Oboé", "Oboé")
        tbTiposHorarios.Rows.Add("Órgão", "Órgão")
        tbTiposHorarios.Rows.Add("Percussão", "Percussão")
        tbTiposHorarios.Rows.Add("Piano", "Piano")
        tbTiposHorarios.Rows.Add("Saxofone", "Saxofone")
        tbTiposHorarios.Rows.Add("Trombone", "Trombone")
        tbTiposHorarios.Rows.Add("Trompa", "Trompa")
        tbTiposHorarios.Rows.Add("Trompete", "Trompete")
        tbTiposHorarios.Rows.Add("Tuba", "Tuba")
        tbTiposHorarios.Rows.Add("Viola da gamba", "Viola da gamba")
        tbTiposHorarios.Rows.Add("Guitarra(Clássica)", "Guitarra(Clássica)")
        tbTiposHorarios.Rows.Add("Viola(dedilhada)", "Viola(dedilhada)")
        tbTiposHorarios.Rows.Add("Violeta", "Violeta")
        tbTiposHorarios.Rows.Add("Violino", "Violino")
        tbTiposHorarios.Rows.Add("Violoncelo", "Violoncelo")

        tbTiposHorarios.AcceptChanges()
        Gui.FillCombo(Me.dgcmbParametro, tbTiposHorarios, "Valor", "ID")


    End Sub

    ''' <summary>
    ''' Clears and reloads the grid from the service, so every row gets a fresh DTO.
    ''' </summary>
    Private Sub PreencheAlunos()

        Me.DGAlunos.Clear()

        For Each item In sMisi.DaListaAlunosDisciplinasMISI_Matriculados(Me.FkTurmaDisciplinaMISI, Me.FkTurma, Me.FkDisciplina, 0)
            Dim Parametro As String
            Parametro = item.Nome_Parametro
            ' Trim also turns Nothing into an empty string, so a missing, empty or blank stored
            ' value shows as the "--" placeholder.
            If Trim(Parametro) = "" Then Parametro = "-1"

            Dim nomeDisciplinaIgefe As String = ""
            If Not String.IsNullOrEmpty(item.DisciplinaIgefe) Then
                ' DisciplinaIgefe holds JSON text; it is parsed and shown as "description (code)",
                ' the same format RecebeDisciplinaIgefe writes.
                Dim disciplinaIgefe As Disciplina = item.DisciplinaIgefe.FromJson(Of Disciplina)()
                nomeDisciplinaIgefe = disciplinaIgefe.des_disciplina & " (" & disciplinaIgefe.cod_disciplina & ")"
            End If
            Me.DGAlunos.Rows.Add(item.Numero_Processo, item.Nome_Aluno, Parametro, nomeDisciplinaIgefe, " ")
            ' Save, delete and the Igefe picker rely on this Tag.
            Me.DGAlunos.LastRow.Tag = item
        Next

    End Sub

    ''' <summary>
    ''' Fills the combo choices before the rows so parameter cells get their list.
    ''' </summary>
    Public Sub PopulateForm()

        Me.Cursor = Cursors.WaitCursor

        Me.Text = Me.NomeDisciplina

        Me.PreencheParametros()

        Me.PreencheAlunos()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Disposes the form and detaches Gravou subscribers when it closes without saving.
    ''' </summary>
    Private Sub JParametroMISIInstrumentos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Me.Dispose()
        DisposeHandlers()

    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click

        Me.Cursor = Cursors.WaitCursor
        Dim Parametro As String = ""

        Dim lResultado As New List(Of DTODisciplinaTurmaMISIAluno)

        For Each item As DataGridViewRow In Me.DGAlunos.Rows

            Dim oAluno As DTODisciplinaTurmaMISIAluno = DirectCast(item.Tag, DTODisciplinaTurmaMISIAluno)

            ' Copies each row's combo value into the DTO held in Tag.
            oAluno.Nome_Parametro = CStr(item.Cells(Me.dgcmbParametro.Name).Value)

            If oAluno.Nome_Parametro = "-1" Then oAluno.Nome_Parametro = ""

            ' Keeps the last chosen instrument; with rows Piano, --, Harpa the result is Harpa.
            If Trim(oAluno.Nome_Parametro) <> "" Then Parametro = oAluno.Nome_Parametro

            lResultado.Add(oAluno)
        Next

        ' If every row is "--", nothing is saved and the form stays open.
        If Trim(Parametro) = "" Then
            Me.Cursor = Cursors.Default
            MyMsg.W("Não indicou nenhum Parâmetro")
            Exit Sub
        End If

        ' Sends the whole list, including rows with an empty parameter, with audit data built from
        ' the session user name and the caller's IP.
        Me.sMisi.GravaListaAlunosDisciplinasMISI(Me.FkTurmaDisciplinaMISI, lResultado, InovarServices.EnsinoBasico.UtilService.BuildBySubSonic(SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me), 50))

        Me.Cursor = Cursors.Default

        ' Raised before DisposeHandlers so the subscribers still receive it.
        RaiseEvent Gravou(Parametro)

        DisposeHandlers()

        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub btApagarRegisto_Click(sender As Object, e As EventArgs) Handles btApagarRegisto.Click

        ' Without a selected row no confirmation is shown.
        If Me.DGAlunos.CurrentRow Is Nothing Then Exit Sub

        ' ApagaRegisto is handed over as the action for the confirmation.
        MyMsg.YN("Apagar registo selecionado", "Apagar", New Action(AddressOf Me.ApagaRegisto))

    End Sub
    Private Sub ApagaRegisto()

        Me.Cursor = Cursors.WaitCursor

        ' Reads the row selected when the confirmation is answered.
        Dim oAluno As DTODisciplinaTurmaMISIAluno = DirectCast(Me.DGAlunos.CurrentRow.Tag, DTODisciplinaTurmaMISIAluno)

        Me.sMisi.ApagaAlunoDisciplinaMISI(oAluno.PK_DisciplinaTurmaMISIAluno)

        ' Reloading rebuilds all rows from the service, discarding unsaved instrument and Igefe
        ' choices in other rows.
        Me.PreencheAlunos()

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Removes every delegate subscribed to Gravou, using the event's hidden backing field.
    ''' </summary>
    Private Sub DisposeHandlers()
        If GravouEvent IsNot Nothing Then

            For Each d As [Delegate] In GravouEvent.GetInvocationList
                RemoveHandler Gravou, DirectCast(d, GravouEventHandler)
            Next
        End If

    End Sub

    Private Sub DGAlunos_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGAlunos.CellClick
        If Me.DGAlunos.SkipCellClick(e) Then Exit Sub

        ' Only the Igefe column opens the picker, which gets the row's current instrument value
        ' and RecebeDisciplinaIgefe as callback.
        If e.ColumnIndex = Me.dgtIgefe.Index Then
            Dim oAluno As DTODisciplinaTurmaMISIAluno = DirectCast(Me.DGAlunos.CurrentRow.Tag, DTODisciplinaTurmaMISIAluno)
            Using jdtoDisciplina As New JDisciplinaIgefe
                jdtoDisciplina.Populate(AddressOf Me.RecebeDisciplinaIgefe, CStr(Me.DGAlunos.Rows(e.RowIndex).Cells(Me.dgcmbParametro.Name).Value))
                jdtoDisciplina.ShowDialog()
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Stores the chosen discipline as JSON on the current row's DTO and updates the cell; it
    ''' persists only when the grid is saved.
    ''' </summary>
    Private Sub RecebeDisciplinaIgefe(d As Disciplina)
        Dim oAluno As DTODisciplinaTurmaMISIAluno = DirectCast(Me.DGAlunos.CurrentRow.Tag, DTODisciplinaTurmaMISIAluno)
        oAluno.DisciplinaIgefe = d.ToJson()
        DGAlunos.CurrentRow.Cells(dgtIgefe.Index).Value = d.des_disciplina & " (" & d.cod_disciplina & ")"

    End Sub
End Class
