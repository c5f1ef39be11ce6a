' A popup user control for editing the modules of a vocational curriculum matrix, with one grid
' row per module and up to three yearly hour columns, each paired with a computed time column. The
' nested UI class puts the control in a popup, wires its close and save actions, and forwards the
' CargasHorariasAlteradas event to an action the caller supplies. PopulateForm must run before any
' editing, because adding rows, converting hours to time and saving all read the course and matrix
' keys it stores. Adding, deleting or editing hour cells sets a flag, and the event is raised on
' close or after save only when that flag is set.
Imports InovarMais.Core.Web.Extensions
Imports InovarServices
Imports InovarServices.EnsinoBasico.Vocacional

Friend Class JConfigurarModulosDisciplinaVocacional
   Inherits InovarMais.Core.Web.UserControlBase

#Region "Declaraations"

    ''' <summary>
    ''' Raised only through AvisaQueHouveAlteracoesNasCargasHorarias, and only while
    ''' pCargasHorariasAlteradas is True.
    ''' </summary>
    Public Event CargasHorariasAlteradas()

    ''' <summary>
    ''' Course key set by PopulateForm. It selects the school years for new modules and feeds every
    ''' hours-to-time conversion.
    ''' </summary>
    Private pPKCurso As Integer
    ''' <summary>
    ''' Matrix key set by PopulateForm. It is used to list the modules and becomes
    ''' Fk_MatrizCurricular of any module added here.
    ''' </summary>
    Private pPKMatrizCurricular As Integer

    ''' <summary>
    ''' Set by adding, deleting and hour edits. Nothing shown clears it, so once it is set, every
    ''' later close or save raises the event.
    ''' </summary>
    Private pCargasHorariasAlteradas As Boolean

#End Region

#Region "UI"

    ''' <summary>
    ''' The entry point callers use, since the control's own constructor is private. It owns the
    ''' popup and the control placed inside it.
    ''' </summary>
    Friend Class UI

        Private pPopUp As MyPopUp
        Private pContainer As JConfigurarModulosDisciplinaVocacional

        Public Sub New(actionToCargasHorariasAlteradas As Action)
            pContainer = New JConfigurarModulosDisciplinaVocacional
            pPopUp = New MyPopUp(pContainer)
            pPopUp.SetTitle("Registo de módulos")
            pPopUp.SetCloseAction(AddressOf pContainer.AvisaQueHouveAlteracoesNasCargasHorarias, True)
            pPopUp.SetSaveAction(AddressOf pContainer.Save, True)

            ' The caller's action is attached through its Invoke method, so the caller is notified
            ' without handling the control. When the action is Nothing, no handler is attached and
            ' the event goes unheard.
            If actionToCargasHorariasAlteradas IsNot Nothing Then AddHandler pContainer.CargasHorariasAlteradas, AddressOf actionToCargasHorariasAlteradas.Invoke
        End Sub

        Public Sub PopulateForm(pkCurso As Integer, pkMatrizCurricular As Integer)
            ' Warnings stay off only while the control loads and are switched back on straight
            ' after.
            pPopUp.SetWarningsToEnableTo(False)

            pContainer.PopulateForm(pkCurso, pkMatrizCurricular)

            pPopUp.SetWarningsToEnableTo(True)
        End Sub

        Public Sub ShowDialog()
            pPopUp.ShowDialog()
        End Sub

    End Class

#End Region

