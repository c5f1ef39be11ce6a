Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports GListViewItem = Gizmox.WebGUI.Forms.ListViewItem
Imports InovarMais.Core.Shared
Imports Criterios = InovarServices.CriteriosDeAvaliacao.Service

''' <summary>The assessment criteria of a regular course whose year has three periods (ConfigurarCriteriosDisciplinaPeriodo).</summary>
Public Class CriteriosPeriodoTests
    Implements IDisposable

    ''' <summary>
    ''' The field initializer runs before the constructor's body, so this keeps the culture in force
    ''' before pt-PT is set.
    ''' </summary>
    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' pt-PT gives the decimal comma and the dd-MM-yyyy dates that the expected texts use
        ' ("36,00%", "15-09-2026") and lets "20,2" be typed as a decimal.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        ' ToList takes a copy first, because closing a form removes it from OpenForms during the
        ' loop.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' A 3rd cycle course (5): Português in the 7th and 8th years, Matemática in the 7th, Educação Física in the 7th
    ''' (not on the grade sheet), Inglês inactive; the level's domains Conhecimentos and Atitudes of the year; the year's
    ''' instruments Teste and Trabalho.
    ''' </summary>
    Private Sub Curso()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Português', 1), (2, 'Matemática', 1), (3, 'Educação Física', 1), (4, 'Inglês', 1)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (5, 1, 4, 'Ensino Básico')")
        ' Educação Física (52) has MostraDisciplinaNaPauta 0, so cbxShowOnlyVisible hides it;
        ' Inglês (53) has Activo 0 and appears in no list.
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem, MostraDisciplinaNaPauta, Activo) VALUES (50, 5, 1, 1, 1, 1), (51, 5, 2, 2, 1, 1), (52, 5, 3, 3, 0, 1), (53, 5, 4, 4, 1, 0)")
        ' Matemática has 0 hours in year 12, and the grid has no "8.º Ano Matemática" row, while
        ' Inglês's hours do not bring it back.
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (50, 11, 4), (50, 12, 4), (51, 11, 4), (51, 12, 0), (52, 11, 2), (53, 11, 3)")
        ' Ordem 1 and 2 fix the order of the domains, Conhecimentos before Atitudes, as the
        ' service's rows show.
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (Pk_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao, Ordem) VALUES (1, 1, 4, 2026, 'CON', 'Conhecimentos', 1), (2, 1, 4, 2026, 'ATI', 'Atitudes', 2)")
        Instrumento(2026, 101, "Teste") : Instrumento(2026, 102, "Trabalho")
    End Sub

    Private Shared Sub Instrumento(ano As Integer, codigo As Integer, nome As String)
        ' Each instrument of the given year also gets a row for level 4, the course's teaching
        ' level.
        Sql("INSERT INTO InstrumentoAvaliacao (CodigoInstrumento, AnoLectivo, Nome) VALUES (@p0, @p1, @p2)", codigo, ano, nome)
        Sql("INSERT INTO InstrumentoAvaliacaoNivel (FK_Instrumento, Nivel) VALUES (@p0, 4)", codigo)
    End Sub

    ''' <summary>The course screen with the course selected, on its criteria tab.</summary>
    Private Shared Function Abre() As ConfigurarCriteriosDisciplinaPeriodo
        Dim menu = Mostra(New MenuCursos())
        ' Row 0 is course 5, the only course.
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        Separador(menu, "Critérios de avaliação")
        ' Single throws unless the tab holds exactly one criteria view.
        Return menu.tabSeparadores.SelectedTab.Controls.OfType(Of ConfigurarCriteriosDisciplinaPeriodo)().Single()
    End Function

    ''' <summary>Clicks the year and subject row whose text starts with this.</summary>
    Private Shared Sub Escolhe(ecra As SWF.Control, texto As String)
        Dim dg = Ctl(Of SWF.DataGridView)(ecra, "DGAnoDisciplina")
        ' The rows read like "7.º Ano   Matemática ", so StartsWith tolerates the trailing space;
        ' the click goes to the first column.
        ClicaCelula(dg, dg.Columns(0).Name, dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).StartsWith(texto)).Index)
    End Sub

    Private Shared Function Dominio(ecra As SWF.Control, nome As String) As ConfigurarCriteriosDominio
        Return Ctl(Of SWF.FlowLayoutPanel)(ecra, "pnlControls").Controls.OfType(Of ConfigurarCriteriosDominio)().Single(Function(x) Ctl(Of SWF.Label)(x, "lblDominio").Text = nome)
    End Function

    ''' <summary>Ticks instruments in the picker opened by a domain's "+".</summary>
    Private Shared Sub Instrumentos(dominio As SWF.Control, ParamArray nomes As String())
        Clica(dominio, "btnAdd")
        Dim j = Janela(Of JSelecionarInstrumentosDeAvaliacao)()
        ' An item is ticked when any of its sub-items has exactly one of the names.
        For Each i In j.lvpesos.Items.Cast(Of GListViewItem)().Where(Function(x) x.SubItems.Cast(Of SWF.ListViewItem.ListViewSubItem).Any(Function(s) nomes.Contains(s.Text)))
            i.Checked = True
        Next
        Clica(j, "btnGravar")
    End Sub

    ''' <summary>Types the weights, one Enter each, in the weight popup opened on a cell of a domain's grid.</summary>
    Private Shared Sub Pesos(dominio As SWF.Control, linha As Integer, coluna As String, ParamArray pesos As String())
        ClicaCelula(Ctl(Of SWF.DataGridView)(dominio, "DGInstrumentosDeAvaliacao"), coluna, linha)
        Dim j = Janela(Of JInserirPesosEspecial)()
        For Each p In pesos
            ' Each Enter stores the typed weight and moves to the next cell, so the order of the
            ' values decides where they land.
            Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), p)
        Next
        j.Close()
    End Sub

    Private Shared Sub PesoDominio(dominio As SWF.Control, peso As String)
        ' Only the Text is set; the screen reacts to the change itself, e.g. with the question
        ' when the domains exceed 100%.
        Ctl(Of SWF.TextBox)(dominio, "txtPesoDminio").Text = peso
    End Sub

    ''' <summary>Conhecimentos of 7.º Português weighing 60, with Teste and Trabalho: 60/40, 50/50 and 30/70 in the three periods.</summary>
    Private Shared Function Configura(ecra As ConfigurarCriteriosDisciplinaPeriodo) As ConfigurarCriteriosDominio
        Dim d = Dominio(ecra, "Conhecimentos")
        PesoDominio(d, "60")
        Instrumentos(d, "Teste", "Trabalho")
        ' The six values fill period by period, instrument by instrument: Teste 60 and Trabalho 40
        ' in the 1st period, 50 and 50 in the 2nd, 30 and 70 in the 3rd.
        Pesos(d, 0, "dgt1P", "60", "40", "50", "50", "30", "70")
        Return d
    End Function

    ''' <summary>Picks a date on the calendar that a click on a date of the dates dialog opens.</summary>
    Private Shared Sub Data(datas As SWF.Form, rotulo As String, d As Date)
        ' The label's click is raised directly and opens EscolherData; the date is then chosen as
        ' a one-day range on its calendar.
        Invoca(Ctl(Of SWF.Label)(datas, rotulo), "OnClick", EventArgs.Empty)
        Invoca(Janela(Of InovarMais.Core.Web.EscolherData)().Calendario, "OnDateSelected", New SWF.DateRangeEventArgs(d, d))
    End Sub

    <Fact>
    Public Sub OsInstrumentosDatasEPesosDeUmDominioSaoGravadosEVistosDepois()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        ' Inglês, which is inactive, is missing, and the 8th year has only Português because
        ' Matemática has no hours there.
        Assert.Equal({"7.º Ano   Português ", "7.º Ano   Matemática ", "7.º Ano   Educação Física ", "8.º Ano   Português "}, Grelha(ecra, "DGAnoDisciplina", 0))
        Dim d = Configura(ecra)
        ' The dates are given only to Teste (row 0), so Trabalho's date field stays empty.
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), "dgtIntervaloDeDatas", 0)
        Dim datas = Janela(Of JSelecionarDatas)()
        Data(datas, "lblDataInicio", New Date(2026, 9, 15)) : Data(datas, "lblDataFim", New Date(2026, 12, 18))
        Clica(datas, "btnGravar")
        Clica(ecra, "btnGuardar")
        ' Conhecimentos' instruments reach 100% in every period, so saving raises no message.
        Assert.Empty(Mensagens())

        Dim outra = Abre()
        Dim d2 = Dominio(outra, "Conhecimentos")
        Assert.Equal("60", Ctl(Of SWF.TextBox)(d2, "txtPesoDminio").Text)
        ' An instrument's weight is a share of its domain, and the bracket gives its share of the
        ' final grade: 60% of 60 is 36,00%, 40% is 24,00%, 50% is 30,00%, 30% is 18,00% and 70% is
        ' 42,00%.
        Assert.Equal({"Teste|15-09-2026 - 18-12-2026|60% (36,00%)|50% (30,00%)|30% (18,00%)", "Trabalho||40% (24,00%)|50% (30,00%)|70% (42,00%)"},
                     Grelha(d2, "DGInstrumentosDeAvaliacao", 0, 1, 2, 3, 4))
        Assert.Equal("CRITERIOS: INSERIU INSTRUMENTO", Valor("SELECT Accao FROM LogCurriculo ORDER BY rowid LIMIT 1"))
    End Sub

    <Fact>
    Public Sub PesosQueNaoEsgotamODominioSaoAvisadosEGravados()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Dim d = Dominio(ecra, "Conhecimentos")
        PesoDominio(d, "60")
        Instrumentos(d, "Teste")
        ' Only 60% of the domain is used in the 1st period, so the save warns and still stores it.
        Pesos(d, 0, "dgt1P", "60")
        Clica(ecra, "btnGuardar")
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        Assert.Equal("60", Valor("SELECT p.Peso FROM PesoInstrumentoCriterioSemestre p JOIN InstrumentosCriteriosSemestre i ON i.PK_InstrumentoCriterio = p.FK_InstrumentoCriterio WHERE p.Periodo = 1"))
    End Sub

    <Fact>
    Public Sub PesosQueUltrapassamODominioSaoRecusados()
        Ambiente.Novo() : Curso() : Sessao()
        Dim d = Dominio(Abre(), "Conhecimentos")
        PesoDominio(d, "60")
        Instrumentos(d, "Teste", "Trabalho")
        ' 70 plus 40 would make 110% of the domain; the 40 is refused and Trabalho's cell stays
        ' empty, while Teste shows 70% of 60, i.e. 42,00%.
        Pesos(d, 0, "dgt1P", "70", "40")
        Mensagem("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
        Assert.Equal({"70% (42,00%)", ""}, Grelha(d, "DGInstrumentosDeAvaliacao", 2))
    End Sub

    <Fact>
    Public Sub UmInstrumentoERemovidoDepoisDaConfirmacao()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Configura(ecra)
        Clica(ecra, "btnGuardar")
        Dim d = Dominio(ecra, "Conhecimentos")
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), "dgcApagar", 0)
        ' The removal needs the confirmation, answered Yes.
        Mensagem("Deseja remover o instrumento de avaliação selecionado?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        ' The period totals leave the removed instrument out at once.
        Assert.Equal("40% (24,00%)", Ctl(Of SWF.Label)(d, "lblSumPeriodoUm").Text)
        Clica(ecra, "btnGuardar")
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        ' After saving, only Trabalho is left in the table of instruments.
        Assert.Equal("Trabalho", Valor("SELECT group_concat(Instrumento) FROM InstrumentosCriteriosSemestre"))
        ' The log's description ends with the subject, the domain and the removed instrument's
        ' code and name.
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM LogCurriculo WHERE Accao = 'CRITERIOS: REMOVEU INSTRUMENTO' AND Descricao LIKE '%Português » Conhecimentos: 101 Teste'"))
    End Sub

    <Fact>
    Public Sub OPesoDoDominioRedesenhaOsTotaisDosPeriodosEUmaCaixaVaziaNaoOMuda()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Dim d = Configura(ecra)
        PesoDominio(d, "50")
        ' Teste 60 plus Trabalho 40 fill 100% of the domain, which is now 50% of the final grade.
        Assert.Equal("100% (50,00%)", Ctl(Of SWF.Label)(d, "lblSumPeriodoUm").Text)
        ' Clearing the box changes nothing: the domain keeps 50.
        PesoDominio(d, "")
        Assert.Equal("100% (50,00%)", Ctl(Of SWF.Label)(d, "lblSumPeriodoUm").Text)
        Clica(ecra, "btnGuardar")
        ' The stored weight is 50: the emptied box did not overwrite it.
        Assert.Equal("50", Valor("SELECT CAST(Peso AS INTEGER) FROM DominiosCriteriosSemestre WHERE IDDominio = 1"))
    End Sub

    <Fact>
    Public Sub OsCriteriosDeUmaDisciplinaSaoCopiadosParaOutrosAnosEDisciplinas()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Configura(ecra)
        Clica(ecra, "btnGuardar")
        Clica(ecra, "btnCopiar")
        Dim j = Janela(Of JCopiarPara)()
        Dim itens = j.lvAnosDisciplinas.Items.Cast(Of GListViewItem).ToList()
        ' The targets are the other three year-subject rows: 7.º Matemática, 7.º Educação Física
        ' and 8.º Português.
        Assert.Equal(3, itens.Count)
        itens.Where(Function(x) Not x.SubItems.Cast(Of SWF.ListViewItem.ListViewSubItem).Any(Function(s) s.Text.Contains("Educação Física"))).ToList().ForEach(Sub(x) x.Checked = True)
        Clica(j, "btnGravar")
        ' group_concat lists by subject name the copied criteria whose domain 1 weighs 60, the
        ' source's own included: Matemática and both Português rows.
        Assert.Equal("Matemática:60,Português:60,Português:60", Valor("SELECT group_concat(x, ',') FROM (SELECT d.NomeExtenso || ':' || CAST(dc.Peso AS INTEGER) AS x FROM CriteriosSemestre c JOIN Disciplina d ON d.PK_Disciplina = c.IDDisciplina " &
                                                                  "JOIN DominiosCriteriosSemestre dc ON dc.FK_Criterio = c.PK_Criterio WHERE dc.IDDominio = 1 ORDER BY d.NomeExtenso)"))
        Escolhe(ecra, "7.º Ano   Matemática")
        ' Reopening Matemática shows Teste and Trabalho copied along with the weight.
        Assert.Equal(2, Ctl(Of SWF.DataGridView)(Dominio(ecra, "Conhecimentos"), "DGInstrumentosDeAvaliacao").Rows.Count)
    End Sub

    <Fact>
    Public Sub OsCriteriosENiveisDoAnoAnteriorSaoCopiadosComOsInstrumentosMapeados()
        Ambiente.Novo() : Curso() : Sessao()
        ' In 2025, CON matches the 2026 Conhecimentos, while PRA has no 2026 domain yet.
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (Pk_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao, Ordem) VALUES (11, 1, 4, 2025, 'CON', 'Conhecimentos', 1), (12, 1, 4, 2025, 'PRA', 'Práticas', 2)")
        ' 2026 already has Teste (101), but Portefólio exists only in 2025.
        Instrumento(2025, 91, "Teste") : Instrumento(2025, 92, "Portefólio")
        ' A 2025 criterion for the 7th year's Português, with domains of 70 and 30; Teste has 2025
        ' dates and Portefólio none.
        Sql("INSERT INTO CriteriosSemestre (PK_Criterio, IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina) VALUES (1, 5, 2025, 0, 'Inovar_Mais_Secundario', 7, 1)")
        Sql("INSERT INTO DominiosCriteriosSemestre (PK_DominioCriterio, FK_Criterio, IDDominio, Peso) VALUES (1, 1, 11, 70), (2, 1, 12, 30)")
        Sql("INSERT INTO InstrumentosCriteriosSemestre (PK_InstrumentoCriterio, FK_DominioCriterio, AnoLetivo, CodigoIntrumento, Instrumento, DataInico, DataFim) VALUES (1, 1, 2025, '91', 'Teste', '2025-10-01', '2025-12-15'), (2, 2, 2025, '92', 'Portefólio', NULL, NULL)")
        Sql("INSERT INTO PesoInstrumentoCriterioSemestre (FK_InstrumentoCriterio, Periodo, Peso) VALUES (1, 1, 100), (2, 1, 100)")
        Sql("INSERT INTO CorrespondenciaNiveis (IDCurriculo, AnoLetivo, Nivel, Inicio, Fim) VALUES (5, 2025, 1, '0', '19'), (5, 2025, 2, '20', '49')")
        Dim ecra = Abre()
        ' The migration button shows here; where 2026 already has criteria and 2025 none, it is
        ' hidden.
        Assert.True(Ctl(Of SWF.Button)(ecra, "btnMigrar").Visible)
        Clica(ecra, "btnMigrar")
        Dim j = Janela(Of JMapearInstrumentos)()
        ' Column 0 is the 2025 instrument and column 1 its 2026 match: Replace turns Teste's code
        ' 101 into its name and "|0" into "|", so an unmatched row reads "Portefólio|".
        Assert.Equal({"Portefólio|", "Teste|Teste"}, Grelha(j, "DG", 0, 1).Select(Function(x) x.Replace("101", "Teste").Replace("|0", "|")).ToList())
        ' Portefólio's cell gets a value that is no 2026 instrument's code, and saving creates
        ' Portefólio in 2026.
        Ctl(Of SWF.DataGridView)(j, "DG").Rows(0).Cells(1).Value = 9999
        Clica(j, "btnGravar")
        Assert.Equal("Portefólio", Valor("SELECT Nome FROM InstrumentoAvaliacao WHERE AnoLectivo = 2026 AND Nome = 'Portefólio'"))
        ' The unmatched domain PRA is carried into 2026 too.
        Assert.Equal("Práticas", Valor("SELECT Descricao FROM AreaParametroCurriculoDisciplina WHERE AnoLectivo = 2026 AND Codigo = 'PRA'"))
        Dim d = Dominio(ecra, "Conhecimentos")
        Assert.Equal("70", Ctl(Of SWF.TextBox)(d, "txtPesoDminio").Text)
        ' The weight 70 is kept and the dates move one year on: 2025-10-01 to 2025-12-15 becomes
        ' 01-10-2026 - 15-12-2026.
        Assert.Equal({"Teste|01-10-2026 - 15-12-2026"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Assert.Equal({"Portefólio"}, Grelha(Dominio(ecra, "Práticas"), "DGInstrumentosDeAvaliacao", 0))
        ' The 2025 level intervals are copied to 2026.
        Assert.Equal("20-49", Valor("SELECT Inicio || '-' || Fim FROM CorrespondenciaNiveis WHERE IDCurriculo = 5 AND AnoLetivo = 2026 AND Nivel = 2"))
    End Sub

    ''' <summary>Types the values, one per level from the first, into a column of the intervals dialog.</summary>
    Private Shared Sub Intervalos(j As SWF.Form, coluna As String, ParamArray valores As String())
        ClicaCelula(Ctl(Of SWF.DataGridView)(j, "DGIntevalosNiveis"), coluna, 0)
        ' The values are typed into the decimal weight box that the cell click opens.
        Dim caixa = Janela(Of JInserirPesosDecimaisComCasasDecimais)()
        For Each v In valores
            caixa.txtPeso.Text = v
            ' Enter is raised as a key event, which stores the value and moves to the next level.
            Invoca(caixa.txtPeso, "OnKeyDown", New SWF.KeyEventArgs(SWF.Keys.Enter))
        Next
        caixa.Close()
    End Sub

    <Fact>
    Public Sub OsIntervalosDePercentagemDosNiveisSaoGravados()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Assert.True(Ctl(Of SWF.Button)(ecra, "btnDefinirIntevalos").Visible)
        Clica(ecra, "btnDefinirIntevalos")
        Dim j = Janela(Of JDefinirIntervalos)()
        Intervalos(j, "dgtInicio", "0", "20", "50", "70", "90")
        Intervalos(j, "dgtFim", "19", "49", "69", "89", "100")
        Clica(j, "btnGravar")
        ' Five levels, read back in order of Nivel.
        Assert.Equal("0-19,20-49,50-69,70-89,90-100", Valor("SELECT group_concat(Inicio || '-' || Fim) FROM (SELECT * FROM CorrespondenciaNiveis WHERE IDCurriculo = 5 AND AnoLetivo = 2026 ORDER BY Nivel)"))
    End Sub

    <Fact>
    Public Sub APonderacaoGlobalEGravadaEOsPesosSaoDadosNaNotaFinal()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Ctl(Of SWF.ComboBox)(ecra, "cbxTipoPercentagem").SelectedValue = 1
        ' The change of option warns that it applies globally, and it is stored right away for the
        ' application.
        Mensagem("Esta alteração é aplicada globalmente e não apenas à disciplina visível na janela.")
        Assert.Equal("1", Valor("SELECT Opcao FROM CriteriosConfigCursos WHERE AplicacaoOrigem = 'Inovar_Mais_Secundario'"))
        Dim d = Dominio(ecra, "Conhecimentos")
        PesoDominio(d, "60")
        Instrumentos(d, "Teste")
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), "dgt1P", 0)
        Dim j = Janela(Of JInserirPesosEspecial)()
        ' With option 1, the weight popup asks for a percentage of the final grade.
        Assert.Equal("% Da nota final", Ctl(Of SWF.Label)(j, "Label2").Text)
        Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), "30")
        ' 30 of the final grade in a domain of 60 is shown as 50% of the domain (30,00%).
        Assert.Equal({"50% (30,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 2))
    End Sub

    <Fact>
    Public Sub APreferenciaDeSoDisciplinasDaPautaEGuardada()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        Ctl(Of SWF.CheckBox)(ecra, "cbxShowOnlyVisible").Checked = True
        Assert.DoesNotContain("7.º Ano   Educação Física ", Grelha(ecra, "DGAnoDisciplina", 0))
        Dim outra = Abre()
        ' A second screen starts with the box ticked, so the choice was stored, not kept in the
        ' first screen.
        Assert.True(Ctl(Of SWF.CheckBox)(outra, "cbxShowOnlyVisible").Checked)
        Assert.Equal({"7.º Ano   Português ", "7.º Ano   Matemática ", "8.º Ano   Português "}, Grelha(outra, "DGAnoDisciplina", 0))
    End Sub

    <Fact>
    Public Sub AsLinhasSaoAsDisciplinasComHorasDeCadaAnoEOsPesosTemOsTresPeriodos()
        Ambiente.Novo() : Curso() : Sessao()
        ' A 2026 criterion for 8th-year Português, whose Atitudes domain weighs 40 with 10 in
        ' RemaningPeriodoDoisUm and Teste weighing 90 in period 2 only.
        Sql("INSERT INTO CriteriosSemestre (PK_Criterio, IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina) VALUES (1, 5, 2026, 0, 'Inovar_Mais_Secundario', 8, 1)")
        Sql("INSERT INTO DominiosCriteriosSemestre (PK_DominioCriterio, FK_Criterio, IDDominio, Peso, RemaningPeriodoDoisUm) VALUES (1, 1, 2, 40, 10)")
        Sql("INSERT INTO InstrumentosCriteriosSemestre (PK_InstrumentoCriterio, FK_DominioCriterio, AnoLetivo, CodigoIntrumento, Instrumento) VALUES (1, 1, 2026, '101', 'Teste')")
        Sql("INSERT INTO PesoInstrumentoCriterioSemestre (FK_InstrumentoCriterio, Periodo, Peso) VALUES (1, 2, 90)")
        ' The year is asked for with three periods, which sets how many weights each instrument
        ' gets.
        Dim l = Criterios.Get(5, 2026, 3, AppItem.Inovar_Mais_Secundario)
        Assert.Equal({"7 Português", "7 Matemática", "7 Educação Física", "8 Português"}, l.Select(Function(x) x.IDAno & " " & x.Disciplina))
        ' Every row carries both domains, even rows without criteria.
        Assert.All(l, Sub(x) Assert.Equal({"Conhecimentos", "Atitudes"}, x.Dominios.Select(Function(d) d.Dominio)))
        Dim atitudes = l.Last().Dominios(1)
        ' The periods with no stored weight come back as 0.
        Assert.Equal({"1:0", "2:90", "3:0"}, atitudes.Instrumentos.Single().Pesos.Select(Function(p) p.Periodo & ":" & p.Peso))
        ' Period 2 is not below 100% once the remainder counts: 90 plus 10; period 3 has 0.
        Assert.False(atitudes.SomaPesoPorPeriodoComResto_MenorQue100Percent(2))
        Assert.True(atitudes.SomaPesoPorPeriodoComResto_MenorQue100Percent(3))
        ' The total is the domain's weight, 40.
        Assert.Equal(40, atitudes.GetPesoTotal())
        ' With criteria already in 2026, the migration button is hidden.
        Assert.False(Ctl(Of SWF.Button)(Abre(), "btnMigrar").Visible)
    End Sub

    <Fact>
    Public Sub OSeparadorServeOsCursosRegularesNumAnoDeTresPeriodos()
        Ambiente.Novo() : Curso() : Sessao()
        Assert.NotNull(Abre())
        ' A second database discards the first; here the year is organised in two semesters
        ' instead.
        Ambiente.Novo() : Curso()
        Dim org = BaseDados.Insere("INSERT INTO Organizacao (AnoLectivo, Designacao, Tipo, Disponivel) VALUES (2026, 'Semestres', @p0, 1)", CInt(InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Semestral))
        Sql("INSERT INTO PeriodoOrganizacao (FK_Organizacao, Designacao, DesignacaoCurta, Inicio, Fim) VALUES (@p0, '1.º Semestre', '1.º S', '2026-09-01', '2027-01-31'), " &
            "(@p0, '2.º Semestre', '2.º S', '2027-02-01', '2027-06-30')", org)
        Sessao()
        Dim menu = Mostra(New MenuCursos())
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        ' No tab holds the criteria view for a year of semesters.
        Assert.DoesNotContain(menu.tabSeparadores.TabPages.Cast(Of SWF.TabPage), Function(p) p.Controls.OfType(Of ConfigurarCriteriosDisciplinaPeriodo).Any())
    End Sub

    <Fact>
    Public Sub OPesoDosDominiosAcimaDe100PedeConfirmacaoEORestanteNaoUltrapassaODominio()
        Ambiente.Novo() : Curso() : Sessao()
        Dim ecra = Abre()
        PesoDominio(Dominio(ecra, "Atitudes"), "50")
        Dim d = Dominio(ecra, "Conhecimentos")
        PesoDominio(d, "60")
        ' 50 plus 60 makes 110%; answering No puts the box back to 0.
        Mensagem("O somatório do peso dos dominios ultrapassa os 100%, atingindo os 110%.", Gizmox.WebGUI.Forms.DialogResult.No)
        Assert.Equal("0", Ctl(Of SWF.TextBox)(d, "txtPesoDminio").Text)
        ' 50 plus 50 is exactly 100%, so no question follows.
        PesoDominio(d, "50")
        Instrumentos(d, "Teste")
        Pesos(d, 0, "dgt1P", "60")
        ' The click on the 1st period's remainder label opens the weight popup for that remainder.
        Invoca(Ctl(Of SWF.Label)(d, "lblRemaningPeriodoUm"), "OnClick", EventArgs.Empty)
        Dim j = Janela(Of JInserirPesosEspecial)()
        Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), "50")
        ' Teste already takes 60%, so a remainder of 50 would reach 110% and is refused, while 40
        ' makes exactly 100%.
        Mensagem("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
        Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), "40")
        j.Close()
        Clica(ecra, "btnGuardar")
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        ' Both the domain's weight and the 1st period's remainder are stored.
        Assert.Equal("50:40", Valor("SELECT CAST(Peso AS INTEGER) || ':' || CAST(RemaningPeriodoUm AS INTEGER) FROM DominiosCriteriosSemestre WHERE IDDominio = 1"))
    End Sub

    <Fact>
    Public Sub NaMigracaoOsDominiosSemCorrespondenciaSaoMapeadosEOsInstrumentosSemCorrespondenciaFicamDeFora()
        Ambiente.Novo() : Curso() : Sessao()
        ' The 2026 domain keeps the code CON but gets a name that differs from 2025's
        ' 'Conhecimentos'.
        Sql("UPDATE AreaParametroCurriculoDisciplina SET Descricao = 'Conhecimento e compreensão' WHERE Pk_AreaParametroCurriculoDisciplina = 1")
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (Pk_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao, Ordem) VALUES (11, 1, 4, 2025, 'CON', 'Conhecimentos', 1)")
        Instrumento(2025, 91, "Teste") : Instrumento(2025, 92, "Portefólio")
        Sql("INSERT INTO CriteriosSemestre (PK_Criterio, IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina) VALUES (1, 5, 2025, 0, 'Inovar_Mais_Secundario', 7, 1)")
        Sql("INSERT INTO DominiosCriteriosSemestre (PK_DominioCriterio, FK_Criterio, IDDominio, Peso) VALUES (1, 1, 11, 100)")
        Sql("INSERT INTO InstrumentosCriteriosSemestre (PK_InstrumentoCriterio, FK_DominioCriterio, AnoLetivo, CodigoIntrumento, Instrumento) VALUES (1, 1, 2025, '91', 'Teste'), (2, 1, 2025, '92', 'Portefólio')")
        ' 2026 already has its own interval for level 1 (0 to 29).
        Sql("INSERT INTO CorrespondenciaNiveis (IDCurriculo, AnoLetivo, Nivel, Inicio, Fim) VALUES (5, 2025, 1, '0', '19'), (5, 2026, 1, '0', '29')")
        Dim ecra = Abre()
        Clica(ecra, "btnMigrar")
        Dim jd = Janela(Of JMapearDominios)()
        Clica(jd, "btnGravar")
        ' Saving is refused while a 2025 domain has no 2026 match.
        Mensagem("Existem dominios sem correspondencia")
        ' 1 is the key of the renamed 2026 domain.
        Ctl(Of SWF.DataGridView)(jd, "DG").Rows(0).Cells(1).Value = 1
        Clica(jd, "btnGravar")
        Clica(Janela(Of JMapearInstrumentos)(), "btnGravar")
        ' Portefólio has no 2026 instrument; confirming leaves it out and carries only Teste.
        Mensagem("Existem instrumentos sem correspondência.", Gizmox.WebGUI.Forms.DialogResult.Yes)
        Assert.Equal({"Teste"}, Grelha(Dominio(ecra, "Conhecimento e compreensão"), "DGInstrumentosDeAvaliacao", 0))
        ' The interval that 2026 already had is kept, not replaced by 2025's 0 to 19.
        Assert.Equal("29", Valor("SELECT Fim FROM CorrespondenciaNiveis WHERE IDCurriculo = 5 AND AnoLetivo = 2026 AND Nivel = 1"))
    End Sub

    <Fact>
    Public Sub IntervalosQueSeIntersetamOuVaziosNaoSaoGravados()
        Ambiente.Novo() : Curso() : Sessao()
        Clica(Abre(), "btnDefinirIntevalos")
        Dim j = Janela(Of JDefinirIntervalos)()
        ' Levels 1 and 2 get 0 to 20 and 15 to 49, which overlap, and the other levels stay empty.
        Intervalos(j, "dgtInicio", "0", "15")
        Intervalos(j, "dgtFim", "20", "49")
        Clica(j, "btnGravar")
        ' Both faults are reported in one message, which begins with this text.
        Dim m = Mensagem("Para poder aplicar a configuração")
        Assert.Contains("Os intervalos das menções não se podem intersetar.", m)
        Assert.Contains("-Intervalos vazios", m)
        ' Nothing is stored while the intervals are invalid.
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM CorrespondenciaNiveis"))
        ' Decimal ranges that share only a fraction (0 to 20,5 and 20,2 to 49) intersect too.
        Intervalos(j, "dgtInicio", "0", "20,2", "50", "70", "90")
        Intervalos(j, "dgtFim", "20,5", "49", "69", "89", "100")
        ' The dialog is still open, so the corrected values go into the same grid.
        Clica(j, "btnGravar")
        Mensagem("Os intervalos das menções não se podem intersetar.")
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM CorrespondenciaNiveis"))
    End Sub

End Class
