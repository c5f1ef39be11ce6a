' A user control lists the modules of one curriculum matrix in a grid and lets the user add,
' delete and edit their code, number, order and hours per school year. The grid shows each
' module's hours and a computed time for up to three years, with labels holding the sum of each
' year's hours. Each grid row's Tag holds its module object, and Save copies the cells back into
' that object before storing it. Adding, deleting or editing hours sets a shared flag, and Save or
' the popup's close action raise CargasHorariasAlteradas when the flag is set. The nested UI class
' builds the control inside a popup and wires up the save, close and change actions.
Imports InovarServices.EnsinoBasico
Imports InovarMais.Core.Web.Extensions.UI

Class JConfigurarModulosDisciplinaProfissionalizante
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' Course key, used for the course's school years and for computing each module's time.
    ''' </summary>
    Private pPKCurso As Integer
    Private pPKMatrizCurricular As Integer
    ''' <summary>
    ''' Set by add, delete and hour edits, and read by AvisaQueHouveAlteracoesNasCargasHorarias.
    ''' </summary>
    Private pCargasHorariasAlteradas As Boolean

    ''' <summary>
    ''' The combo must be filled before AtribuiComponente selects a value, and the rows must be
    ''' loaded before the totals are summed.
    ''' </summary>
    Public Sub PopulateForm(pkCurso As Integer, pkMatrizCurricular As Integer)
        pPKCurso = pkCurso
        pPKMatrizCurricular = pkMatrizCurricular

        FillComponente()
        FillModulos()
        RecalculaCargaHoraria()
        AtribuiComponente(pkMatrizCurricular)

    End Sub

    Private Sub FillModulos()
        ' Clearing first means calling PopulateForm again replaces the rows instead of adding
        ' duplicates.
        dg.Clear()
        Dim listmodulos = New InovarServices.EnsinoBasico.Vocacional.CursoService().ListarModulosDaMatriz(pPKMatrizCurricular)
        For Each modulo In listmodulos
            AddRow(modulo)
        Next
        dg.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dg.AutoResizeRows()
        ' Rows are added in service order and then sorted by module number.
        dg.Sort(dgtNumero, System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub FillComponente()
        Dim dttComp As DataTable = New DataTable()
        dttComp.Columns.Add("Value", GetType(String))
        dttComp.AcceptChanges()
        ' Each text is both the shown item and the value, so the matrix category is only selected
        ' when it equals one of these strings.
        Dim lista = {"Formação para a Integração", "Formação Base", "Formação Tecnológica"}
        For Each componente In lista
            dttComp.Rows.Add(componente)
        Next

        cmbComp.SetDataSource(dttComp, "Value", "Value")
    End Sub

    Private Sub AtribuiComponente(pkMatrizCurricular As Integer)
        Dim matriz = New CurriculosServiceNovoLayout().DaMatrizCurricular(pkMatrizCurricular)

        cmbComp.SelectedValue = matriz.Categoria
    End Sub


    ''' <summary>
    ''' Sums each year's hour column over every row into its label; for example, rows with 30 and 45
    ''' first-year hours show 75.
    ''' </summary>
    Private Sub RecalculaCargaHoraria()
        Dim cargaH1Ano As Double = 0
        Dim cargaH2Ano As Double = 0
        Dim cargaH3Ano As Double = 0

        For Each row As DataGridViewRow In dg.Rows
            cargaH1Ano += Utils.CDouble(CStr(row.Cells(dgtHoras1Ano.Index).Value))
            cargaH2Ano += Utils.CDouble(CStr(row.Cells(dgtHoras2Ano.Index).Value))
            cargaH3Ano += Utils.CDouble(CStr(row.Cells(dgtHoras3Ano.Index).Value))
        Next

        lblHorasPriAno.Text = cargaH1Ano.ToString
        lblHorasSegAno.Text = cargaH2Ano.ToString
        lblHorasTerAno.Text = cargaH3Ano.ToString
    End Sub

    ''' <summary>
    ''' Copies each row's cells into the module object in its Tag, stores each module, then stores
    ''' the matrix category and raises the change event if needed.
    ''' </summary>
    Public Sub Save()

        Dim ser As New InovarServices.EnsinoBasico.Vocacional.CursoService
        Dim s = SessionHelper.GetFromSession()
        Dim ip = GetCallerIP()

        For Each row As DataGridViewRow In dg.Rows
            Dim modulo = CType(row.Tag, InovarServices.EnsinoBasico.Vocacional.DTOModulo)

            modulo.Numero = Utils.CInteger(row.Cells(dgtNumero.Index).Value)
            modulo.Descricao = CStr(row.Cells(dgtModulo.Index).Value)
            modulo.OrdemModulo = Utils.CInteger(row.Cells(dgtOrdem.Index).Value)
            modulo.Cod = Utils.CString(row.Cells(dgtCod.Index).Value)
            ' Distributions are sorted by year key so that position 0, 1 and 2 match the first,
            ' second and third year columns, as in AddRow; any fourth distribution is not written.
            Dim listAno = modulo.Distribuicao.OrderBy(Function(x) x.Fk_Ano).WithIndex()
            For Each ano In listAno
                Select Case ano.Item1
                    Case 0      'Primeiro ano
                        listAno(0).Item2.CargaHoraria = Utils.CDouble(CStr(row.Cells(dgtHoras1Ano.Index).Value))
                    Case 1      'Segundo ano
                        listAno(1).Item2.CargaHoraria = Utils.CDouble(CStr(row.Cells(dgtHoras2Ano.Index).Value))
                    Case 2      'TErceiro ano
                        listAno(2).Item2.CargaHoraria = Utils.CDouble(CStr(row.Cells(dgtHoras3Ano.Index).Value))
                End Select
            Next

            ser.GravarModuloNaMatriz(modulo, s.User.Nome, ip)
        Next

        'grava a categoria da matriz curricular
        Dim svc As New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout()
        ' The category is the selected combo value, and the subcategory is passed as an empty
        ' string.
        svc.GravaCategoriaESubCategoria(pPKMatrizCurricular, cmbComp.GetSelectedItem("Value"), "", s.User.Nome, ip)

        AvisaQueHouveAlteracoesNasCargasHorarias()

    End Sub

    ''' <summary>
    ''' Builds a new empty module with one distribution for each school year of the course's
    ''' education level and adds it to the grid; it is stored only when Save runs.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click

        Dim turmaService As New InovarServices.EnsinoBasico.CurriculosService
        Dim svc = New InovarServices.EnsinoBasico.TurmaService()

        Dim c = turmaService.DaCurso(pPKCurso)

        Dim listaAnosEscolares = svc.DaListaAnosEscolares({c.Fk_NivelEnsino})

        Dim listaDistribuicaoModulos = New List(Of InovarServices.EnsinoBasico.Vocacional.DTODistribuicaoModulo)

        For Each anoEscolar In listaAnosEscolares
            ' Only the year key is set, so the new distributions take the DTO's default hours.
            listaDistribuicaoModulos.Add(New InovarServices.EnsinoBasico.Vocacional.DTODistribuicaoModulo With {.Fk_Ano = anoEscolar.PK_NomeAnoEscolar})
        Next

        Dim taxonomy = New InovarServices.EnsinoBasico.Vocacional.DTOModulo With {.Cod = "", .Descricao = "", .Fk_MatrizCurricular = pPKMatrizCurricular, .Distribuicao = listaDistribuicaoModulos}
        AddRow(taxonomy)

        pCargasHorariasAlteradas = True

    End Sub

    ''' <summary>
    ''' Writes one grid row from a module, computing each year's time from its hours, the course and
    ''' the session's school year.
    ''' </summary>
    Private Sub AddRow(modulo As InovarServices.EnsinoBasico.Vocacional.DTOModulo)
        Dim svc = New InovarServices.EnsinoBasico.UtilService
        Dim s = SessionHelper.GetFromSession()

        Dim idx As Integer = dg.Rows.Add()
        dg.AddValue(idx, dgtNumero.Index, modulo.Numero)
        dg.AddValue(idx, dgtModulo.Index, modulo.Descricao)
        dg.AddValue(idx, dgtOrdem.Index, modulo.OrdemModulo)
        dg.AddValue(idx, dgtCod.Index, modulo.Cod)

        Dim listAno = modulo.Distribuicao.OrderBy(Function(x) x.Fk_Ano)
        For Each ano In listAno.WithIndex()
            Select Case ano.Item1
                Case 0      'Primeiro ano
                    dg.AddValue(idx, dgtHoras1Ano.Index, ano.Item2.CargaHoraria)
                    dg.AddValue(idx, dgtTempo1Ano.Index, svc.CalculaTempoDoCurso(ano.Item2.CargaHoraria, pPKCurso, s.AnoLectivo.Inteiro))
                    ' Only the hour cells for years present in the distribution are made editable
                    ' here.
                    dg(dgtHoras1Ano.Index, idx).ReadOnly = False

                Case 1      'Segundo ano
                    dg.AddValue(idx, dgtHoras2Ano.Index, ano.Item2.CargaHoraria)
                    dg.AddValue(idx, dgtTempo2Ano.Index, svc.CalculaTempoDoCurso(ano.Item2.CargaHoraria, pPKCurso, s.AnoLectivo.Inteiro))
                    dg(dgtHoras2Ano.Index, idx).ReadOnly = False

                Case 2      'Terceiro ano
                    dg.AddValue(idx, dgtHoras3Ano.Index, ano.Item2.CargaHoraria)
                    dg.AddValue(idx, dgtTempo3Ano.Index, svc.CalculaTempoDoCurso(ano.Item2.CargaHoraria, pPKCurso, s.AnoLectivo.Inteiro))
                    dg(dgtHoras3Ano.Index, idx).ReadOnly = False

            End Select
        Next

        ' The Tag keeps the module object that Save and delete read back from this row.
        dg.Rows(idx).Tag = modulo

    End Sub

    ''' <summary>
    ''' Checks the current row's module for grades and then absences before asking for confirmation,
    ''' and does nothing when no row has a module.
    ''' </summary>
    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        Dim modulo = dg.CurrentTag(Of InovarServices.EnsinoBasico.Vocacional.DTOModulo)(-1)

        If (modulo Is Nothing) Then
            Return
        End If

        Dim ser As New InovarServices.EnsinoBasico.Vocacional.MatriculaService

        If (ser.ListarSeModuloTemNotas(modulo.Pk_MatrizModuloVocacional)) Then
            MyMsg.W("Não pode eliminar o módulo porque existem alunos avaliados.")
            Return
        End If

        If (ser.ListarSeModuloTemFaltas(modulo.Pk_MatrizModuloVocacional)) Then
            MyMsg.W("Não pode eliminar o módulo porque existem alunos com faltas.")
            Return
        End If

        ' The deletion runs only from the confirmation callback.
        MyMsg.YN("Eliminar módulo?", AddressOf EliminaModulo)

    End Sub

    ''' <summary>
    ''' Reads the current row again when the user confirms, deletes the module in the service at
    ''' once without waiting for Save, then removes the row and recomputes the totals.
    ''' </summary>
    Private Sub EliminaModulo()
        Dim ser As New InovarServices.EnsinoBasico.Vocacional.CursoService
        Dim modulo = dg.CurrentTag(Of InovarServices.EnsinoBasico.Vocacional.DTOModulo)(-1)
        ser.ApagarModulo(modulo.Pk_MatrizModuloVocacional, SessionHelper.GetFromSession.User.Nome, GetCallerIP())
        dg.Rows.Remove(dg.CurrentRow)
        dg.Update()
        RecalculaCargaHoraria()
        pCargasHorariasAlteradas = True
    End Sub


    ''' <summary>
    ''' Maps an edited hour column to its time column, recomputes that time from the new hours, and
    ''' updates the totals; for example, editing second-year hours refreshes Tempo2Ano. Edits in
    ''' other columns are ignored.
    ''' </summary>
    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        If dg.SkipCellClick(e) Then Return

        Dim tempoColumn As Integer = 0

        Select Case e.ColumnIndex
            Case dgtHoras1Ano.Index
                tempoColumn = dgtTempo1Ano.Index
            Case dgtHoras2Ano.Index
                tempoColumn = dgtTempo2Ano.Index
            Case dgtHoras3Ano.Index
                tempoColumn = dgtTempo3Ano.Index
            Case Else
                Return
        End Select

        Dim svc = New InovarServices.EnsinoBasico.UtilService
        Dim s = SessionHelper.GetFromSession()
        Dim cargaHoraria As Double = Utils.CDouble(CStr(dg(e.ColumnIndex, e.RowIndex).Value))

        dg(tempoColumn, e.RowIndex).Value = svc.CalculaTempoDoCurso(cargaHoraria, pPKCurso, s.AnoLectivo.Inteiro)
        pCargasHorariasAlteradas = True

        RecalculaCargaHoraria()
    End Sub

    Public Event CargasHorariasAlteradas()

    ''' <summary>
    ''' The flag is not cleared here, so both Save and the popup's close action raise the event
    ''' whenever it is set.
    ''' </summary>
    Public Sub AvisaQueHouveAlteracoesNasCargasHorarias()
        If (pCargasHorariasAlteradas) Then
            RaiseEvent CargasHorariasAlteradas()
        End If
    End Sub

    ''' <summary>
    ''' Private, so instances are created only through the nested UI class.
    ''' </summary>
    Private Sub New()
        'This call is required by the Web Form Designer
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' Wraps the control in a popup titled for module registration, routing save and close to the
    ''' control's own methods.
    ''' </summary>
    Friend Class UI

        Private pPopUp As MyPopUp
        Private pContainer As JConfigurarModulosDisciplinaProfissionalizante

        Public Sub New(actionToCargasHorariasAlteradas As Action)
            pContainer = New JConfigurarModulosDisciplinaProfissionalizante
            pPopUp = New MyPopUp(pContainer)
            pPopUp.SetTitle("Registo de módulos")
            pPopUp.SetCloseAction(AddressOf pContainer.AvisaQueHouveAlteracoesNasCargasHorarias, True)
            pPopUp.SetSaveAction(AddressOf pContainer.Save, True)
            If (actionToCargasHorariasAlteradas IsNot Nothing) Then
                ' The caller's action is subscribed only when one is supplied, so it runs each
                ' time the control raises CargasHorariasAlteradas.
                AddHandler pContainer.CargasHorariasAlteradas, AddressOf actionToCargasHorariasAlteradas.Invoke
            End If
        End Sub

        Public Sub PopulateForm(pkCurso As Integer, pkMatrizCurricular As Integer)
            pPopUp.SetWarningsToEnableTo(False)
            pContainer.PopulateForm(pkCurso, pkMatrizCurricular)
            pPopUp.SetWarningsToEnableTo(True)
        End Sub

        Public Sub ShowDialog()
            pPopUp.ShowDialog()
        End Sub

    End Class

End Class
