' A form for choosing which disciplines to add to a course (`_pkCurso`), and under which component
' and subcomponent, saving them through `CursoService`. `PopulateForm` must run first: it stores
' the course key and fills the disciplines and components, and each component choice then refills
' the subcomponents. Adding or editing goes through the `JInsereNovaDisciplina` dialog, whose
' `AlteracaoEmDisciplinas` event updates the bound table here. Deleting calls the service before
' dropping the row locally. After a valid save the form raises `DisciplinasSelecionadas`, removes
' its subscribers and closes.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.DataHelpers
Imports InovarServices.EnsinoBasico.Vocacional
Imports InovarServices.EnsinoBasico.Vocacional.Enums
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.MessageBoxHelper
Imports InovarMais.Core.Web.MessageExtensions
Imports InovarMais.Core.Web.SimpleCSharpEmu

Public Class JInsereDisciplinasCursoVocacional
    Inherits FormBase

#Region "Properties"

    ''' <summary>
    ''' Set only by `PopulateForm` and read by `PreencheCategorias` and `btnSave_Click`, so saving
    ''' before `PopulateForm` would use 0.
    ''' </summary>
    Private _pkCurso As Integer
    Private dirtyWarning As New WarningOnDirty

#End Region

    ''' <summary>
    ''' Raised once after a successful save; `DisposeHandlers` clears its subscribers before the
    ''' form is disposed.
    ''' </summary>
    Public Delegate Sub DisciplinasSelecionadasEventHandler()
    Public Event DisciplinasSelecionadas As DisciplinasSelecionadasEventHandler
