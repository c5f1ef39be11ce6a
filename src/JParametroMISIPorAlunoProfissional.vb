' A form that lets the user choose a class offered for a discipline, list that class's enrolled
' students with one parameter per student, edit those parameters, save them all, or delete one
' record. PopulateForm must be called first: it stores the discipline and parameter and fills the
' class combo while Inicio keeps the selection handler quiet. Picking a class loads the grid, and
' each row's Tag holds its DTO, which both saving and deleting rely on. On closing, Gravou is
' raised with the last saved parameter only if a save happened, and then every handler is
' detached.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.FormBase
Imports InovarMais.Core
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarMais.Core.Web

Public Class JParametroMISIPorAlunoProfissional

    Private sMisi As New InovarServices.GLOBAL_.Profissional.ProfissionalMisiService
    Private sT As New InovarServices.GLOBAL_.Profissional.ProfissionalTurmaService

    ''' <summary>
    ''' Raised only from FormClosing, and only after a successful save, carrying the last non-blank
    ''' parameter that was saved.
    ''' </summary>
    Public Event Gravou(ByVal Parametro As String)

    Private Property _NomeDisciplina() As String = ""
    Private Property _FKDisciplina() As Integer = 0
    Private _ParametroGenerico As String = ""
    Private _Gravou As Boolean = False

    ''' <summary>
    ''' True while PopulateForm fills the combo, so cmbTurma_SelectedValueChanged does not load
    ''' students in the middle of filling.
    ''' </summary>
    Private Inicio As Boolean = True

#Region "Formulário"

    ''' <summary>
    ''' Loads the selected class's enrolled students into the grid, one row each. The row Tag keeps
    ''' the DTO so BtGravar_Click can write edits back into it and ApagaRegisto can find its key.
    ''' </summary>
    Private Sub PreencheAlunos()
        Dim PKTurma As Integer, PKMatriz As Integer, PKOfertaC As Integer

        If Me.cmbTurma.SelectedItem Is Nothing Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        DGAlunos.Clear()

        PKTurma = GetPKTurma()
        PKMatriz = GetPKMatriz()
        PKOfertaC = GetPKOfertaC()

        For Each L As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno In sMisi.GetListaAlunosDisciplinasMISI_Matriculados(PKTurma, PKOfertaC, PKMatriz)
            Dim PK_Parametro As String = L.Nome_Parametro
            DGAlunos.Rows.Add(L.Numero_Processo, L.Nome_Aluno, PK_Parametro, " ")
            DGAlunos.LastRow.Tag = L

        Next

        pnlAlunos.Visible = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Function GetPKTurma() As Integer
        If Me.cmbTurma.SelectedItem Is Nothing Then Return 0
        ' SelectedValue has the form "a##b##c", built in PreencheComboTurmas. For example,
        ' "12##3##7" gives 12 here, 3 from GetPKMatriz and 7 from GetPKOfertaC.
        Return CType(Split(CStr(Me.cmbTurma.SelectedValue), "##")(0), Integer)
    End Function

    Private Function GetPKMatriz() As Integer
        If Me.cmbTurma.SelectedItem Is Nothing Then Return 0
        Return CType(Split(CStr(Me.cmbTurma.SelectedValue), "##")(1), Integer)
    End Function

    Private Function GetPKOfertaC() As Integer
        If Me.cmbTurma.SelectedItem Is Nothing Then Return 0
        Return CType(Split(CStr(Me.cmbTurma.SelectedValue), "##")(2), Integer)
    End Function

    Private Sub PreencheComboTurmas()
        Dim Dt As New DataTable

        Me.Cursor = Cursors.WaitCursor

        Me.cmbTurma.DataSource = Nothing
        Me.cmbTurma.Items.Clear()

        Dt.Columns.Add("ID", GetType(String))
        Dt.Columns.Add("Turma", GetType(String))
        Dt.AcceptChanges()

        For Each L As InovarProfissionalDAL.DALDTOs.DTOCursosOferecidos In sT.GetListaTurmasDaDisciplina(SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro, 1, Me._FKDisciplina, False)
            ' The order of the three parts joined by "##" must match the indexes read by
            ' GetPKTurma, GetPKMatriz and GetPKOfertaC.
            Dim Codigo As String = L.PK_Turma1 & "##" & L.Ano2Texto & "##" & L.Ano3Texto
            Dt.Rows.Add(Codigo, L.Nome)
        Next

        Dt.AcceptChanges()

        Call Gui.FillCombo(Me.cmbTurma, Dt, "Turma", "ID")

        ' Tag holds the last value loaded. Resetting it and clearing the selection makes the next
        ' pick count as a change in cmbTurma_SelectedValueChanged.
        Me.cmbTurma.Tag = "9999"
        Me.cmbTurma.SelectedItem = Nothing

        Me.Cursor = Cursors.Default
    End Sub

    Public Sub PopulateForm(NomeDisciplina As String, FKDisciplina As Integer, Parametro As String)
        Me.Cursor = Cursors.WaitCursor

        Inicio = True

        Me._NomeDisciplina = NomeDisciplina
        Me._FKDisciplina = FKDisciplina
        Me._ParametroGenerico = Parametro

        Me.Text = Me._NomeDisciplina

        PreencheComboTurmas()

        Inicio = False

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Gravou is raised before disposal so subscribers still receive it; DisposeHandlers then
    ''' removes them.
    ''' </summary>
    Private Sub JParametroMISIPorAlunoProfissional_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Me._Gravou Then
            RaiseEvent Gravou(Me._ParametroGenerico)
        End If

        Me.Dispose()
        Me.DisposeHandlers()
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Dim PKTurma As Integer, PKMatriz As Integer, PKOfertaC As Integer, PKParametro As String = ""
        Dim lTurmas As New List(Of InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)

        Me.Cursor = Cursors.WaitCursor

        ' Copies each row's grid parameter into its DTO. PKParametro ends up as the last non-blank
        ' value, so rows "A", "", "B" give "B".
        For Each L As DataGridViewRow In DGAlunos.Rows
            Dim AD As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno = CType(L.Tag, InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)

            AD.Nome_Parametro = CType(L.Cells(dgtParametro.Name).Value, String)

            If Trim(AD.Nome_Parametro) <> "" Then
                PKParametro = AD.Nome_Parametro
            End If

            lTurmas.Add(AD)

        Next

        ' If every row is blank, nothing is saved and _Gravou stays False.
        If Trim(PKParametro) = "" Then
            Me.Cursor = Cursors.Default
            MyMsg.W("Não indicou nenhum Parâmetro")
            Exit Sub
        End If

        PKTurma = GetPKTurma()
        PKMatriz = GetPKMatriz()
        PKOfertaC = GetPKOfertaC()

        Dim U = InovarServices.EnsinoBasico.UtilService.BuildBySubSonic(SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me), 50)

        sMisi.SaveListaAlunosDisciplinasMISI(PKTurma, PKOfertaC, PKMatriz, lTurmas, U)

        Me._ParametroGenerico = PKParametro

        Me._Gravou = True

        Me.Cursor = Cursors.Default

        ' Hiding the panel and setting Tag to "-9999" means that selecting the same class again
        ' reloads it from the service.
        Me.pnlAlunos.Visible = False
        Me.cmbTurma.Tag = "-9999"
        Me.cmbTurma.SelectedItem = Nothing
    End Sub