#Region "Construtor"

    ''' <summary>
    ''' Private, so instances are created only by the nested UI class.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The keys are stored before FillModulos runs, because AddRow reads pPKCurso. The totals are
    ''' recalculated last, from the rows just loaded.
    ''' </summary>
    Public Sub PopulateForm(pkCurso As Integer, pkMatrizCurricular As Integer)
        Me.pPKCurso = pkCurso
        Me.pPKMatrizCurricular = pkMatrizCurricular
        Me.EditaComponenteSubComponenteVocacional1.PopulateForm(pkMatrizCurricular)
        FillModulos()
        RecalculaCargaHoraria()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the service's module list and then sorts it by the number column in
    ''' ascending order.
    ''' </summary>
    Private Sub FillModulos()
        dg.Clear()

        Dim srvCurso As New CursoService
        Dim listModulos = srvCurso.ListarModulosDaMatriz(pPKMatrizCurricular)
        For Each mdl In listModulos
            AddRow(mdl)
        Next

        Me.dg.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.True
        Me.dg.AutoResizeRows()
        Me.dg.Sort(Me.dgtNumero, System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    ''' <summary>
    ''' Sums each year's hours column over all rows and shows the three totals. An empty cell
    ''' converts to 0, so a year a module lacks adds nothing. For example, first-year hours of 30
    ''' and 45 give 75, and an empty grid shows 0 for every year.
    ''' </summary>
    Private Sub RecalculaCargaHoraria()
        Dim ch1 As Double = 0
        Dim ch2 As Double = 0
        Dim ch3 As Double = 0
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In dg.Rows
            ch1 = ch1 + CDouble(r.Cells(dgtHoras1Ano.Index).Value)
            ch2 = ch2 + CDouble(r.Cells(dgtHoras2Ano.Index).Value)
            ch3 = ch3 + CDouble(r.Cells(dgtHoras3Ano.Index).Value)
        Next

        Me.lblHorasPriAno.Text = ch1.ToString
        Me.lblHorasSegAno.Text = ch2.ToString
        Me.lblHorasTerAno.Text = ch3.ToString
    End Sub

    ''' <summary>
    ''' Writes the grid values back into the DTO kept in each row's Tag and saves each module
    ''' separately. It then saves the sub-component editor and finally raises the change event if
    ''' the flag is set.
    ''' </summary>
    Public Sub Save()

        Dim srvCurso As New CursoService
        Dim curSession = SessionHelper.GetFromSession()
        Dim callerIp = InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me)

        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In dg.Rows
            Dim modulo As DTOModulo
            modulo = CType(r.Tag, DTOModulo)
            modulo.Numero = CInteger(r.Cells(dgtNumero.Index).Value)
            modulo.Descricao = CStr(r.Cells(dgtModulo.Index).Value)
            modulo.OrdemModulo = CInteger(r.Cells(dgtOrdem.Index).Value)

            ' The same ordering as in AddRow: the distribution entries are sorted by Fk_Ano and
            ' paired with their position, so position 0 maps to the first-year column. For years
            ' with keys 7, 8 and 9, year 7 takes the first-year column. Entries beyond the third
            ' are left unchanged.
            Dim zippedCollection = modulo.Distribuicao.OrderBy(Function(x) x.Fk_Ano).WithIndex
            For Each tupla In zippedCollection
                Select Case tupla.Item1
                    Case 0
                        zippedCollection(0).Item2.CargaHoraria = CDouble(r.Cells(dgtHoras1Ano.Index).Value)
                    Case 1
                        zippedCollection(1).Item2.CargaHoraria = CDouble(r.Cells(dgtHoras2Ano.Index).Value)
                    Case 2
                        zippedCollection(2).Item2.CargaHoraria = CDouble(r.Cells(dgtHoras3Ano.Index).Value)
                End Select
            Next

            srvCurso.GravarModuloNaMatriz(modulo, curSession.User.Nome, callerIp)
        Next

        Me.EditaComponenteSubComponenteVocacional1.Save()

        AvisaQueHouveAlteracoesNasCargasHorarias()
    End Sub

    ''' <summary>
    ''' Builds a module with an empty code and description and one distribution entry per school
    ''' year of the course's teaching level. It is added only to the grid and reaches the service
    ''' when Save runs.
    ''' </summary>
    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        Dim srvCurr As New InovarServices.EnsinoBasico.CurriculosService
        Dim srvTurma As New InovarServices.EnsinoBasico.TurmaService

        Dim dalCurso = srvCurr.DaCurso(Me.pPKCurso)
        Dim anos = srvTurma.DaListaAnosEscolares(New Integer() {dalCurso.Fk_NivelEnsino})
        Dim listDistribuicao As New List(Of DTODistribuicaoModulo)
        For Each nAno In anos
            listDistribuicao.Add(New DTODistribuicaoModulo With {.Fk_Ano = nAno.PK_NomeAnoEscolar})
        Next
        Dim modulo As New DTOModulo With {.Cod = "", .Descricao = "", .Fk_MatrizCurricular = Me.pPKMatrizCurricular, .Distribuicao = listDistribuicao}
        AddRow(modulo)
        pCargasHorariasAlteradas = True
    End Sub

    ''' <summary>
    ''' Only the year columns that have a distribution entry get values and are made editable here.
    ''' The other year cells keep whatever the column defines.
    ''' </summary>
    Private Sub AddRow(modulo As DTOModulo)
        Dim srvUtil As New InovarServices.EnsinoBasico.UtilService
        Dim curSession = SessionHelper.GetFromSession()

        Dim j = Me.dg.Rows.Add
        dg.AddValue(j, dgtNumero.Index, modulo.Numero)
        dg.AddValue(j, dgtModulo.Index, modulo.Descricao)
        dg.AddValue(j, dgtOrdem.Index, modulo.OrdemModulo)

        Dim zippedCollection = modulo.Distribuicao.OrderBy(Function(x) x.Fk_Ano).WithIndex
        For Each tupla In zippedCollection
            Select Case tupla.Item1
                Case 0
                    dg.AddValue(j, dgtHoras1Ano.Index, tupla.Item2.CargaHoraria)
                    ' The time value comes from the service, using the hours, the course and the
                    ' session's current school year.
                    dg.AddValue(j, dgtTempo1Ano.Index, srvUtil.CalculaTempoDoCurso(tupla.Item2.CargaHoraria, Me.pPKCurso, curSession.AnoLectivo.Inteiro))
                    dg(dgtHoras1Ano.Index, j).ReadOnly = False
                Case 1
                    dg.AddValue(j, dgtHoras2Ano.Index, tupla.Item2.CargaHoraria)
                    dg.AddValue(j, dgtTempo2Ano.Index, srvUtil.CalculaTempoDoCurso(tupla.Item2.CargaHoraria, Me.pPKCurso, curSession.AnoLectivo.Inteiro))
                    dg(dgtHoras2Ano.Index, j).ReadOnly = False
                Case 2
                    dg.AddValue(j, dgtHoras3Ano.Index, tupla.Item2.CargaHoraria)
                    dg.AddValue(j, dgtTempo3Ano.Index, srvUtil.CalculaTempoDoCurso(tupla.Item2.CargaHoraria, Me.pPKCurso, curSession.AnoLectivo.Inteiro))
                    dg(dgtHoras3Ano.Index, j).ReadOnly = False
            End Select
        Next
        ' This DTO is the object that Save, delete and CurrentTag read back later.
        dg.Rows(j).Tag = modulo
    End Sub

    ''' <summary>
    ''' Returns silently when no row is current. Deletion is refused if the module already has
    ''' grades or absences. Otherwise EliminaModulo runs only after the user confirms.
    ''' </summary>
    Private Sub btnDel_Click(sender As System.Object, e As System.EventArgs) Handles btnDel.Click
        Dim modulo = dg.CurrentTag(Of DTOModulo)(-1)
        If modulo Is Nothing Then
            Return
        End If

        Dim matrSrv As New MatriculaService
        If matrSrv.ListarSeModuloTemNotas(modulo.Pk_MatrizModuloVocacional) Then
            MyMsg.W("Não pode eliminar o módulo porque existem alunos avaliados.")
            Exit Sub
        End If

        If matrSrv.ListarSeModuloTemFaltas(modulo.Pk_MatrizModuloVocacional) Then
            MyMsg.W("Não pode eliminar o módulo porque existem alunos com faltas.")
            Exit Sub
        End If

        MyMsg.YN("Eliminar módulo?", AddressOf Me.EliminaModulo)
    End Sub

    ''' <summary>
    ''' Deletes through the service at once rather than waiting for Save. It then removes the row,
    ''' sets the flag and recalculates the totals.
    ''' </summary>
    Private Sub EliminaModulo()
        Dim srv As New CursoService
        Dim modulo = dg.CurrentTag(Of DTOModulo)(-1)
        Dim curSession = SessionHelper.GetFromSession()
        Dim callerIp = InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me)

        srv.ApagarModulo(modulo.Pk_MatrizModuloVocacional, curSession.User.Nome, callerIp)

        Me.dg.Rows.Remove(Me.dg.CurrentRow)
        Me.dg.Update()
        pCargasHorariasAlteradas = True
        RecalculaCargaHoraria()
    End Sub

    ''' <summary>
    ''' Reacts only to the three hour columns and returns for any other column. It recomputes the
    ''' matching time cell and the yearly totals.
    ''' </summary>
    Private Sub dg_CellEndEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles dg.CellEndEdit
        If Me.dg.SkipCellClick(e) Then Exit Sub

        Dim idxCargaEmTempo = 0
        Select Case e.ColumnIndex
            Case Me.dgtHoras1Ano.Index
                idxCargaEmTempo = Me.dgtTempo1Ano.Index
            Case Me.dgtHoras2Ano.Index
                idxCargaEmTempo = Me.dgtTempo2Ano.Index
            Case Me.dgtHoras3Ano.Index
                idxCargaEmTempo = Me.dgtTempo3Ano.Index
            Case Else
                Return
        End Select

        Dim srvUtil As New InovarServices.EnsinoBasico.UtilService
        Dim curSession = SessionHelper.GetFromSession()

        ' An empty cell converts to 0. Text that is not numeric makes CDouble throw
        ' InvalidCastException.
        Dim ch = CDouble(Me.dg(e.ColumnIndex, e.RowIndex).Value)
        Me.dg(idxCargaEmTempo, e.RowIndex).Value = srvUtil.CalculaTempoDoCurso(ch, Me.pPKCurso, curSession.AnoLectivo.Inteiro)
        pCargasHorariasAlteradas = True
        RecalculaCargaHoraria()
    End Sub

    ''' <summary>
    ''' Public because both the popup's close action and Save call it.
    ''' </summary>
    Public Sub AvisaQueHouveAlteracoesNasCargasHorarias()
        If pCargasHorariasAlteradas Then
            RaiseEvent CargasHorariasAlteradas()
        End If
    End Sub

#End Region

End Class
