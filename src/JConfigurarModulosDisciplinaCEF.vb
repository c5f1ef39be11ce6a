' Shows and edits the modules (UFCD, UC or plain modules) of one curricular matrix of a vocational
' course in a popup grid, with per-year hours, derived teaching periods and column totals. The
' nested UI class builds the control inside a MyPopUp and wires the popup's save and close to Save
' and AvisaQueHouveAlteracoesNasCargasHorarias. PopulateForm must run first: it loads the matrix,
' course and default module list, creates missing default modules for newer courses, adjusts
' columns and buttons, and fills the grid. Each grid row's Tag holds its DTOModulo, which Save,
' deletion and bulk removal read back. Adding, deleting or editing hours sets a shared flag, so
' closing or saving raises CargasHorariasAlteradas.
Option Explicit On

Imports System.Linq

Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common

Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.Extensions

Imports InovarDal
Imports InovarDal.DALENSINOBASICO

Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.Vocacional
Imports InovarServices.DALDTOs

Imports InovarMais.Core.Web


Class JConfigurarModulosDisciplinaCEF
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' Raised only through AvisaQueHouveAlteracoesNasCargasHorarias, and only when
    ''' pCargasHorariasAlteradas has been set.
    ''' </summary>
    Public Event CargasHorariasAlteradas()

    ''' <summary>
    ''' Private, so outside this class only the nested UI class can create the control, and it
    ''' always places it inside a MyPopUp.
    ''' </summary>
    Private Sub New()
        Me.InitializeComponent()
    End Sub

    Private pPKCurso As Integer
    Private pPKMatrizCurricular As Integer
    ''' <summary>
    ''' Set by AddModulo, EliminaModulo and dg_CellEndEdit. It decides whether closing or saving
    ''' raises CargasHorariasAlteradas.
    ''' </summary>
    Private pCargasHorariasAlteradas As Boolean

    ''' <summary>
    ''' Wrapper that owns one control and its popup. Callers use PopulateForm and then ShowDialog,
    ''' and get change notices through the action passed to the constructor.
    ''' </summary>
    Friend Class UI

        Private pPopUp As MyPopUp
        Private pContainer As JConfigurarModulosDisciplinaCEF

        Public Sub New(actionToCargasHorariasAlteradas As System.Action)
            pContainer = New JConfigurarModulosDisciplinaCEF()
            pPopUp = New MyPopUp(pContainer)
            pPopUp.SetTitle("Registo de UFCD/Módulos")
            ' Closing the popup only raises the change event when something was changed; it does
            ' not save.
            pPopUp.SetCloseAction(New Action(AddressOf pContainer.AvisaQueHouveAlteracoesNasCargasHorarias), True)
            pPopUp.SetSaveAction(New Action(AddressOf pContainer.Save), False)
            If actionToCargasHorariasAlteradas IsNot Nothing Then
                ' A Nothing action is allowed; the event is then raised with no listener.
                AddHandler pContainer.CargasHorariasAlteradas, AddressOf actionToCargasHorariasAlteradas.Invoke
            End If
        End Sub

        Public Sub PopulateForm(pkCurso As Integer, pkMatrizCurricular As Integer, confp As AcessoMenusAlunos.ConfiguracaoDeAcesso, isDiretorCursoComPermissao As Boolean)
            ' Warnings are off while the control loads its data and are switched back on
            ' afterwards.
            pPopUp.SetWarningsToEnableTo(False)
            pContainer.PopulateForm(pkCurso, pkMatrizCurricular, confp, isDiretorCursoComPermissao)
            ' The title depends on the loaded course, so it is set only after the control has
            ' populated itself.
            pPopUp.SetTitle(If(pContainer.CursoUsaUC, "Registo de UC/Módulos", "Registo de UFCD/Módulos"))
            pPopUp.SetWarningsToEnableTo(True)
            pPopUp.SetPermissoes(confp)
        End Sub

        Public Sub ShowDialog()
            Me.pPopUp.ShowDialog()
        End Sub

    End Class

    ''' <summary>
    ''' Nothing until PopulateForm runs, which is why CursoUsaUC checks for Nothing.
    ''' </summary>
    Private _curso As Curso

    Public ReadOnly Property CursoUsaUC As Boolean
        Get
            Return (_curso IsNot Nothing AndAlso _curso.CursoComUC)
        End Get
    End Property

    ''' <summary>
    ''' Working list of the modules stored for the matrix. It is reloaded from CursoService after
    ''' modules are created, and it is kept in step with the grid by AddModulo and EliminaModulo.
    ''' </summary>
    Private _modulos As New List(Of DTOModulo)
    Private cefModHelper As CEFModulosDefaultHelper
    ''' <summary>
    ''' Reference modules from CEFModulosDefaultHelper for the matrix's subject. When it is not
    ''' empty, the grid switches to the default-module layout.
    ''' </summary>
    Private _modulosDefault As New List(Of CEFModulosDefaultHelper.Modulo)
    Private confp As AcessoMenusAlunos.ConfiguracaoDeAcesso
    Private _isDiretorCursoComPermissao As Boolean = False

    ''' <summary>
    ''' Also called again by RefreshMe with the stored arguments, so every step here must be safe to
    ''' repeat on an already filled control.
    ''' </summary>
    Public Sub PopulateForm(pkCurso As Integer, pkMatrizCurricular As Integer, _confp As AcessoMenusAlunos.ConfiguracaoDeAcesso, isDiretorCursoComPermissao As Boolean)
        pPKCurso = pkCurso
        pPKMatrizCurricular = pkMatrizCurricular
        Me._isDiretorCursoComPermissao = isDiretorCursoComPermissao

        Dim matriz As MatrizCurricular = CursoService.DaMatriz(pkMatrizCurricular)
        _curso = (New CurriculosService()).DaCurso(pkCurso) 'O curso desta matriz
        ' A matrix in one of these three categories asks the helper for second-year hours too. For
        ' example, a matrix with category "Artística" gives True.
        Dim ContemHoras2Ano As Boolean = {"Científico-Tecnológica", "Artística", "Sociocultural"}.Contains(matriz.Categoria)
        ' Level ordinal passed to the default-module helper: 2 unless the course level is 17 (3)
        ' or 27 (4).
        Dim OrdemNivel As Integer = 2
        If _curso.Fk_NivelEnsino = 17 Then OrdemNivel = 3 '10.ºano de escolaridade
        If _curso.Fk_NivelEnsino = 27 Then OrdemNivel = 4 '11.ºano de escolaridade
        ' For these two levels the course has one year only, so every second-year column and label
        ' is hidden. The name column grows by the width of the two hidden columns, but only while
        ' they are still visible, so a repeated call does not widen it twice.
        If _curso.Fk_NivelEnsino.IsIn({17, 27}) Then '10,11 anoo E
            'padrão:- Nível II - 10.º Ano de Escolaridade; Nível III - 11.º Ano de Escolaridade
            If dgtHoras2Ano.Visible Then dgtModulo.Width += (dgtHoras2Ano.Width + dgtTempo2Ano.Width)
            dgtHoras2Ano.Visible = False
            dgtTempo2Ano.Visible = False
            lblHorasSegAno.Visible = False
            lblTitulo2Ano.Visible = False
            lblTemposSegAno.Visible = False
        Else
            ' Other levels show both years and allow the second-year hours to be edited.
            dgtHoras2Ano.Visible = True
            dgtTempo2Ano.Visible = True
            dgtHoras2Ano.ReadOnly = False
        End If

        'Vamos buscar módulos default. 
        cefModHelper = New CEFModulosDefaultHelper
        ' Loaded before the stored modules because both checks below compare the two lists.
        _modulosDefault = cefModHelper.GetListaModulos(matriz.Fk_Disciplina, OrdemNivel, ContemHoras2Ano)
        Dim _cursoService As CursoService = New CursoService
        _modulos = _cursoService.ListarModulosDaMatriz(pPKMatrizCurricular)

        ' A newer course with defaults but no stored modules gets all default modules created and
        ' saved at once, then the list is reloaded.
        If _curso.AnoLectivoInicio >= 2017 And _modulosDefault.Any And Not _modulos.Any Then
            Me.CriaModulos()
            _modulos = _cursoService.ListarModulosDaMatriz(pPKMatrizCurricular)
        End If

        ' If the counts still differ, CriaModulos runs again. It only saves default codes that are
        ' not already in _modulos, and it reloads the list itself.
        If _curso.AnoLectivoInicio >= 2017 AndAlso _modulosDefault.Any AndAlso _modulosDefault.Count <> _modulos.Count Then
            Me.CriaModulos()
        End If

        'REGRA1- Só se permite que apareça o botao de adicionar módulos, do _modulosDefault, se o curso já não tiver _modulos, se tiver ainda so possibilita apagar os que lá estão. 
        'REGRA 2- Se o _curso ainda não tem modulos, mas tem modulos default, o botão adicionar default, fica visivel. Senão, nao.
        If _modulosDefault.Any Then
            ChangeDesignForDefaultMods()
        Else
            dgtModulo.HeaderText = If(_curso.CursoComUC, "UC", "UFCD")
        End If

        ' The grid is filled after any module creation, so new modules appear in it.
        FillModulos()
        Me.confp = _confp
        ' Users who are neither a permitted course director nor hold full access get a read-only
        ' grid with every action button hidden. This runs last, so it overrides the button choices
        ' made by ChangeDesignForDefaultMods.
        If isDiretorCursoComPermissao = False AndAlso confp.AcessoTotal = False Then
            For Each c As DataGridViewColumn In dg.Columns
                c.ReadOnly = True
            Next

            btModulos.Visible = False
            btnAdd.Visible = False
            btnDel.Visible = False
            btRemoveModulos.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Called from PopulateForm and from CriaModulos. It always hides the manual add and delete
    ''' buttons, because default modules are managed as a set.
    ''' </summary>
    Private Sub ChangeDesignForDefaultMods()
        'tem a distribuição default, mas ainda não foi adicionado apropriadamente. 
        dgtModulo.HeaderText = "Módulo"
        ' Add defaults only while nothing is stored; remove all only when something is stored. The
        ' two are never shown together.
        btModulos.Visible = _modulosDefault.Any AndAlso Not _modulos.Any
        btRemoveModulos.Visible = _modulosDefault.Any AndAlso _modulos.Any
        ' Newer courses get their defaults created automatically in PopulateForm, so both bulk
        ' buttons are hidden for them.
        If _curso.AnoLectivoInicio >= 2017 Then
            btModulos.Visible = False
            btRemoveModulos.Visible = False
        End If
        btnAdd.Visible = False
        btnDel.Visible = False
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from _modulos, so changes made only in the grid and not yet saved are
    ''' lost.
    ''' </summary>
    Private Sub FillModulos()

        dg.Clear()
        For Each m As DTOModulo In _modulos
            AddRow(m)
        Next

        dg.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
        dg.AutoResizeRows()
        ' Rows are shown by module order rather than by the order of _modulos.
        dg.Sort(dgtOrdem, System.ComponentModel.ListSortDirection.Ascending)
        dg.Update()

        ' Places the year titles and total labels over the hours columns. The total caption sits
        ' 20 pixels left of the first-year hours total.
        lblTitulo1Ano.Left = dg.Left + dgtNumero.Width + dgtModulo.Width + dgtOrdem.Width
        lblTitulo2Ano.Left = lblTitulo1Ano.Right
        lblHorasPriAno.Left = lblTitulo1Ano.Left
        lblHorasSegAno.Left = lblTitulo2Ano.Left
        lblTemposPriAno.Left = lblHorasPriAno.Left + lblHorasPriAno.Width
        lblTemposSegAno.Left = lblHorasSegAno.Left + lblHorasSegAno.Width
        lblTotal.Left = lblHorasPriAno.Left - 20 - lblTotal.Width

        RecalculaCargaHoraria()
    End Sub

    ''' <summary>
    ''' Sums the four numeric columns over all rows into the labels below the grid. For example,
    ''' rows with 25 and 50 first-year hours show 75. The second-year totals are computed even when
    ''' their labels are hidden.
    ''' </summary>
    Private Sub RecalculaCargaHoraria()
        Dim pt As Double = 0
        Dim st As Double = 0
        Dim it As Integer = 0
        Dim it2 As Integer = 0
        For Each row As DataGridViewRow In dg.Rows
            pt += CDouble(row.Cells(dgtHoras1Ano.Index).Value)
            st += CDouble(row.Cells(dgtHoras2Ano.Index).Value)
            it += CInteger(row.Cells(dgtTempo1Ano.Index).Value)
            it2 += CInteger(row.Cells(dgtTempo2Ano.Index).Value)
        Next
        lblHorasPriAno.Text = pt.ToString
        lblHorasSegAno.Text = st.ToString
        lblTemposPriAno.Text = it.ToString
        lblTemposSegAno.Text = it2.ToString
    End Sub

    ''' <summary>
    ''' Writes every grid row back into its DTOModulo and saves it. The first row whose hours would
    ''' drop to zero while grades or absences exist stops the loop: that cell is restored, rows
    ''' before it have already been saved, and no change event is raised.
    ''' </summary>
    Public Sub Save()
        Dim _cursoService As New CursoService
        Dim s = SessionHelper.GetFromSession
        Dim ipCaller As String = General.GetCallerIP(Me)
        For Each row As DataGridViewRow In dg.Rows
            Dim m = CType(row.Tag, DTOModulo)
            m.Numero = CInteger(row.Cells(dgtNumero.Index).Value)
            m.Descricao = row.Cells(dgtModulo.Index).Value
            m.OrdemModulo = CInteger(row.Cells(dgtOrdem.Index).Value)
            ' The distribution is sorted by year key and paired with its position, matching the
            ' way AddRow maps entry 0 to the first-year columns and entry 1 to the second-year
            ' columns.
            Dim distribuicaoOrdenada = m.Distribuicao.OrderBy(Function(x) x.Fk_Ano).WithIndex
            For Each itm In distribuicaoOrdenada
                Select Case itm.Item1
                    Case 0
                        ' Clearing the hours is refused only when the stored load was positive,
                        ' the new value is 0 and the service reports grades or absences for that
                        ' module and year.
                        If distribuicaoOrdenada(0).Item2.CargaHoraria > 0 AndAlso CDouble(row.Cells(dgtHoras1Ano.Index).Value) = 0 AndAlso _cursoService.VerificaSeExistemFaltasOuNotas(m.Pk_MatrizModuloVocacional, distribuicaoOrdenada(0).Item2.Fk_Ano) Then
                            row.Cells(dgtHoras1Ano.Index).Value = distribuicaoOrdenada(0).Item2.CargaHoraria
                            MyMsg.W("No módulo '" & m.Descricao & "' há notas ou faltas, pelo qual não é possivel apagar a carga horária.")
                            Exit Sub
                        End If
                        ' Any other value, including an increase, is copied from the grid into the
                        ' distribution entry that is then saved.
                        distribuicaoOrdenada(0).Item2.CargaHoraria = CDouble(row.Cells(dgtHoras1Ano.Index).Value)
                    Case 1
                        If distribuicaoOrdenada(1).Item2.CargaHoraria > 0 AndAlso CDouble(row.Cells(dgtHoras2Ano.Index).Value) = 0 AndAlso _cursoService.VerificaSeExistemFaltasOuNotas(m.Pk_MatrizModuloVocacional, distribuicaoOrdenada(1).Item2.Fk_Ano) Then
                            row.Cells(dgtHoras2Ano.Index).Value = distribuicaoOrdenada(1).Item2.CargaHoraria
                            MyMsg.W("No módulo '" & m.Descricao & "' há notas ou faltas, pelo qual não é possivel apagar a carga horária.")
                            Exit Sub
                        End If
                        distribuicaoOrdenada(1).Item2.CargaHoraria = CDouble(row.Cells(dgtHoras2Ano.Index).Value)
                End Select
            Next

            _cursoService.GravarModuloNaMatriz(m, s.User.Nome, ipCaller)
        Next
        ' Raised after all rows are saved, so listeners can rely on the stored data.
        AvisaQueHouveAlteracoesNasCargasHorarias()
        MyMsg.W("Dados guardados.")
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        Dim f As New JEscolheUFCD_MISI
        f.ShowDialog()
        ' Gets AddModulo as its result callback, whether the course uses UC, and AbrirListaUC for
        ' browsing UCs.
        f.PopulateForm(AddressOf AddModulo, (_curso IsNot Nothing AndAlso _curso.CursoComUC), AddressOf AbrirListaUC)
    End Sub

    Private Sub AbrirListaUC()

        ' Codes already in the matrix are passed to the list form.
        Dim codigos = (From m In _modulos Select m.Cod).ToList
        Dim f As New JListaUCsCEF
        f.ShowDialog()
        f.PopulateForm(codigos, AddressOf AddModulo)
    End Sub

    ''' <summary>
    ''' Callback for a chosen UFCD/UC. It adds the module to the grid and to _modulos only; it is
    ''' not stored until Save runs.
    ''' </summary>
    Private Sub AddModulo(ufcd As DTOUFCD)
        If ufcd IsNot Nothing Then
            Dim uc = If(ufcd.Uc, "UC", "UFCD")
            ' Duplicate codes are rejected with a warning and nothing changes.
            If _modulos.Any(Function(x) x.Cod = ufcd.Codigo) Then
                MyMsg.W("Esta " & uc & " já foi adicionada. Por favor escolha outra.")
            Else
                Dim cs As New CurriculosService
                Dim _ts As New TurmaService
                Dim c = cs.DaCurso(pPKCurso)
                ' One empty distribution entry is created for each school year of the course
                ' level, so AddRow can place first- and second-year cells.
                Dim l = _ts.DaListaAnosEscolares({c.Fk_NivelEnsino})
                Dim distribuicao As New List(Of DTODistribuicaoModulo)
                For Each al In l
                    distribuicao.Add(New DTODistribuicaoModulo With {
                                    .Fk_Ano = al.PK_NomeAnoEscolar})
                Next

                Dim m As New DTOModulo With {
                    .Cod = ufcd.Codigo,
                    .Descricao = ufcd.Nome,
                    .Fk_MatrizCurricular = pPKMatrizCurricular,
                    .DoTipoUC = ufcd.Uc,
                    .PontosUC = ufcd.PontosDeCredito,
                    .Distribuicao = distribuicao
                }
                AddRow(m)
                _modulos.Add(m)
                pCargasHorariasAlteradas = True

                ' Marks the hosting popup as being edited when the control sits directly in a
                ' MyPopUp.
                Dim pMyPopUp As MyPopUp = TryCast(Me.Parent, MyPopUp)
                If pMyPopUp IsNot Nothing Then
                    pMyPopUp.SetIsInEditMode(True)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Entries beyond the first two in the year-sorted distribution are not shown. Periods come
    ''' from UtilService.CalculaTempoDoCurso, using the course and the session's school year.
    ''' </summary>
    Private Sub AddRow(modulo As DTOModulo)
        Dim utilitiesService As New UtilService
        Dim s = SessionHelper.GetFromSession
        Dim idx As Integer = dg.Rows.Add()
        dg.AddValue(idx, dgtNumero.Index, modulo.Cod)
        dg.AddValue(idx, dgtModulo.Index, modulo.Descricao)
        dg.AddValue(idx, dgtOrdem.Index, modulo.OrdemModulo)

        For Each itm In modulo.Distribuicao.OrderBy(Function(x) x.Fk_Ano).WithIndex
            Select Case itm.Item1
                Case 0
                    dg.AddValue(idx, dgtHoras1Ano.Index, itm.Item2.CargaHoraria)
                    dg.AddValue(idx, dgtTempo1Ano.Index, utilitiesService.CalculaTempoDoCurso(itm.Item2.CargaHoraria, pPKCurso, s.AnoLectivo.Inteiro))
                    ' Only hours cells that have a matching distribution entry become editable.
                    dg.Item(dgtHoras1Ano.Index, idx).ReadOnly = False
                Case 1
                    dg.AddValue(idx, dgtHoras2Ano.Index, itm.Item2.CargaHoraria)
                    dg.AddValue(idx, dgtTempo2Ano.Index, utilitiesService.CalculaTempoDoCurso(itm.Item2.CargaHoraria, pPKCurso, s.AnoLectivo.Inteiro))
                    dg.Item(dgtHoras2Ano.Index, idx).ReadOnly = False
            End Select
        Next

        ' The row's Tag is the link that Save, btnDel_Click, EliminaModulo and
        ' btRemoveModulos_Click use to get back to the module.
        dg.Rows(idx).Tag = modulo
    End Sub


    ''' <summary>
    ''' Deletion is blocked first by grades and then by absences. Only when both checks pass does a
    ''' yes/no prompt call EliminaModulo.
    ''' </summary>
    Private Sub btnDel_Click(sender As System.Object, e As System.EventArgs) Handles btnDel.Click
        Dim m As DTOModulo = dg.CurrentTag(Of DTOModulo)()
        If m IsNot Nothing Then
            Dim uc = If(m.DoTipoUC, "UC", "UFCD")
            Dim ms As New Vocacional.MatriculaService()
            If ms.ListarSeModuloTemNotas(m.Pk_MatrizModuloVocacional) Then
                MyMsg.W("Não pode eliminar a " & uc & " porque existem alunos avaliados.")
            ElseIf ms.ListarSeModuloTemFaltas(m.Pk_MatrizModuloVocacional) Then
                MyMsg.W("Não pode eliminar a " & uc & " porque existem alunos com faltas.")
            Else
                MyMsg.YN("Eliminar " & uc & "?", AddressOf EliminaModulo)
            End If
        End If
    End Sub

    Private Sub EliminaModulo()
        Dim _cursoService As New CursoService()
        ' The current row is read again in the confirmation callback, so it must still be the row
        ' that was checked.
        Dim m As DTOModulo = dg.CurrentTag(Of DTOModulo)()
        _cursoService.ApagarModulo(m.Pk_MatrizModuloVocacional, SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me))
        ' Removes the row from the grid and the same instance from _modulos, then refreshes the
        ' totals.
        dg.Rows.Remove(dg.CurrentRow)
        dg.Update()
        _modulos.Remove(m)
        pCargasHorariasAlteradas = True
        RecalculaCargaHoraria()
    End Sub

    ''' <summary>
    ''' Only edits to the two hours columns go on; the matching periods cell is recalculated with
    ''' the same service used by AddRow.
    ''' </summary>
    Private Sub dg_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellEndEdit
        ' Events that the grid helper flags are ignored.
        If dg.SkipCellClick(e) Then Exit Sub

        Dim tempoColumnIndex As Integer = 0
        Select Case e.ColumnIndex
            Case dgtHoras1Ano.Index
                tempoColumnIndex = dgtTempo1Ano.Index
            Case dgtHoras2Ano.Index
                tempoColumnIndex = dgtTempo2Ano.Index
            Case Else
                Exit Sub
        End Select

        Dim u As New UtilService
        Dim s = SessionHelper.GetFromSession

        Dim ch As Double = CDouble(dg(e.ColumnIndex, e.RowIndex).Value)
        dg(tempoColumnIndex, e.RowIndex).Value = u.CalculaTempoDoCurso(ch, pPKCurso, s.AnoLectivo.Inteiro)

        pCargasHorariasAlteradas = True
        RecalculaCargaHoraria()
    End Sub

    ''' <summary>
    ''' Public so the popup's close action and Save can both call it; with no changes it does
    ''' nothing.
    ''' </summary>
    Public Sub AvisaQueHouveAlteracoesNasCargasHorarias()
        If pCargasHorariasAlteradas Then
            RaiseEvent CargasHorariasAlteradas()
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the matrix has no modules, then rebuilds the grid from the newly stored list.
    ''' </summary>
    Private Sub btModulos_Click(sender As Object, e As EventArgs) Handles btModulos.Click
        If Not _modulos.Any Then
            CriaModulos()
            FillModulos()
            MyMsg.W("ATENÇÃO: A carga horária de referência dos módulos consta apenas no 1.º ano do curso, pelo que poderá ser preciso ajustar o 2.º.")
        End If
    End Sub

    ''' <summary>
    ''' Saves one module for every default code not already in _modulos, in default-list order. The
    ''' order number counts only the created modules: with defaults A, B and C and B already stored,
    ''' A gets 1 and C gets 2.
    ''' </summary>
    Private Sub CriaModulos()
        Dim _cursoService As New CursoService()
        Dim s = SessionHelper.GetFromSession
        Dim ipCaller As String = General.GetCallerIP(Me)

        Dim ordem = 1
        For Each mod_ In _modulosDefault
            If Not _modulos.Any OrElse _modulos.Any(Function(x) x.Cod = mod_.Codigo) = False Then
                Dim m As New DTOModulo
                m.Fk_MatrizCurricular = pPKMatrizCurricular
                m.Cod = mod_.Codigo
                m.Descricao = mod_.Nome
                m.OrdemModulo = ordem
                ' The distribution depends on the course level. Levels 17 and 27 get a single
                ' entry with the reference load. Level 16 gets the load in the first year and 0 in
                ' the second. Any other level gets no entries.
                If _curso.Fk_NivelEnsino = 17 Then
                    m.Distribuicao.Add(New DTODistribuicaoModulo With {.Fk_Ano = 23, .Ano = "1", .CargaHoraria = mod_.Carga})
                ElseIf _curso.Fk_NivelEnsino = 16 Then
                    m.Distribuicao.Add(New DTODistribuicaoModulo With {.Fk_Ano = 21, .Ano = "1", .CargaHoraria = mod_.Carga})
                    m.Distribuicao.Add(New DTODistribuicaoModulo With {.Fk_Ano = 22, .Ano = "2", .CargaHoraria = 0})
                ElseIf _curso.Fk_NivelEnsino = 27 Then
                    m.Distribuicao.Add(New DTODistribuicaoModulo With {.Fk_Ano = 47, .Ano = "1", .CargaHoraria = mod_.Carga})
                End If

                _cursoService.GravarModuloNaMatriz(m, s.User.Nome, ipCaller)
                ordem += 1
            End If
        Next
        ' Reloaded so that _modulos holds the stored keys that EliminaModulo and the bulk removal
        ' need.
        _modulos = _cursoService.ListarModulosDaMatriz(pPKMatrizCurricular)
        Me.ChangeDesignForDefaultMods()
    End Sub

    ''' <summary>
    ''' Checks every row for grades and then absences before deleting anything, so one blocked
    ''' module stops the whole removal. It then deletes the collected keys and repopulates the form.
    ''' </summary>
    Private Sub btRemoveModulos_Click(sender As Object, e As EventArgs) Handles btRemoveModulos.Click
        If _modulos.Any Then
            Dim _matriculaService As New Vocacional.MatriculaService
            Dim l As New List(Of Integer)

            For Each row As DataGridViewRow In dg.Rows
                Dim m As DTOModulo = CType(row.Tag, DTOModulo)
                If _matriculaService.ListarSeModuloTemNotas(m.Pk_MatrizModuloVocacional) Then
                    MyMsg.W("Não pode eliminar os módulos/UFCD/UC porque existem alunos avaliados.")
                    Exit Sub
                End If

                If _matriculaService.ListarSeModuloTemFaltas(m.Pk_MatrizModuloVocacional) Then
                    MyMsg.W("Não pode eliminar os módulos/UFCD/UC porque existem alunos com faltas.")
                    Exit Sub
                End If
                l.Add(m.Pk_MatrizModuloVocacional)
            Next

            Dim _cursoService As New CursoService()

            For Each idx In l
                _cursoService.ApagarModulo(idx, SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me))
            Next
            RefreshMe()
        End If
    End Sub

    ''' <summary>
    ''' Reruns the whole load with the values kept from the last PopulateForm call, so defaults may
    ''' be created again for newer courses.
    ''' </summary>
    Private Sub RefreshMe()
        PopulateForm(pPKCurso, pPKMatrizCurricular, confp, _isDiretorCursoComPermissao)
    End Sub

End Class