#End Region

#Region "Apagar"

    Private Sub btApagarRegisto_Click(sender As Object, e As EventArgs) Handles btApagarRegisto.Click
        If Me.DGAlunos.CurrentRow Is Nothing Then Exit Sub

        ' The delete runs only if the user confirms, through the ApagaRegisto callback.
        MyMsg.YN("Apagar registo selecionado", "Apagar", AddressOf Me.ApagaRegisto)
    End Sub

    Private Sub ApagaRegisto()
        Me.Cursor = Cursors.WaitCursor

        ' Uses the DTO of the row current at confirmation time, then reloads the grid so the
        ' deleted row disappears.
        Dim A As InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno = CType(Me.DGAlunos.CurrentRow.Tag, InovarServices.DALDTOs.DTODisciplinaTurmaMISIAluno)

        sMisi.DeleteAlunoDisciplinaMISI(A.PK_DisciplinaTurmaMISIAluno)

        PreencheAlunos()

        Me.Cursor = Cursors.Default
    End Sub

#End Region

    Private Sub DisposeHandlers()

        ' The event's delegate list is read and each handler is removed, so listeners do not keep
        ' this form alive.
        If Me.GravouEvent Is Nothing Then Exit Sub
        Dim Handlers = Me.GravouEvent.GetInvocationList()
        For Each Handler As [Delegate] In Handlers
            RemoveHandler Me.Gravou, CType(Handler, GravouEventHandler)
        Next

    End Sub

    ''' <summary>
    ''' Spreads the value just entered to every row whose parameter is blank or whitespace. For
    ''' example, typing "X" in one row while two other rows are empty fills both with "X", and rows
    ''' that already hold a value are left alone. Trim turns Nothing into "", so empty cells are
    ''' filled too.
    ''' </summary>
    Private Sub DGAlunos_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGAlunos.CellEndEdit
        If e.RowIndex < 0 Then Exit Sub
        If DGAlunos.CurrentRow Is Nothing Then Exit Sub

        Dim S1 As String

        S1 = CType(Me.DGAlunos.Rows(e.RowIndex).Cells(Me.dgtParametro.Name).Value, String)

        For Each L As DataGridViewRow In DGAlunos.Rows
            Dim S As String = CType(L.Cells(dgtParametro.Name).Value, String)
            If {""}.Contains(Trim(S)) Then
                L.Cells(dgtParametro.Name).Value = S1
            End If
        Next
    End Sub

    Private Sub cmbTurma_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbTurma.SelectedValueChanged
        If Me.Inicio Then Exit Sub
        If Me.cmbTurma.SelectedItem Is Nothing Then Exit Sub

        ' Reloads only when the selected value differs from the one last loaded, which is stored
        ' in Tag.
        If CType(Me.cmbTurma.Tag, String) <> CStr(Me.cmbTurma.SelectedValue) Then
            Me.cmbTurma.Tag = CStr(Me.cmbTurma.SelectedValue)
            Me.PreencheAlunos()
        End If

    End Sub

End Class
