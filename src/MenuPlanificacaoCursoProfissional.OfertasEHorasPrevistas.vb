' Lets the user choose an offered professional course in a grid, pick an existing planning or a
' new one, and build one ListaDisciplina control per discipline with its modules. It also fills
' the expected hours per year and term, and the hours still missing. PopulateForm stores the
' school year and fills the grid. A grid click loads the disciplines into _ListaD and refills the
' planning combo. FillControlos then reads the selected row's Tag and _ListaD to build the
' discipline panel. GetTotalHorasPrevistas fills the nine Prev boxes that CalculaHorasEmFalta
' reads back and subtracts the entered hours from.
Imports Gizmox.WebGUI.Forms
Imports InovarDal.DataStructRegular
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarServices.GLOBAL_
Imports InovarServices.GLOBAL_.Profissional

Partial Public Class MenuPlanificacaoCursoProfissional
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' Rebuilds the planning combo from a two-column table: a first row with ID 0 for a new
    ''' planning, then each saved planning of the three classes. ID 0 is the value FillControlos
    ''' treats as a new planning.
    ''' </summary>
    Private Sub FillComboPlanificacoes(ByVal FKTurma1 As Integer, ByVal FKTurma2 As Integer, ByVal FKTurma3 As Integer)

        ' Inicio stays True for the whole refill and is set back to False once binding and
        ' clearing the selection are done.
        If Me.Inicio = False Then Me.Inicio = True
        cmbPlanificacao.DataSource = Nothing

        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("Value", GetType(String))

        dt.Rows.Add(0, "<Nova Planificação>")

        For Each item In sCursoNew.GetPlanificacaoCurso(FKTurma1, FKTurma2, FKTurma3)
            dt.Rows.Add(item.PK_Registo, item.Valor_Registo)
        Next

        ' Marks the rows as unchanged before the table is bound to the combo.
        dt.AcceptChanges()

        Gui.FillCombo(Me.cmbPlanificacao, dt, "Value", "ID")
        Me.cmbPlanificacao.Tag = -1000
        ' Leaves the combo with no choice; the grid click handler selects ID 0 itself when no
        ' saved planning exists.
        Me.cmbPlanificacao.SelectedItem = Nothing

        Me.Inicio = False
        Me.cmbPlanificacao.Visible = True
    End Sub
    ''' <summary>
    ''' Entry point. Stores the school year in numeric and text form, which the grid fill uses to
    ''' match each course's year. It also loads the technical base discipline keys that
    ''' FillControlos skips, then fills the course grid.
    ''' </summary>
    Public Sub PopulateForm(ByVal AnoLetivo As Integer, AnoLetivoTexto As String)
        Me.Inicio = True
        _AnoLetivo = AnoLetivo
        _AnoLetivoTexto = AnoLetivoTexto
        _ListaPKDiscTecnica = ProfissionalCursoService.GetPksDisciplinasTecnicasBase
        FillDGSeleccaoCursoCurriculo()
        Me.Inicio = False
    End Sub
    ''' <summary>
    ''' The three class keys must be distinct, or Dictionary.Add throws. Each class's six term dates
    ''' come from its ConfigTurmaAvaliacao. FCT days from all three classes are pooled into one
    ''' list, and each class's FCT days are filtered with that class's own year holidays.
    ''' </summary>
    Private Sub GetTotalHorasPrevistas(ByVal FKTurma1 As Integer, ByVal FKTurma2 As Integer, ByVal FKTurma3 As Integer, ByVal AnoLetivo1 As Integer, ByVal AnoLetivo2 As Integer, ByVal AnoLetivo3 As Integer)
        Dim serv As New InovarServices.DadosExtraTurmaProfissionalService

        Dim ConfigTurma1 As ConfigTurmaAvaliacao = DirectCast(serv, InovarServices.IDadosExtraTurmaService).Get(Of ConfigTurmaAvaliacao)(FKTurma1)
        Dim ConfigTurma2 As ConfigTurmaAvaliacao = DirectCast(serv, InovarServices.IDadosExtraTurmaService).Get(Of ConfigTurmaAvaliacao)(FKTurma2)
        Dim ConfigTurma3 As ConfigTurmaAvaliacao = DirectCast(serv, InovarServices.IDadosExtraTurmaService).Get(Of ConfigTurmaAvaliacao)(FKTurma3)
        Dim feriadosAno1 = FeriadosService.DevolveFeriadosAnoLetivo(AnoLetivo1)
        Dim feriadosAno2 = FeriadosService.DevolveFeriadosAnoLetivo(AnoLetivo2)
        Dim feriadosAno3 = FeriadosService.DevolveFeriadosAnoLetivo(AnoLetivo3)

        Dim ListaDatasAno1 As New Dictionary(Of Integer, List(Of DateTime))
        ListaDatasAno1.Add(FKTurma1, GetListaDatas(ConfigTurma1))
        ListaDatasAno1.Add(FKTurma2, GetListaDatas(ConfigTurma2))
        ListaDatasAno1.Add(FKTurma3, GetListaDatas(ConfigTurma3))

        Dim fct As New List(Of DateTime)

        fct.AddRange(GetListaDatasFCT(FKTurma1, feriadosAno1))
        fct.AddRange(GetListaDatasFCT(FKTurma2, feriadosAno2))
        fct.AddRange(GetListaDatasFCT(FKTurma3, feriadosAno3))


        ' Each call gets one class's term dates, the shared FCT list and that year's holidays.
        ' Item1, Item2 and Item3 fill the first, second and third term boxes. The ContainsKey
        ' checks always succeed here because all three keys were just added.
        Dim dadosT1 = SAno.GetTotalHorasPrevistasAnoLetivoEPeriodo(If(ListaDatasAno1.ContainsKey(FKTurma1), ListaDatasAno1(FKTurma1), New List(Of DateTime)), fct, feriadosAno1)
        Dim dadosT2 = SAno.GetTotalHorasPrevistasAnoLetivoEPeriodo(If(ListaDatasAno1.ContainsKey(FKTurma2), ListaDatasAno1(FKTurma2), New List(Of DateTime)), fct, feriadosAno2)
        Dim dadosT3 = SAno.GetTotalHorasPrevistasAnoLetivoEPeriodo(If(ListaDatasAno1.ContainsKey(FKTurma3), ListaDatasAno1(FKTurma3), New List(Of DateTime)), fct, feriadosAno3)
        '####################
        ' ano 1
        '###################
        Me.txt1PAno1Prev.Text = (dadosT1).Item1
        Me.txt2PAno1Prev.Text = (dadosT1).Item2
        Me.txt3PAno1Prev.Text = dadosT1.Item3
        '####################
        ' ano 2
        '###################
        Me.txt1PAno2Prev.Text = (dadosT2).Item1
        Me.txt2PAno2Prev.Text = (dadosT2).Item2
        Me.txt3PAno2Prev.Text = dadosT2.Item3
        '####################
        ' ano 3
        '###################
        Me.txt1PAno3Prev.Text = (dadosT3).Item1
        Me.txt2PAno3Prev.Text = (dadosT3).Item2
        Me.txt3PAno3Prev.Text = dadosT3.Item3

        Return
    End Sub
    ''' <summary>
    ''' Expands every FCT period of the class into single dates and keeps only weekdays that are not
    ''' holidays. For example, a period from a Friday to the next Tuesday with that Monday a holiday
    ''' yields the Friday and the Tuesday.
    ''' </summary>
    Private Function GetListaDatasFCT(FKTurma As Integer, DictFeriados As Dictionary(Of DateTime, String)) As List(Of DateTime)

        ' Dates equal to this default, compared without their time part, count as not filled in.
        Dim dataDefaultNull As DateTime = New DateTime(1900, 1, 1)

        Dim DateNulllimit As Date = dataDefaultNull.Date

        Dim resPeriodosFCT = ProfissionalPeriodosFCTService.DaPeriodosFCTDaTurma(FKTurma)

        Dim listaDatas As New List(Of DateTime)

        For Each periodoFCT In resPeriodosFCT.Keys


            Dim dataI As Date = resPeriodosFCT(periodoFCT).Item1.Date
            Dim dataF As Date = resPeriodosFCT(periodoFCT).Item2.Date
            ' A period with either end unset is skipped. A period whose start is after its end
            ' adds nothing, because the While test fails at once.
            If dataI = DateNulllimit OrElse dataF = DateNulllimit Then Continue For ' se as datas não estiverem preenchidas passa ao prox.

            Dim dataP As Date = dataI
            While dataP <= dataF
                Dim curDay As DayOfWeek = dataP.DayOfWeek
                ' dataP has no time part, so a holiday matches only if its dictionary key is also
                ' at midnight.
                If curDay = DayOfWeek.Saturday OrElse curDay = DayOfWeek.Sunday OrElse DictFeriados.ContainsKey(dataP) Then
                    'a data actual é Sabado ou domingo, logo, passar ao prox. dia
                    dataP = dataP.AddDays(1)
                    Continue While
                End If
                listaDatas.Add(dataP)
                dataP = dataP.AddDays(1)
            End While
        Next

        Return listaDatas

    End Function
    ''' <summary>
    ''' Returns the six term bounds with their time dropped, always in the order start and end of
    ''' term 1, then term 2, then term 3.
    ''' </summary>
    Private Function GetListaDatas(T As ConfigTurmaAvaliacao) As List(Of DateTime)
        Return {T.Inicio1P.Date, T.Fim1P.Date, T.Inicio2P.Date, T.Fim2P.Date, T.Inicio3P.Date, T.Fim3P.Date}.ToList()
    End Function
    ''' <summary>
    ''' Reads nine entered and nine expected hour values and writes expected minus entered to the
    ''' matching Falta box. Any box that is not numeric counts as 0. The result can be negative: 120
    ''' expected and 135 entered gives -15.
    ''' </summary>
    Private Sub CalculaHorasEmFalta()
        'textos
        Dim horas1PAno1 As Double = 0
        Dim horas2PAno1 As Double = 0
        Dim horas3PAno1 As Double = 0
        Dim horas1PAno2 As Double = 0
        Dim horas2PAno2 As Double = 0
        Dim horas3PAno2 As Double = 0
        Dim horas1PAno3 As Double = 0
        Dim horas2PAno3 As Double = 0
        Dim horas3PAno3 As Double = 0
        'Prev
        Dim prev1PAno1 As Double = 0
        Dim prev2PAno1 As Double = 0
        Dim prev3PAno1 As Double = 0
        Dim prev1PAno2 As Double = 0
        Dim prev2PAno2 As Double = 0
        Dim prev3PAno2 As Double = 0
        Dim prev1PAno3 As Double = 0
        Dim prev2PAno3 As Double = 0
        Dim prev3PAno3 As Double = 0

        ' The IsNumeric guard keeps CDbl from throwing on empty or non-numeric text.
        If IsNumeric(Me.txt1PAno1.Text) Then horas1PAno1 = CDbl(Me.txt1PAno1.Text)
        If IsNumeric(Me.txt2PAno1.Text) Then horas2PAno1 = CDbl(Me.txt2PAno1.Text)
        If IsNumeric(Me.txt3PAno1.Text) Then horas3PAno1 = CDbl(Me.txt3PAno1.Text)
        If IsNumeric(Me.txt1PAno2.Text) Then horas1PAno2 = CDbl(Me.txt1PAno2.Text)
        If IsNumeric(Me.txt2PAno2.Text) Then horas2PAno2 = CDbl(Me.txt2PAno2.Text)
        If IsNumeric(Me.txt3PAno2.Text) Then horas3PAno2 = CDbl(Me.txt3PAno2.Text)
        If IsNumeric(Me.txt1PAno3.Text) Then horas1PAno3 = CDbl(Me.txt1PAno3.Text)
        If IsNumeric(Me.txt2PAno3.Text) Then horas2PAno3 = CDbl(Me.txt2PAno3.Text)
        If IsNumeric(Me.txt3PAno3.Text) Then horas3PAno3 = CDbl(Me.txt3PAno3.Text)
        If IsNumeric(Me.txt1PAno1Prev.Text) Then prev1PAno1 = CDbl(Me.txt1PAno1Prev.Text)
        If IsNumeric(Me.txt2PAno1Prev.Text) Then prev2PAno1 = CDbl(Me.txt2PAno1Prev.Text)
        If IsNumeric(Me.txt3PAno1Prev.Text) Then prev3PAno1 = CDbl(Me.txt3PAno1Prev.Text)
        If IsNumeric(Me.txt1PAno2Prev.Text) Then prev1PAno2 = CDbl(Me.txt1PAno2Prev.Text)
        If IsNumeric(Me.txt2PAno2Prev.Text) Then prev2PAno2 = CDbl(Me.txt2PAno2Prev.Text)
        If IsNumeric(Me.txt3PAno2Prev.Text) Then prev3PAno2 = CDbl(Me.txt3PAno2Prev.Text)
        If IsNumeric(Me.txt1PAno3Prev.Text) Then prev1PAno3 = CDbl(Me.txt1PAno3Prev.Text)
        If IsNumeric(Me.txt2PAno3Prev.Text) Then prev2PAno3 = CDbl(Me.txt2PAno3Prev.Text)
        If IsNumeric(Me.txt3PAno3Prev.Text) Then prev3PAno3 = CDbl(Me.txt3PAno3Prev.Text)

        ' The Double is converted to text by implicit conversion, so its format follows the
        ' current culture.
        Me.txt1PAno1Falta.Text = prev1PAno1 - horas1PAno1
        Me.txt2PAno1Falta.Text = prev2PAno1 - horas2PAno1
        Me.txt3PAno1Falta.Text = prev3PAno1 - horas3PAno1

        Me.txt1PAno2Falta.Text = prev1PAno2 - horas1PAno2
        Me.txt2PAno2Falta.Text = prev2PAno2 - horas2PAno2
        Me.txt3PAno2Falta.Text = prev3PAno2 - horas3PAno2

        Me.txt1PAno3Falta.Text = prev1PAno3 - horas1PAno3
        Me.txt2PAno3Falta.Text = prev2PAno3 - horas2PAno3
        Me.txt3PAno3Falta.Text = prev3PAno3 - horas3PAno3
    End Sub

    ''' <summary>
    ''' Clears the grid and adds one row per offered course for the stored school year. The row Tag
    ''' keeps the DTOCursosOferecidos, which the click handler and FillControlos read back.
    ''' </summary>
    Private Sub FillDGSeleccaoCursoCurriculo()
        Me.Cursor = Cursors.WaitCursor
        DGSeleccaoCursoCurriculo.Clear()

        Dim lst = sCurso.PreencheCursosDisponiveis(_AnoLetivo, 1, 2, myApp.Config_profissional.AnoCurricular123)

        For Each reg In lst

            Dim Turma As String = ""
            ' Takes the class name of the first year whose text equals the current school year. If
            ' no year matches, the name stays empty.
            Select Case True
                Case reg.Ano1Texto = _AnoLetivoTexto
                    Turma = reg.Nome_Turma1
                Case reg.Ano2Texto = _AnoLetivoTexto
                    Turma = reg.Nome_Turma2
                Case reg.Ano3Texto = _AnoLetivoTexto
                    Turma = reg.Nome_Turma3
            End Select


            Dim anolec As String = ""
            ' With no third year, the label is the first four characters of Ano1Texto followed by
            ' "/". Otherwise the first four characters of Ano3Texto are converted with CInt and
            ' increased by 1, so 1000 and 1002 give "1000/1003". Non-numeric characters there make
            ' CInt throw.
            If reg.Ano3Texto = "" Then
                anolec = Mid(reg.Ano1Texto, 1, 4) & "/"
            Else
                anolec = Mid(reg.Ano1Texto, 1, 4) & "/" & (CInt(Mid(reg.Ano3Texto, 1, 4)) + 1)
            End If
            Me.DGSeleccaoCursoCurriculo.Rows.Add({reg.Nome & " - " & Turma & " (" & anolec & ")", anolec})

            Dim Grow As DataGridViewRow = DGSeleccaoCursoCurriculo.LastRow
            ' The wrap mode and row resizing are applied again on every pass of the loop, after
            ' each new row.
            Me.DGSeleccaoCursoCurriculo.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.True
            Me.DGSeleccaoCursoCurriculo.AutoResizeRows()
            Grow.Tag = reg
        Next

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Header clicks have row index -1 and are ignored. Otherwise the clicked course's disciplines
    ''' are loaded into _ListaD, the discipline panel is hidden and the planning combo is refilled
    ''' for the course's three classes.
    ''' </summary>
    Private Sub DGSeleccaoCursoCurriculo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGSeleccaoCursoCurriculo.CellClick

        If e.RowIndex = -1 Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim cursoSelecionado As DTOCursosOferecidos = DGSeleccaoCursoCurriculo.Rows(e.RowIndex).Tag

        _ListaD = sCurso.PreencheDisciplinasCursoDisponivel(cursoSelecionado.PK_Turma1, cursoSelecionado.PK_Turma2, cursoSelecionado.PK_Turma3)

        ClearDisciplinas()

        Me.flpListaDisciplinas.Visible = False
        FillComboPlanificacoes(cursoSelecionado.PK_Turma1, cursoSelecionado.PK_Turma2, cursoSelecionado.PK_Turma3)

        ' A count of 1 means only the new-planning row exists, so it is selected automatically.
        If cmbPlanificacao.Items.Count = 1 Then cmbPlanificacao.SelectedValue = 0


        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Replaces the discipline panel for the course in the grid's current row. Technical base
    ''' disciplines are skipped. For a new planning (key 0), modules come from sModulo, but only for
    ''' curricular matrices listed in LpksMatrizNovas. For a saved planning, the saved modules of
    ''' each matrix are used. Matrices with nothing saved are loaded from sModulo only if listed in
    ''' LpksMatrizNovas.
    ''' </summary>
    Private Sub FillControlos(ByVal PKPlanificacao As Integer, ByVal LpksMatrizNovas As List(Of Integer))

        Me.Cursor = Cursors.WaitCursor

        ' The controls are copied to a list first, so disposing them does not walk the panel's
        ' live collection. Cast throws if the panel holds a control of another type.
        For Each item As ListaDisciplina In Me.flpListaDisciplinas.Controls.Cast(Of ListaDisciplina)().ToList()
            item.Dispose()
        Next

        ClearDisciplinas()
        Me.flpListaDisciplinas.Controls.Clear()
        Me.flpListaDisciplinas.Visible = True
        ' Needs a current row in the grid; if there is none, CurrentRow is Nothing and reading Tag
        ' fails.
        Dim curso As DTOCursosOferecidos = DGSeleccaoCursoCurriculo.CurrentRow.Tag
        Dim HorasDefinidas As New Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))

        If Not PKPlanificacao = 0 Then HorasDefinidas = sCursoNew.GetPlanificacaoCursoHoras(PKPlanificacao)

        For Each regD In Me._ListaD

            If Me._ListaPKDiscTecnica.Contains(regD.Fk_Disciplina) Then Continue For

            Dim ListaModulos As New List(Of DTOModuloDisciplinaConfigAnoPeriodo)

            If PKPlanificacao = 0 Then
                ListaModulos = sModulo.GetListaModulosParaPlanificacaoCurso(curso.PK_Turma1, curso.PK_Turma2, curso.PK_Turma3, regD.Fk_Disciplina, regD.IDMatrizCurricular, myApp.Config_profissional.OrdemNaturalModulos)
                If Not LpksMatrizNovas.Contains(regD.IDMatrizCurricular) Then Continue For
            Else
                If HorasDefinidas.ContainsKey(regD.IDMatrizCurricular) Then
                    ListaModulos = HorasDefinidas(regD.IDMatrizCurricular)
                Else
                    If Not LpksMatrizNovas.Contains(regD.IDMatrizCurricular) Then
                        Continue For
                    Else
                        ListaModulos = sModulo.GetListaModulosParaPlanificacaoCurso(curso.PK_Turma1, curso.PK_Turma2, curso.PK_Turma3, regD.Fk_Disciplina, regD.IDMatrizCurricular, myApp.Config_profissional.OrdemNaturalModulos)
                    End If
                End If
            End If

            ' Disciplines with no modules get no control.
            If ListaModulos.Count = 0 Then Continue For

            Dim disc As New ListaDisciplina
            disc.Tag = regD.IDMatrizCurricular

            ' Each module selection in a discipline control calls FillDisciplinas.
            AddHandler disc.SelecionouModulo, AddressOf FillDisciplinas

            ' Tells the control whether this matrix is in the list passed as LpksMatrizNovas.
            Dim MatrizNova As Boolean = LpksMatrizNovas.Contains(regD.IDMatrizCurricular)
            disc.PopulateForm(MatrizNova, ListaModulos, regD.NomeExtenso, curso.Ano1Texto, curso.Ano2Texto, curso.Ano3Texto)
            Me.flpListaDisciplinas.Controls.Add(disc)

        Next

        lblAno1.Text = curso.Ano1Texto
        lblAno2.Text = curso.Ano2Texto
        lblAno3.Text = curso.Ano3Texto

        ' Only a saved planning refreshes through FillDisciplinas right away and shows its last
        ' change date.
        If Not PKPlanificacao = 0 Then
            FillDisciplinas()
            lblLog.Text = "Última alteração em " & sCursoNew.GetDataAlteracaoPlanificacao(PKPlanificacao)
        End If

        Me.Cursor = Cursors.Default
    End Sub

End Class
