Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports GListViewItem = Gizmox.WebGUI.Forms.ListViewItem
Imports InovarMais.Core.Shared

''' <summary>The criteria of a regular course by semesters (CriteriosSemestres) and by subdomain (CriteriosV2).</summary>
Public Class CriteriosSemestresTests
    Implements IDisposable

    ''' <summary>
    ''' Field initialisers run before the constructor body, so this keeps the thread's culture as it
    ''' was before the constructor switches it. Dispose puts it back.
    ''' </summary>
    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test runs in pt-PT. The assertions rely
    ''' on it: dates read as dd-MM-yyyy ("01-02-2027") and decimals typed with a comma ("20,2").
    ''' </summary>
    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    ''' <summary>
    ''' Runs after each test. It restores the culture and closes every form still open, so dialogs
    ''' and screens from one test cannot be picked up by the next test's window lookups.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        ' ToList takes a copy first, because closing a form removes it from OpenForms while the
        ' loop is running.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' A 3rd cycle course (1) with Português and Matemática in the 7th year, the level's domains Conhecimentos and
    ''' Atitudes of the year (and of the one before), the instruments Teste and Trabalho, and the year organised in periods of tipo
    ''' (2: two semesters, 3: three terms, 4: four).
    ''' </summary>
    Private Sub Curso(Optional tipo As Integer = 2, Optional nivel As Integer = 4)
        ' Level 4 places the class in year 7, matching the "7.º Ano" rows the tests expect. Any
        ' other level uses year 1.
        Dim ano = If(nivel = 4, 7, 1)
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso) VALUES (101, 'Português'), (102, 'Matemática')")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, @p0, 'Ensino Básico', 2020, 2030)", nivel)
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (1, 1, 1, 2026, @p0, 'A')", ano)
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 1, 101, 1), (2, 1, 102, 2)")
        ' The cross join with the two-row subquery gives both matrix rows (Português and
        ' Matemática) a 5-hour load in every school-year name of this level and year.
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) SELECT m, PK_NomeAnoEscolar, 5 FROM NomeAnoEscolar, (SELECT 1 m UNION SELECT 2) " &
            "WHERE FK_NivelEnsino = @p0 AND Ano = @p1", nivel, ano)
        ' Both 2025 and 2026 are seeded, so the migration tests have a previous year's domains,
        ' instruments and organisation to read from.
        For Each a In {2025, 2026}
            Sql("INSERT INTO AreaParametroCurriculoDisciplina (FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao, Ordem) VALUES (1, @p1, @p0, 'CON', 'Conhecimentos', 1), (1, @p1, @p0, 'ATI', 'Atitudes', 2)", a, nivel)
            For Each i In {"Teste", "Trabalho"}
                ' The value Insere returns becomes the instrument's foreign key in the level link
                ' on the next line.
                Dim id = BaseDados.Insere("INSERT INTO InstrumentoAvaliacao (AnoLectivo, Nome) VALUES (@p0, @p1)", a, i)
                Sql("INSERT INTO InstrumentoAvaliacaoNivel (FK_Instrumento, Nivel) VALUES (@p0, @p1)", id, nivel)
            Next
            Dim org = BaseDados.Insere("INSERT INTO Organizacao (AnoLectivo, Designacao, Tipo, Disponivel) VALUES (@p0, @p1, @p2, 1)", a, tipo & " períodos", tipo)
            For p = 1 To tipo
                ' Period starts split ten months from 1 September using integer division. For tipo
                ' 2, period 2 starts (1*10)\2 = 5 months later, on 1 February. For tipo 4, the
                ' offsets are 0, 2, 5 and 7 months.
                Dim inicio = New Date(a, 9, 1).AddMonths((p - 1) * 10 \ tipo)
                ' Each period ends the day before start + 10\tipo months. For tipo 2 that gives 31
                ' January and 30 June. The short name, e.g. "2.º P2", is the column header the
                ' tests assert, so the header also shows the number of periods.
                Sql("INSERT INTO PeriodoOrganizacao (FK_Organizacao, Designacao, DesignacaoCurta, Inicio, Fim) VALUES (@p0, @p1, @p2, @p3, @p4)", org, p & ".º Período", p & ".º P" & tipo,
                    inicio.ToString("yyyy-MM-dd"), inicio.AddMonths(10 \ tipo).AddDays(-1).ToString("yyyy-MM-dd"))
            Next
        Next
    End Sub

    ''' <summary>
    ''' Opens the courses menu, selects the first (only) course and switches to the criteria tab.
    ''' Single throws unless the tab holds exactly one control of type T, so the call also checks
    ''' which criteria screen the year's organisation chose.
    ''' </summary>
    Private Shared Function Abre(Of T As SWF.Control)() As T
        Dim menu = Mostra(New MenuCursos())
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        Separador(menu, "Critérios de avaliação")
        Return menu.tabSeparadores.SelectedTab.Controls.OfType(Of T)().Single()
    End Function

    Private Shared Sub Escolhe(f As SWF.Control, texto As String)
        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGAnoDisciplina")
        ' Clicks the first cell of the first year/discipline row whose text contains the given
        ' text. First throws when no row matches.
        ClicaCelula(dg, dg.Columns(0).Name, dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).Contains(texto)).Index)
    End Sub

    ''' <summary>
    ''' Builds one string per grid row from the chosen column indexes, joined with "|" and with null
    ''' cells as empty. TrimEnd removes only whitespace, so an empty last cell keeps its separator,
    ''' as in "Trabalho|".
    ''' </summary>
    Private Shared Function Grelha(f As SWF.Control, nome As String, ParamArray colunas As Integer()) As List(Of String)
        Return Ctl(Of SWF.DataGridView)(f, nome).Rows.Cast(Of SWF.DataGridViewRow).
            Select(Function(r) String.Join("|", colunas.Select(Function(c) CStr(If(r.Cells(c).Value, ""))).ToArray()).TrimEnd()).ToList()
    End Function

    Private Shared Function Dominio(Of T As SWF.Control)(ecra As SWF.Control, nome As String) As T
        ' Domain panels sit inside pnlControls and are told apart only by their lblDominio
        ' caption. Exactly one panel of type T must carry the name.
        Return Ctl(Of SWF.Control)(ecra, "pnlControls").Controls.OfType(Of T)().Single(Function(x) Ctl(Of SWF.Label)(x, "lblDominio").Text = nome)
    End Function

    ''' <summary>Ticks instruments in the picker opened by a semester domain's "+".</summary>
    Private Shared Sub Instrumentos(dominio As SWF.Control, ParamArray nomes As String())
        Clica(dominio, "btnAdd")
        Dim j = Janela(Of JSelecionarInstrumentosDeAvaliacaoSemestre)()
        ' Instruments are matched on the text of their last subitem, so names not in the picker
        ' are ignored without error.
        For Each i In j.lvpesos.Items.Cast(Of GListViewItem)().Where(Function(x) nomes.Contains(x.SubItems(x.SubItems.Count - 1).Text))
            i.Checked = True
        Next
        ' OnClick is raised on the list only after all items are ticked and before btnGravar. The
        ' steps stay in that order.
        Invoca(j.lvpesos, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
    End Sub

    ''' <summary>Types weights, one Enter each, in the popup opened on a grid's cell.</summary>
    Private Shared Sub Pesos(dg As SWF.DataGridView, linha As Integer, coluna As String, ParamArray pesos As String())
        ' Each Enter commits one value and moves down the instrument rows. After the last row it
        ' moves to the next visible period, wrapping to the first. For example, with one row
        ' starting at dgt2P in a two-semester year, "100" then "40" give period 2 = 100 and period
        ' 1 = 40.
        ClicaCelula(dg, coluna, linha)
        Dim j = Janela(Of JInserirPesosEspecialSemestre)()
        For Each p In pesos
            Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), p)
        Next
        ' The popup stays open while values are typed and is closed here once all of them are
        ' entered.
        j.Close()
    End Sub

    <Fact>
    Public Sub OsInstrumentosDeUmDominioComDatasDeUmSemestreEPesosPorSemestreSaoGravados()
        ' Data is seeded before Sessao, so the session and the screen opened next see the course.
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre(Of CriteriosSemestres)()
        Assert.Equal({"7.º Ano   Português", "7.º Ano   Matemática"}, Grelha(ecra, "DGAnoDisciplina", 0))
        Dim d = Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos")
        Dim dg = Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao")
        ' Only visible columns whose header contains "P" count, so a two-semester year shows
        ' exactly "1.º P2" and "2.º P2".
        Assert.Equal({"1.º P2", "2.º P2"}, dg.Columns.Cast(Of SWF.DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.HeaderText.Contains("P")).Select(Function(c) c.HeaderText))
        d.txtPesoDminio.Text = "60"
        Instrumentos(d, "Teste", "Trabalho")
        ' Two values from row 0 of dgt1P fill both rows of period 1: Teste gets 70 and Trabalho
        ' gets 30. The next call does the same for period 2 with 50 and 50.
        Pesos(dg, 0, "dgt1P", "70", "30")
        Pesos(dg, 0, "dgt2P", "50", "50")
        ClicaCelula(dg, "dgtIntervaloDeDatas", 0)
        Dim datas = Janela(Of JSelecionarDatasSemestre)()
        Dim momentos = Ctl(Of SWF.ComboBox)(datas, "cmbMomentos")
        ' Chooses the moment whose dates, asserted after reopening, are the second semester built
        ' by Curso: 01-02-2027 to 30-06-2027. They apply to Teste, the row clicked.
        momentos.SelectedIndex = 2
        Clica(datas, "btnGravar")
        Clica(ecra, "btnGuardar")
        Assert.Empty(Mensagens())
        ' Expects two insert entries in the curriculum log that mention Conhecimentos.
        Assert.Equal("2", Valor("SELECT COUNT(*) FROM LogCurriculo WHERE Accao LIKE 'CRITERIOS: INSERIU%' AND Descricao LIKE '%Conhecimentos: %'"))

        ' Re-initialises and starts a new session, so the reopened screen shows what was read back
        ' from the database rather than what the previous screen held.
        ApplicationHelper.Inicia(1) : Sessao()
        ecra = Abre(Of CriteriosSemestres)()
        d = Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos")
        Assert.Equal("60", d.txtPesoDminio.Text)
        ' Trabalho got no dates, so its second cell is empty and the trailing separator remains.
        Assert.Equal({"Teste|01-02-2027 - 30-06-2027", "Trabalho|"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        ' Groups weights per instrument in key order: Teste is 70|50 and Trabalho is 30|50.
        ' printf('%g') prints whole numbers without decimals.
        Assert.Equal("70|50;30|50", Valor("SELECT group_concat(x, ';') FROM (SELECT group_concat(printf('%g', p.Peso), '|') x FROM PesoInstrumentoCriterioSemestre p " &
                                          "WHERE p.Periodo <= 2 GROUP BY p.FK_InstrumentoCriterio ORDER BY p.FK_InstrumentoCriterio)"))
    End Sub

    <Fact>
    Public Sub UmInstrumentoGravadoSoComPesoNoPrimeiroSemestreRecebePesoNoSegundoEOSeguinteVoltaAoPrimeiro()
        ' No Sessao yet: the criterion is first stored through the service layer, with
        ' Conhecimentos at 100 and Teste weighted only in period 1.
        Ambiente.Novo() : Curso()
        Dim org = CInt(Valor("SELECT PK_Organizacao FROM Organizacao WHERE AnoLectivo = 2026"))
        Dim criterio = InovarServices.Semestres.Criterios.Service.Get(1, 2026, org, AppItem.DesempenhoREF).First(Function(x) x.IDDisciplina = 101)
        Dim conhecimentos = criterio.Dominios.First(Function(x) x.Dominio = "Conhecimentos")
        conhecimentos.Peso = 100
        conhecimentos.Instrumentos.Add(New InovarDal.IdentOrmModel.CriteriosSemestre.InstrumentosCriteriosSemestre With {.AnoLetivo = 2026, .Instrumento = "Teste",
            .CodigoIntrumento = Valor("SELECT CodigoInstrumento FROM InstrumentoAvaliacao WHERE AnoLectivo = 2026 AND Nome = 'Teste'"),
            .Pesos = {New InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre With {.Periodo = 1, .Peso = 100}}.ToList()})
        InovarServices.Semestres.Criterios.Service.Save({criterio}, "admin")
        Sessao()
        Dim ecra = Abre(Of CriteriosSemestres)()
        Dim dg = Ctl(Of SWF.DataGridView)(Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos"), "DGInstrumentosDeAvaliacao")
        ' Starting at period 2 in the one-row grid, "100" fills period 2 and "40" wraps back to
        ' period 1, replacing the 100 saved earlier.
        Pesos(dg, 0, "dgt2P", "100", "40")
        Clica(ecra, "btnGuardar")
        Assert.Equal("1:40 2:100", Valor("SELECT group_concat(Periodo || ':' || printf('%g', Peso), ' ') FROM (SELECT * FROM PesoInstrumentoCriterioSemestre ORDER BY Periodo)"))
        ' The save still raises this warning, which is consumed here after the stored weights have
        ' been checked.
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
    End Sub

    ''' <summary>Português's criteria: Conhecimentos 100% with Teste, 100% of the domain in each semester.</summary>
    Private Shared Function CriteriosDePortugues() As CriteriosSemestres
        ' Fills Português's Conhecimentos without clicking btnGuardar. Callers decide what happens
        ' to the unsaved criteria.
        Dim ecra = Abre(Of CriteriosSemestres)()
        Dim d = Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos")
        d.txtPesoDminio.Text = "100"
        Instrumentos(d, "Teste")
        Pesos(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), 0, "dgt1P", "100")
        Pesos(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), 0, "dgt2P", "100")
        Return ecra
    End Function

    <Fact>
    Public Sub OsCriteriosDeUmaDisciplinaSaoCopiadosParaOutras()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = CriteriosDePortugues()
        Clica(ecra, "btnCopiar")
        Dim j = Janela(Of JCopiarParaSemestres)()
        Dim itens = j.lvAnosDisciplinas.Items.Cast(Of GListViewItem).ToList()
        ' The copy list offers only the other discipline. Its last subitem is trimmed and each run
        ' of three spaces is reduced to one before the comparison.
        Assert.Equal({"7.º Ano  Matemática  Ensino Básico"}, itens.Select(Function(x) x.SubItems(x.SubItems.Count - 1).Text.Trim().Replace("   ", " ")))
        itens(0).Checked = True
        Invoca(j.lvAnosDisciplinas, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
        ' A successful copy hides the dialog.
        Assert.False(j.Visible)
        Escolhe(ecra, "Matemática")
        Dim d = Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos")
        Assert.Equal("100", d.txtPesoDminio.Text)
        Assert.Equal({"Teste"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0))
        ' Expects two stored criteria of origin DesempenhoREF after the copy, with the course
        ' holding two disciplines.
        Assert.Equal("2", Valor("SELECT COUNT(*) FROM CriteriosSemestre WHERE AplicacaoOrigem = 'DesempenhoREF'"))
    End Sub

    ''' <summary>Types the column's values (from the first row) in the intervals' entry box.</summary>
    Private Shared Sub Intervalos(j As SWF.Form, coluna As String, ParamArray valores As String())
        ' Clicks the first row of the chosen column. Each value is then committed with a simulated
        ' Enter key press, which moves down the level rows, so five values fill levels 1 to 5.
        ClicaCelula(Ctl(Of SWF.DataGridView)(j, "DGIntevalosNiveis"), coluna, 0)
        Dim caixa = Janela(Of JInserirPesosDecimaisSemestres)()
        For Each v In valores
            caixa.txtPeso.Text = v
            Invoca(caixa.txtPeso, "OnKeyDown", New SWF.KeyEventArgs(SWF.Keys.Enter))
        Next
        caixa.Close()
    End Sub

    <Fact>
    Public Sub OsIntervalosDosNiveisSaoGravados()
        Ambiente.Novo() : Curso() : Sessao()
        Clica(Abre(Of CriteriosSemestres)(), "btnDefinirIntevalos")
        Dim j = Janela(Of JDefinirIntervalosSemestres)()
        ' Starts and ends are typed in two passes, giving the levels 0-19, 20-49, 50-69, 70-89 and
        ' 90-100.
        Intervalos(j, "dgtInicio", "0", "20", "50", "70", "90")
        Intervalos(j, "dgtFim", "19", "49", "69", "89", "100")
        Clica(j, "btnGravar")
        Assert.Empty(Mensagens())
        Assert.Equal("1:0-19 2:20-49 3:50-69 4:70-89 5:90-100", Valor("SELECT group_concat(Nivel || ':' || Inicio || '-' || Fim, ' ') FROM (SELECT * FROM CorrespondenciaNiveis WHERE IDCurriculo = 1 AND AnoLetivo = 2026 ORDER BY Nivel)"))
    End Sub

    <Fact>
    Public Sub IntervalosQueSeIntersetamOuVaziosNaoSaoGravados()
        Ambiente.Novo() : Curso() : Sessao()
        Clica(Abre(Of CriteriosSemestres)(), "btnDefinirIntevalos")
        Dim j = Janela(Of JDefinirIntervalosSemestres)()
        ' Three starts but only two ends: 0-20 and 20-49 share 20, and the third level has no end.
        ' Both the overlap and the empty-interval message are expected.
        Intervalos(j, "dgtInicio", "0", "20", "50")
        Intervalos(j, "dgtFim", "20", "49")
        Clica(j, "btnGravar")
        Dim m = Mensagem("Os intervalos das menções não se podem intersetar.")
        Assert.Contains("-Intervalos vazios", m)
        ' The dialog stays open after a refused save, so the same window is reused below.
        Assert.True(j.Visible)
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM CorrespondenciaNiveis"))
        ' Decimal ranges that share only a fraction (0 to 20,5 and 20,2 to 49) intersect too.
        Intervalos(j, "dgtInicio", "0", "20,2", "50", "70", "90")
        Intervalos(j, "dgtFim", "20,5", "49", "69", "89", "100")
        Clica(j, "btnGravar")
        Mensagem("Os intervalos das menções não se podem intersetar.")
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM CorrespondenciaNiveis"))
    End Sub

    <Fact>
    Public Sub UmaMudancaDeOrganizacaoGravaADisciplinaDaPrimeiraLinhaCujosDominiosMostra()
        Ambiente.Novo() : Curso()
        ' Adds a second two-semester organisation for 2026, so the screen's organisation combo has
        ' another choice.
        Dim org = BaseDados.Insere("INSERT INTO Organizacao (AnoLectivo, Designacao, Tipo, Disponivel) VALUES (2026, 'Semestres B', 2, 1)")
        Sql("INSERT INTO PeriodoOrganizacao (FK_Organizacao, Designacao, DesignacaoCurta, Inicio, Fim) VALUES (@p0, '1.º Semestre', '1.º S', '2026-09-01', '2027-01-31'), " &
            "(@p0, '2.º Semestre', '2.º S', '2027-02-01', '2027-06-30')", org)
        Sessao()
        Dim ecra = Abre(Of CriteriosSemestres)()
        ' Matemática is selected first. After the organisation change, the criterion saved with
        ' weight 60 is expected to be Português's (discipline 101), the first row.
        Escolhe(ecra, "Matemática")
        Ctl(Of SWF.ComboBox)(ecra, "cmbOrganizacao").SelectedValue = org
        Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos").txtPesoDminio.Text = "60"
        Clica(ecra, "btnGuardar")
        Assert.Equal("101", Valor("SELECT group_concat(c.IDDisciplina) FROM CriteriosSemestre c JOIN DominiosCriteriosSemestre d ON d.FK_Criterio = c.PK_Criterio " &
                                  "WHERE c.IDOrganizacao = @p0 AND d.Peso = 60", org))
    End Sub

    <Fact>
    Public Sub OsCriteriosDoAnoAnteriorSaoRecuperadosComOsDominiosEInstrumentosMapeados()
        Ambiente.Novo() : Curso()
        ' Renames this year's Atitudes to Valores and Trabalho to "Trabalho prático", so 2025's
        ' names no longer match 2026's and must be mapped.
        Sql("UPDATE AreaParametroCurriculoDisciplina SET Descricao = 'Valores' WHERE AnoLectivo = 2026 AND Descricao = 'Atitudes'")
        Sql("UPDATE InstrumentoAvaliacao SET Nome = 'Trabalho prático' WHERE AnoLectivo = 2026 AND Nome = 'Trabalho'")
        Dim org2025 = CInt(Valor("SELECT PK_Organizacao FROM Organizacao WHERE AnoLectivo = 2025"))
        Dim anterior = InovarServices.Semestres.Criterios.Service.Get(1, 2025, org2025, AppItem.DesempenhoREF).First(Function(x) x.IDDisciplina = 101)
        For Each d In anterior.Dominios
            ' In 2025, Conhecimentos gets 70 with Teste and Atitudes gets 30 with Trabalho. Each
            ' is dated 1 September 2025 to 31 January 2026 with weight 100 in period 1.
            Dim nome = If(d.Dominio = "Conhecimentos", "Teste", "Trabalho")
            d.Peso = If(d.Dominio = "Conhecimentos", 70, 30)
            d.Instrumentos.Add(New InovarDal.IdentOrmModel.CriteriosSemestre.InstrumentosCriteriosSemestre With {.AnoLetivo = 2025, .Instrumento = nome,
                .CodigoIntrumento = Valor("SELECT CodigoInstrumento FROM InstrumentoAvaliacao WHERE AnoLectivo = 2025 AND Nome = @p0", nome),
                .DataInico = New Date(2025, 9, 1), .DataFim = New Date(2026, 1, 31),
                .Pesos = {New InovarDal.IdentOrmModel.CriteriosSemestre.PesoIntrumentoPeridoSemestre With {.Periodo = 1, .Peso = 100}}.ToList()})
        Next
        InovarServices.Semestres.Criterios.Service.Save({anterior}, "admin")
        Sessao()

        Dim ecra = Abre(Of CriteriosSemestres)()
        ' In this setup the migrate button is visible.
        Assert.True(ecra.btnMigrar.Visible)
        Clica(ecra, "btnMigrar")
        Dim jd = Janela(Of JMapearDominiosSemestre)()
        ' The domain map lists 2025's domains. Only Atitudes, row 1, is mapped, to this year's
        ' Valores by its key.
        Assert.Equal({"Conhecimentos", "Atitudes"}, Grelha(jd, "DGIntevalosNiveis", 0))
        Ctl(Of SWF.DataGridView)(jd, "DGIntevalosNiveis").Rows(1).Cells("dgtComboDominios").Value = CInt(Valor("SELECT PK_AreaParametroCurriculoDisciplina FROM AreaParametroCurriculoDisciplina WHERE AnoLectivo = 2026 AND Descricao = 'Valores'"))
        Clica(jd, "btnGravar")
        Dim ji = Janela(Of JMapearInstrumentosSemestre)()
        Assert.Equal({"Teste", "Trabalho"}, Grelha(ji, "DG", 0))
        ' Trabalho's row is given 9999. The checks below expect Trabalho to reach 2026 under its
        ' own name, joined to a 2026 instrument named Trabalho.
        Ctl(Of SWF.DataGridView)(ji, "DG").Rows(1).Cells("dgtComboDominios").Value = 9999
        Clica(ji, "btnGravar")

        ' After a migration the button is hidden.
        Assert.False(ecra.btnMigrar.Visible)
        ' Migrated dates move forward one year: 01-09-2025 to 31-01-2026 becomes 01-09-2026 to
        ' 31-01-2027.
        Assert.Equal({"Teste|01-09-2026 - 31-01-2027"}, Grelha(Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos"), "DGInstrumentosDeAvaliacao", 0, 1))
        Dim valores = Dominio(Of CriteriosDominioSemestre)(ecra, "Valores")
        Assert.Equal("30", valores.txtPesoDminio.Text)
        Assert.Equal({"Trabalho"}, Grelha(valores, "DGInstrumentosDeAvaliacao", 0))
        Assert.Equal("Trabalho", Valor("SELECT i.Instrumento FROM InstrumentosCriteriosSemestre i JOIN InstrumentoAvaliacao a ON a.CodigoInstrumento = i.CodigoIntrumento WHERE a.AnoLectivo = 2026 AND i.AnoLetivo = 2026 AND a.Nome = 'Trabalho'"))
    End Sub

    ''' <summary>The course (a year organised in terms, or in tipo periods) with criteria by subdomain, the subdomains Compreensão, Expressão and Oralidade.</summary>
    Private Sub CursoV2(Optional nivel As Integer = 4, Optional tipo As Integer = 3)
        ' Argument order differs: CursoV2 takes the level first but Curso takes the period type
        ' first. The default of 3 builds a year in terms.
        Curso(tipo, nivel)
        ' A CriteriosV2AnoLetivo row for 2026 is what makes the criteria tab show CriteriosV2.
        Sql("INSERT INTO CriteriosV2AnoLetivo (AnoLetivo) VALUES (2026)")
        Sql("INSERT INTO SubDominio (PK_SubDominio, Designacao) VALUES (1, 'Compreensão'), (2, 'Expressão'), (3, 'Oralidade')")
    End Sub

    ''' <summary>Ticks subdomains in the dialog opened by a domain's "Adicionar subdomínio".</summary>
    Private Shared Sub Subdominios(dominio As SWF.Control, ParamArray nomes As String())
        Clica(dominio, "btnAdd")
        Dim j = Janela(Of JAddSubdominio)()
        ' Ticks the checkbox in column 0 of each row whose column 1 holds one of the names.
        For Each r In Ctl(Of SWF.DataGridView)(j, "DG").Rows.Cast(Of SWF.DataGridViewRow).Where(Function(x) nomes.Contains(CStr(x.Cells(1).Value)))
            r.Cells(0).Value = True
        Next
        Clica(j, "btnGravar")
    End Sub

    ''' <summary>Conhecimentos of Português with Compreensão (60% in the 1st term, 50% in the 2nd) and Expressão (40%, 50%), saved.</summary>
    Private Shared Function CriteriosV2DePortugues() As CriteriosV2
        Dim ecra = Abre(Of CriteriosV2)()
        Dim d = Dominio(Of CriteriosDominioV2)(ecra, "Conhecimentos")
        Subdominios(d, "Compreensão", "Expressão")
        Pesos(Ctl(Of SWF.DataGridView)(d, "DG"), 0, "dgt1P", "60", "40")
        Pesos(Ctl(Of SWF.DataGridView)(d, "DG"), 0, "dgt2P", "50", "50")
        ' Unlike CriteriosDePortugues, this one saves before returning.
        Clica(ecra, "btnGuardar")
        Return ecra
    End Function

    <Fact>
    Public Sub OsSubdominiosDeUmDominioComPesosPorPeriodoSaoGravados()
        Ambiente.Novo() : CursoV2() : Sessao()
        CriteriosV2DePortugues()
        Assert.Empty(Mensagens())
        ' The underscore in the LIKE pattern matches any one character between the domain name and
        ' the space.
        Assert.Equal("2", Valor("SELECT COUNT(*) FROM LogCurriculo WHERE Accao LIKE 'CRITERIOS: INSERIU%' AND Descricao LIKE '%Português » Conhecimentos: _ %'"))

        ApplicationHelper.Inicia(1) : Sessao()
        Dim d = Dominio(Of CriteriosDominioV2)(Abre(Of CriteriosV2)(), "Conhecimentos")
        ' Columns 0, 2 and 3 are the subdomain, period 1 and period 2 after reopening.
        Assert.Equal({"Compreensão|60|50", "Expressão|40|50"}, Grelha(d, "DG", 0, 2, 3))
        Assert.Equal({"1.º P3", "2.º P3", "3.º P3"}, Ctl(Of SWF.DataGridView)(d, "DG").Columns.Cast(Of SWF.DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.HeaderText.Contains("P")).Select(Function(c) c.HeaderText))
        ' The period 1 total is 60 + 40 = 100.
        Assert.Equal("100", Ctl(Of SWF.Label)(d, "lblSumPeriodoUm").Text)
    End Sub

    <Fact>
    Public Sub NumAnoDeSemestresOsPesosSeguidosVoltamAoPrimeiroSemestreENaoAPeriodosEscondidos()
        Ambiente.Novo() : CursoV2(tipo:=2) : Sessao()
        Dim ecra = Abre(Of CriteriosV2)()
        Dim d = Dominio(Of CriteriosDominioV2)(ecra, "Conhecimentos")
        Subdominios(d, "Compreensão")
        ' In a two-semester year the third Enter wraps to semester 1 rather than to a hidden third
        ' period: 10 goes to P1, 20 to P2, then 30 overwrites P1.
        Pesos(Ctl(Of SWF.DataGridView)(d, "DG"), 0, "dgt1P", "10", "20", "30")
        Assert.Equal({"Compreensão|30|20"}, Grelha(d, "DG", 0, 2, 3))
        Clica(ecra, "btnGuardar")
        ' Rows with zero weight are left out, leaving only the two semesters.
        Assert.Equal("1:30 2:20", Valor("SELECT group_concat(Periodo || ':' || printf('%g', Peso), ' ') FROM (SELECT * FROM PesoCriterioV2 WHERE Peso > 0 ORDER BY Periodo)"))
    End Sub

    <Fact>
    Public Sub PesosDosSubdominiosAcimaDe100PorCentoSaoRecusados()
        Ambiente.Novo() : CursoV2() : Sessao()
        Dim d = Dominio(Of CriteriosDominioV2)(Abre(Of CriteriosV2)(), "Atitudes")
        Subdominios(d, "Compreensão", "Expressão")
        ' 60 + 50 = 110% in period 1 is refused. The second value is not kept, so Expressão stays
        ' empty.
        Pesos(Ctl(Of SWF.DataGridView)(d, "DG"), 0, "dgt1P", "60", "50")
        Mensagem("O somatório do peso dos subdomínios não pode ultrapassar os 100%.")
        Assert.Equal({"Compreensão|60", "Expressão|"}, Grelha(d, "DG", 0, 2))
    End Sub

    <Fact>
    Public Sub UmSubdominioEmUsoNaoEApagadoEOsOutrosSaoNaHora()
        Ambiente.Novo() : CursoV2() : Sessao()
        Dim ecra = CriteriosV2DePortugues()
        ' A student evaluation on Compreensão (subdomain 1) puts it in use.
        Sql("INSERT INTO AvaliacaoSubDominio (FK_CriterioV2, FK_Aluno, Valor) SELECT PK_CriterioV2, 1, 80 FROM CriterioV2 WHERE IDSubDominio = 1")
        Dim d = Dominio(Of CriteriosDominioV2)(ecra, "Conhecimentos")
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DG"), "dgcApagar", 0)
        Mensagem("Este subdomínio encontra-se em uso, pelo que não pode ser apagado.")
        ' Expressão, which is not in use, is removed once the prompt is answered Yes. The query
        ' below shows it gone from CriterioV2 without clicking btnGuardar.
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DG"), "dgcApagar", 1)
        Mensagem("Deseja remover o subdomínio selecionado?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        Assert.Equal({"Compreensão"}, Grelha(d, "DG", 0))
        Assert.Equal("1", Valor("SELECT group_concat(IDSubDominio) FROM CriterioV2"))
    End Sub

    <Fact>
    Public Sub OsCriteriosPorSubdominioSaoCopiadosParaOutraDisciplina()
        Ambiente.Novo() : CursoV2() : Sessao()
        Dim ecra = CriteriosV2DePortugues()
        Clica(ecra, "btnCopiar")
        Dim j = Janela(Of JCopyCriteriosV2)()
        Dim lista = Ctl(Of SWF.ListView)(j, "lvAnosDisciplinas")
        Assert.Equal({"7.º Ano  Matemática"}, lista.Items.Cast(Of SWF.ListViewItem).Select(Function(x) x.Text))
        ' Saving with nothing ticked is refused with a message before a row is ticked.
        Clica(j, "btnGravar")
        Mensagem("Tem que selecionar pelo menos um registo.")
        lista.Items(0).Checked = True
        Clica(j, "btnGravar")
        Escolhe(ecra, "Matemática")
        Assert.Equal({"Compreensão|60|50", "Expressão|40|50"}, Grelha(Dominio(Of CriteriosDominioV2)(ecra, "Conhecimentos"), "DG", 0, 2, 3))
    End Sub

    <Fact>
    Public Sub AOrdemDasDisciplinasMudadaEAOrdemDosCriterios()
        Ambiente.Novo() : CursoV2() : Sessao()
        Assert.Equal({"7.º Ano   Português", "7.º Ano   Matemática"}, Grelha(Abre(Of CriteriosV2)(), "DGAnoDisciplina", 0))
        ' JOrdenacao is filled with Populate after ShowDialog returns. Setting the first row's
        ' order to 3 puts Português after Matemática.
        Using j As New JOrdenacao
            j.ShowDialog()
            j.Populate(1)
            Dim dg = Ctl(Of SWF.DataGridView)(j, "DG")
            dg.Rows(0).Cells("dgtOrdem").Value = 3
            Clica(j, "BtGravar")
        End Using
        Assert.Equal({"7.º Ano   Matemática", "7.º Ano   Português"}, Grelha(Abre(Of CriteriosV2)(), "DGAnoDisciplina", 0))
    End Sub

    <Fact>
    Public Sub OsIntervalosQualitativosSaoGravados()
        ' The named argument is the level, so this is level 2 with the default three terms, and
        ' the qualitative notes below are for level 2.
        Ambiente.Novo() : CursoV2(2)
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, Ordem) VALUES (1, 2, 'I', 'Insuficiente', 1), (1, 2, 'S', 'Suficiente', 2), (1, 2, 'B', 'Bom', 3)")
        Sessao()
        Clica(Abre(Of CriteriosV2)(), "btnDefinirIntevalos")
        Dim j = Janela(Of JDefinirIntervalosQualitativo)()
        Assert.Equal({"Insuficiente", "Suficiente", "Bom"}, Grelha(j, "DGIntevalosNiveis", 0))
        Intervalos(j, "dgtInicio", "0", "50", "70")
        Intervalos(j, "dgtFim", "49", "69", "100")
        Clica(j, "btnGravar")
        Assert.Empty(Mensagens())
        ' Ordering by Inicio cast to integer keeps the text values in numeric order.
        Assert.Equal("Insuficiente:0-49 Suficiente:50-69 Bom:70-100", Valor("SELECT group_concat(Nivel || ':' || Inicio || '-' || Fim, ' ') FROM (SELECT * FROM CorrespondenciaNiveisQualit WHERE IDCurriculo = 1 AND AnoLetivo = 2026 ORDER BY CAST(Inicio AS INTEGER))"))
    End Sub

    ''' <summary>The screens the course screen's criteria tab shows for the regular course, in the year's organisation.</summary>
    Private Shared Function SeparadorDeCriterios() As String
        Dim menu = Mostra(New MenuCursos())
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        ' Returns the type names of the controls on every tab titled "Critérios de avaliação",
        ' joined by commas, so a test sees exactly which screen the tab shows.
        Return String.Join(",", menu.tabSeparadores.TabPages.Cast(Of SWF.TabPage).Where(Function(p) p.Text = "Critérios de avaliação").
                           SelectMany(Function(p) p.Controls.Cast(Of SWF.Control)).Select(Function(c) c.GetType().Name))
    End Function

    <Fact>
    Public Sub OSeparadorDeCriteriosSegueAOrganizacaoDoAnoLetivo()
        ' Four periods give CriteriosSemestres and three give
        ' ConfigurarCriteriosDisciplinaPeriodo. The CriteriosV2AnoLetivo row then switches the
        ' three-period year to CriteriosV2 on the next opening.
        Ambiente.Novo() : Curso(4) : Sessao()
        Assert.Equal("CriteriosSemestres", SeparadorDeCriterios())
        Ambiente.Novo() : Curso(3) : Sessao()
        Assert.Equal("ConfigurarCriteriosDisciplinaPeriodo", SeparadorDeCriterios())
        Sql("INSERT INTO CriteriosV2AnoLetivo (AnoLetivo) VALUES (2026)")
        Assert.Equal("CriteriosV2", SeparadorDeCriterios())
    End Sub

    <Fact>
    Public Sub NumAnoDeQuatroPeriodosOsQuatroSaoMostradosEVerificados()
        Ambiente.Novo() : Curso(4) : Sessao()
        Dim ecra = Abre(Of CriteriosSemestres)()
        Dim d = Dominio(Of CriteriosDominioSemestre)(ecra, "Conhecimentos")
        Dim dg = Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao")
        Assert.Equal({"1.º P4", "2.º P4", "3.º P4", "4.º P4"}, dg.Columns.Cast(Of SWF.DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.HeaderText.Contains("P")).Select(Function(c) c.HeaderText))
        d.txtPesoDminio.Text = "100"
        Instrumentos(d, "Teste")
        ' Only three of the four periods get a weight, one Pesos call per column so nothing wraps.
        ' The missing fourth period triggers the warning when saving.
        For Each c In {"dgt1P", "dgt2P", "dgt3P"}
            Pesos(dg, 0, c, "100")
        Next
        Clica(ecra, "btnGuardar")
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        Assert.Equal("1,2,3", Valor("SELECT group_concat(Periodo) FROM PesoInstrumentoCriterioSemestre WHERE Peso = 100"))
    End Sub

    <Fact>
    Public Sub APonderacaoEmPercentagemDaNotaFinalServeOsPesosDosDominios()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre(Of CriteriosSemestres)()
        ' Switching to weights as a percentage of the final grade asks for confirmation, because
        ' the change is applied globally.
        Ctl(Of SWF.ComboBox)(ecra, "cbxTipoPercentagem").SelectedValue = 1
        Mensagem("Esta alteração é aplicada globalmente")
        Dim d = Dominio(Of CriteriosDominioSemestre)(ecra, "Atitudes")
        d.txtPesoDminio.Text = "40"
        Instrumentos(d, "Trabalho")
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), "dgt1P", 0)
        Dim j = Janela(Of JInserirPesosEspecialSemestre)()
        Assert.Equal("% Da nota final", Ctl(Of SWF.Label)(j, "Label2").Text)
        Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), "10")
        j.Close()
        Clica(ecra, "btnGuardar")
        ' 10% of the final grade in a domain worth 40% is stored as 10 / 40 * 100 = 25% of the
        ' domain.
        Assert.Equal("25", Valor("SELECT printf('%g', Peso) FROM PesoInstrumentoCriterioSemestre WHERE Periodo = 1"))
    End Sub

    <Fact>
    Public Sub OEB208ImprimeOsSubdominiosDaDisciplina()
        Ambiente.Novo() : CursoV2() : Sessao()
        Dim ecra = CriteriosV2DePortugues()
        Botao(ecra, "EB208").PerformClick()
        ' The message gives the saved file's path after a fixed prefix. The prefix is cut off and
        ' the PDF's text is read.
        Dim pdf = TextoDoPdf(Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length))
        Assert.Contains("Português Conhecimentos Compreensão 1 60%", pdf)
        Assert.Contains("Português Conhecimentos Expressão 2 50%", pdf)
    End Sub

    <Fact>
    Public Sub OsCriteriosPorSubdominioEOsNiveisDoAnoAnteriorSaoRecuperados()
        Ambiente.Novo() : CursoV2()
        Dim dominio2025 = CInt(Valor("SELECT PK_AreaParametroCurriculoDisciplina FROM AreaParametroCurriculoDisciplina WHERE AnoLectivo = 2025 AND Descricao = 'Atitudes'"))
        ' 2025's criterion for Atitudes uses Oralidade, dated 15 September to 19 December 2025,
        ' with 30 in period 1.
        InovarDal.DataAcessFactorys.CriteriosV2Factory.Grava({New InovarDal.IdentOrmModel.CriteriosAvalV2 With {.IDCurriculo = 1, .AnoLetivo = 2025, .AplicacaoOrigem = AppItem.GECAM,
            .IDAno = 7, .IDDisciplina = 101, .IDDominio = dominio2025, .IDSubDominio = 3, .DataInico = New Date(2025, 9, 15), .DataFim = New Date(2025, 12, 19),
            .Pesos = {New InovarDal.IdentOrmModel.CriteriosAvalV2.PesoPorPerido With {.Periodo = 1, .Peso = 30}}.ToList()}}, "admin")
        Sql("INSERT INTO CorrespondenciaNiveis (IDCurriculo, AnoLetivo, Nivel, Inicio, Fim) VALUES (1, 2025, 1, '0', '19')")
        ' This year's qualitative levels, configured but for one, are kept.
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, Ordem) VALUES (1, 4, 'I', 'Insuficiente', 1), (1, 4, 'S', 'Suficiente', 2)")
        ' 2026 already has Insuficiente at 0-59. Migration must keep it rather than take 2025's
        ' 0-49.
        Sql("INSERT INTO CorrespondenciaNiveisQualit (IDCurriculo, AnoLetivo, Nivel, Inicio, Fim) VALUES (1, 2025, 'Insuficiente', '0', '49'), (1, 2025, 'Suficiente', '50', '100'), (1, 2026, 'Insuficiente', '0', '59')")
        Sessao()
        Dim ecra = Abre(Of CriteriosV2)()
        Assert.True(ecra.btnMigrar.Visible)
        Clica(ecra, "btnMigrar")
        Assert.False(ecra.btnMigrar.Visible)
        ' Migrated subdomain dates move forward one year with the same weight.
        Assert.Equal({"Oralidade|15-09-2026 - 19-12-2026|30"}, Grelha(Dominio(Of CriteriosDominioV2)(ecra, "Atitudes"), "DG", 0, 1, 2))
        Assert.Equal("0-19", Valor("SELECT Inicio || '-' || Fim FROM CorrespondenciaNiveis WHERE AnoLetivo = 2026 AND Nivel = 1"))
        Assert.Equal("0-59", Valor("SELECT Inicio || '-' || Fim FROM CorrespondenciaNiveisQualit WHERE AnoLetivo = 2026 AND Nivel = 'Insuficiente'"))
    End Sub

    <Fact>
    Public Sub NumCursoDeModulosOsSubdominiosSaoPorModulo()
        Ambiente.Novo()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso) VALUES (103, 'Cozinha')")
        ' Level 16 is a module course: its discipline gets module 8260, distributed to school-year
        ' name 21.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, 16, 'Cozinha', 2020, 2030)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (1, 1, 1, 2026, 1, 'CEF1')")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 1, 103, 1)")
        Sql("INSERT INTO MatrizModuloVocacional (PK_MatrizModuloVocacional, FK_MatrizCurricular, Cod, Descricao, OrdemModulo) VALUES (100, 1, '8260', 'Higiene', 1)")
        Sql("INSERT INTO DistribuicaoModulo (FK_MatrizModuloVocacional, FK_NomeAnoEscolar, CargaHoraria) VALUES (100, 21, 50)")
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao) VALUES (1, 16, 2026, 'SF', 'Saber fazer')")
        Sql("INSERT INTO Organizacao (AnoLectivo, Designacao, Tipo, Disponivel) VALUES (2026, 'Períodos', 3, 1)")
        Sql("INSERT INTO CriteriosV2AnoLetivo (AnoLetivo) VALUES (2026)")
        Sql("INSERT INTO SubDominio (PK_SubDominio, Designacao) VALUES (1, 'Técnicas')")
        Sessao()
        Dim ecra = Abre(Of CriteriosV2)()
        Assert.Equal({"Cozinha", "   » 8260 Higiene"}, Grelha(ecra, "DGAnoDisciplina", 0))
        ' Row 1 is the module line under the discipline. Clicking it shows the module's domains in
        ' CriteriosDominioV2Modulos panels.
        ClicaCelula(Ctl(Of SWF.DataGridView)(ecra, "DGAnoDisciplina"), "dgtDisc", 1)
        Dim d = Dominio(Of CriteriosDominioV2Modulos)(ecra, "Saber fazer")
        Subdominios(d, "Técnicas")
        Pesos(Ctl(Of SWF.DataGridView)(d, "DG"), 0, "dgt1P", "100")
        Clica(ecra, "btnGuardar")
        ' The saved criterion is tied to module 100, with 100% in period 1 and origin INOVARMAIS.
        Assert.Equal("100|1", Valor("SELECT printf('%g', p.Peso) || '|' || p.Periodo FROM CriterioV2 c JOIN PesoCriterioV2 p ON p.FK_CriterioV2 = c.PK_CriterioV2 WHERE c.IDModulo = 100 AND c.AplicacaoOrigem = 'INOVARMAIS'"))
    End Sub

End Class