#Region "Public Methods"

    ''' <summary>
    ''' Warnings are off while the controls are filled and on again at the end. `_pkCurso` must be
    ''' set before `PreencheCategorias`, which reads the field rather than taking a parameter.
    ''' </summary>
    Public Sub PopulateForm(ByVal pkCurso As Integer)

        _pkCurso = pkCurso
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        PreencheDisciplinas(pkCurso)
        PreencheCategorias()
        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Builds a Key (Integer id) / Value (String name) table, which `AdicionaDisciplina`,
    ''' `AlteraDisciplina` and `ApagaDisciplina` also rely on, and binds Key as the value and Value
    ''' as the text.
    ''' </summary>
    Private Sub PreencheDisciplinas(ByVal pkCurso As Integer)

        Dim dt As DataTable = {
            New Tuple(Of String, Type)("Key", GetType(Integer)),
            New Tuple(Of String, Type)("Value", GetType(String))
                                                             }.ToDataTable



        Dim svcCurriculos As New CurriculosService
        Dim lstDisciplinasDisponiveis = svcCurriculos.DaListaDisciplinasDisponiveisParaCurriculo(pkCurso)
        For Each disciplina As DALDTOs.DTODisciplinasTurma In lstDisciplinasDisponiveis
            dt.Rows.Add(disciplina.PK_Disciplina, disciplina.Disciplina)
        Next

        dt.AcceptChanges()

        lstDisciplinas.SetDataSource(dt, "Key", "Value")
        ' Unchecks every item so no discipline starts selected.
        For i As Integer = 0 To lstDisciplinas.Items.Count - 1
            lstDisciplinas.SetItemChecked(i, False)
        Next

    End Sub

    ''' <summary>
    ''' Components depend on the school's Acores flag, the current school year and the course's
    ''' teaching level id; rows are added as (Id, Description) and bound by Key/Value.
    ''' </summary>
    Private Sub PreencheCategorias()

        Dim dt As New DataTable()
        dt.SetStructure()

        Dim svcCursos As New CurriculosService
        Dim idNivelEnsino As Integer = svcCursos.DaIDNivelEnsinoPeloCurso(_pkCurso)

        For Each comp As Enums.Componente In GetComponentes(ApplicationHelper.GetFromApplication.Escola.Acores, SessionHelper.GetFromSession.AnoLectivo.Inteiro, idNivelEnsino)
            dt.Rows.Add(comp.Id, comp.Description)
        Next
        dt.AcceptChanges()

        cmbComp.SetDataSource(dt, "Key", "Value")

    End Sub

    ''' <summary>
    ''' A single Value column serves as both value and text, so the save receives the subcomponent's
    ''' description, not an id.
    ''' </summary>
    Private Sub PreencheSubCategoria(ByVal categoria As Integer)

        Dim dt As DataTable = {New Tuple(Of String, Type)("Value", GetType(String))
                               }.ToDataTable

        For Each subcomp As SubComponente In GetSubComponentes(categoria, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            dt.Rows.Add(subcomp.Description)
        Next
        dt.AcceptChanges()

        cmbSubComp.SetDataSource(dt, "Value", "Value")

    End Sub

#End Region

#Region "Handles"

    ''' <summary>
    ''' Every component change rebuilds the subcomponent list for the newly selected component.
    ''' </summary>
    Private Sub cmbComp_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComp.SelectedValueChanged
        PreencheSubCategoria(cmbComp.GetSelectedItem())
    End Sub

    Private Sub JInsereDisciplinasCursoVocacional_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        DisposeHandlers()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Stops on failed validation; otherwise gathers the Key of every checked row, saves them with
    ''' the chosen component and subcomponent values, then notifies, unsubscribes and closes.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If BadDataOn() Then
            Exit Sub
        End If

        Dim lstDisc As New List(Of Integer)

        ' Each checked item is a `DataRowView` over the Key/Value table from
        ' `PreencheDisciplinas`.
        For Each disc As DataRowView In lstDisciplinas.CheckedItems
            lstDisc.Add(disc.Try("Key", 0))
        Next

        Dim cursoService As New CursoService
        Dim sessao As SessionHelper = SessionHelper.GetFromSession()
        Dim ip = General.GetCallerIP(Me)

        cursoService.GravarNovasDisciplinas(lstDisc, _pkCurso, sessao.AnoLectivo.Inteiro, cmbComp.GetSelectedItem("Value"), cmbSubComp.GetSelectedItem("Value"), False, sessao.User.Nome, ip, 0)

        ' Raised before `DisposeHandlers`, so current subscribers still receive it.
        RaiseEvent DisciplinasSelecionadas()

        DisposeHandlers()
        MyBase.Close()
        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Both checks always run, so both messages can appear together, joined by line breaks; a
    ''' subcomponent is not required.
    ''' </summary>
    Private Function BadDataOn() As Boolean

        Dim lst As New List(Of String)

        If cmbComp.SelectedItem Is Nothing Then
            lst.Add("Tem que selecionar a componente da(s) disciplina(s).")
        End If

        If lstDisciplinas.CheckedItems.Count = 0 Then
            lst.Add("Tem que selecionar pelo menos uma disciplina.")
        End If
        If lst.Count = 0 Then
            Return False
        Else
            MyMsg.W(lst, vbCrLf)
            Return True
        End If
    End Function

    ''' <summary>
    ''' Opens the dialog for a new discipline (0), and `AdicionaDisciplina` receives the result.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Using frm = New JInsereNovaDisciplina
            AddHandler frm.AlteracaoEmDisciplinas, AddressOf AdicionaDisciplina
            frm.PopulateForm(0)
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Adds the row in the table's column order (Key, Value), then rebinds the list to the table
    ''' sorted by Value.
    ''' </summary>
    Private Sub AdicionaDisciplina(ByVal idDisciplina As Integer, ByVal nomeExtenso As String)

        Dim dt As DataTable = lstDisciplinas.DataSource
        dt.Rows.Add(idDisciplina, nomeExtenso)
        dt.AcceptChanges()

        lstDisciplinas.DataSource = dt.Sort("Value", True)

    End Sub

    Private Sub lstDisciplinas_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstDisciplinas.DoubleClick
        Using frm = New JInsereNovaDisciplina
            ' With nothing selected the dialog result is appended; otherwise it renames the
            ' selected discipline.
            If lstDisciplinas.SelectedValue Is Nothing Then
                AddHandler frm.AlteracaoEmDisciplinas, AddressOf AdicionaDisciplina
            Else
                AddHandler frm.AlteracaoEmDisciplinas, AddressOf AlteraDisciplina
            End If
            frm.PopulateForm(lstDisciplinas.SelectedValue)
            frm.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Finds rows by key (id 12 gives the filter "Key = 12"), sets the new name on each and accepts
    ''' it, then rebinds sorted by Value.
    ''' </summary>
    Private Sub AlteraDisciplina(ByVal idDisciplina As Integer, ByVal nomeExtenso As String)

        Dim dt As DataTable = lstDisciplinas.DataSource
        Dim lst() As DataRow = dt.Select("Key = " & idDisciplina)
        For Each dr As DataRow In lst
            dr("Value") = nomeExtenso
            dr.AcceptChanges()
        Next


        lstDisciplinas.DataSource = dt.Sort("Value", True)

    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        If lstDisciplinas.SelectedValue Is Nothing Then
            Exit Sub
        End If
        ' `ApagaDisciplina` is passed as the callback for the confirmation.
        MyMsg.YN("Eliminar a disciplina selecionada?", AddressOf ApagaDisciplina)
    End Sub


    ''' <summary>
    ''' The service deletion comes first, then rows whose Key matches the selected value are deleted
    ''' and accepted, which removes them from the table before it is rebound.
    ''' </summary>
    Private Sub ApagaDisciplina()

        Dim idDisciplina As Integer = lstDisciplinas.SelectedValue
        Dim curriculoService As New CurriculosService
        Dim sessao As SessionHelper = SessionHelper.GetFromSession()
        Dim ip = General.GetCallerIP(Me)
        Call curriculoService.ApagaDisciplinaInseridaPelaEscola(idDisciplina, sessao.User.Nome, ip)

        Dim dt As DataTable = lstDisciplinas.DataSource
        Dim lst() As DataRow = dt.Select("Key = " & lstDisciplinas.SelectedValue)
        For Each dr As DataRow In lst
            dr.Delete()
            dr.AcceptChanges()
        Next


        lstDisciplinas.DataSource = dt

    End Sub

    Private Sub DisposeHandlers()

        ' `DisciplinasSelecionadasEvent` is the hidden delegate field behind the event; each
        ' handler in its invocation list is removed so the form keeps no subscribers.
        If DisciplinasSelecionadasEvent IsNot Nothing Then
            For Each iv In DisciplinasSelecionadasEvent.GetInvocationList
                RemoveHandler DisciplinasSelecionadas, DirectCast(iv, DisciplinasSelecionadasEventHandler)
            Next
        End If

    End Sub

#End Region

    ''' <summary>
    ''' `btnSave` becomes the dirty-warning control and every control on the form is hooked for
    ''' change tracking.
    ''' </summary>
    Private Sub JInsereDisciplinasCursoVocacional_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnSave, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

End Class
