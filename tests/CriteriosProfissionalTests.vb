Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports GListViewItem = Gizmox.WebGUI.Forms.ListViewItem
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared
Imports Criterios = InovarServices.Semestres.Criterios.Service

''' <summary>The assessment criteria of a professional course offer: the module criteria (Pro) and the competences ones (Sybenia).</summary>
Public Class CriteriosProfissionalTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so this keeps the thread's culture from
    ''' before the constructor switches it to pt-PT. Dispose puts it back so other test classes run
    ''' under their own culture.
    ''' </summary>
    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' pt-PT prints decimals with a comma, which is why the expected grid texts read "42,00%"
        ' and "10,00%".
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        ' OpenForms is copied with ToList first because closing a form removes it from that
        ' collection while it is being walked. Closing every open form keeps one scenario's popups
        ' from carrying into the next.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' A professional course (organised by units of competence when uc) with its offer 1 and three classes (2024 to 2026):
    ''' Português (modules P1, P2; P2 with hours in the 2026 class), Matemática (A1) and the offer's domains
    ''' Conhecimentos and Atitudes.
    ''' </summary>
    Private Sub Oferta(Optional uc As Boolean = False)
        ' Abre picks the first row of the course grid, and the two-course check further down shows
        ' that row 0 is this course.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (4, 1, 46, 'Técnico de Informática')")
        ' The uc flag lands in OfertaUC, which decides the screen: with it off the criteria tab
        ' holds the Pro screen, with it on the Sybenia one.
        Sql("INSERT INTO ProfCurso (FK_Curso, OfertaUC) VALUES (4, @p0)", uc)
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        ' Three classes of the same offer, one per school year; only class 12 (2026) gets a
        ' curricular offer below.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 4, 578, 1), (2, 4, 461, 2)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao) VALUES (1, 578, 1, 'P1', 'Português 1'), (2, 578, 2, 'P2', 'Português 2'), (3, 461, 1, 'A1', 'Matemática A1')")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (1, 1, 1), (1, 2, 2), (2, 3, 1)")
        ' Only class 12 links to Português's matrix, and only module P2 gets hours in it. Filters
        ' by school year 2026 therefore keep P2 alone: the module list, the copy destinations and
        ' the "only visible" checkbox all narrow to P2.
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 12, 1)")
        Sql("INSERT INTO ProfDistribuicaoModulo (FK_OfertaCurricular, FK_Modulo, Horas) VALUES (1, 2, 30)")
        ' Both domains belong to offer 1; every module line gets one entry per domain in this
        ' Ordem, Conhecimentos before Atitudes.
        Sql("INSERT INTO DominiosParaCriteriosProfissional (Pk_DominiosParaCriteriosProfissional, FK_OfertaCurso, Ordem, Abreviatura, Descricao) VALUES (1, 1, 1, 'C', 'Conhecimentos'), (2, 1, 2, 'A', 'Atitudes')")
    End Sub

    ''' <summary>The course screen with the offer selected, on its criteria tab.</summary>
    Private Shared Function Abre(Of T As SWF.Control)() As T
        Dim menu = Mostra(New MenuCursos())
        ' The first course is made current before the tab is selected, so the tab loads that
        ' course's offer.
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        Separador(menu, "Critérios de avaliação")
        ' Single throws unless the tab holds exactly one control of T, so asking for the wrong
        ' screen type fails here.
        Return menu.tabSeparadores.SelectedTab.Controls.OfType(Of T)().Single()
    End Function

    ''' <summary>Clicks the row of a grid's first column whose text is this.</summary>
    Private Shared Sub Escolhe(f As SWF.Control, grelha As String, texto As String)
        Dim dg = Ctl(Of SWF.DataGridView)(f, grelha)
        ' First throws when no first-column cell equals texto exactly, so a missing row fails the
        ' scenario at the lookup.
        ClicaCelula(dg, dg.Columns(0).Name, dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = texto).Index)
    End Sub

    ''' <summary>The domains' panels of the screen (Pro or Sybenia), by the domain's name.</summary>
    Private Shared Function Dominio(Of T As SWF.Control)(ecra As SWF.Control, nome As String) As T
        ' A domain panel is told apart only by its lblDominio text; Single demands exactly one
        ' panel per name on the screen.
        Return Ctl(Of SWF.FlowLayoutPanel)(ecra, "pnlControls").Controls.OfType(Of T)().Single(Function(x) Ctl(Of SWF.Label)(x, "lblDominio").Text = nome)
    End Function

    ''' <summary>Types the weights, one Enter each, in the weight popup opened on a domain's row.</summary>
    Private Shared Sub Pesos(Of T As SWF.Form)(dominio As SWF.Control, linha As Integer, ParamArray pesos As String())
        ' Clicking the weight cell of row linha opens the popup. The grid asserts show each Enter
        ' filling the next instrument from that row down, e.g. "70" then "30" from row 0 land on
        ' Teste and Trabalho.
        ClicaCelula(Ctl(Of SWF.DataGridView)(dominio, "DGInstrumentosDeAvaliacao"), "dgtPeso", linha)
        Dim j = Janela(Of T)()
        For Each p In pesos
            Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), p)
        Next
        ' The popup is closed explicitly; the asserts that follow read the domain's grid, not the
        ' popup.
        j.Close()
    End Sub

    ''' <summary>Ticks instruments of the professional level in the picker opened by a domain's "+".</summary>
    Private Shared Sub Instrumentos(dominio As SWF.Control, ParamArray nomes As String())
        Clica(dominio, "btnAdd")
        Dim j = Janela(Of JSelecionarInstrumentosDeAvaliacaoPro)()
        ' Only items whose text equals a given name are ticked; a name with no matching item is
        ' skipped without error.
        For Each i In j.lvpesos.Items.Cast(Of GListViewItem)().Where(Function(x) nomes.Contains(x.Text))
            i.Checked = True
        Next
        ' Checked is set in code, so the list's OnClick is raised by hand to run its click
        ' handling before saving.
        Invoca(j.lvpesos, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
    End Sub

    ''' <summary>
    ''' Selects a discipline, then one of its modules, and returns the same screen so calls can
    ''' chain into Dominio or Grelha.
    ''' </summary>
    Private Shared Function Modulo(Of T As SWF.Control)(ecra As T, disciplina As String, codigo As String) As T
        ' Discipline rows read " » " plus the name, e.g. " » Português".
        Escolhe(ecra, "DGAnoDisciplina", " » " & disciplina)
        Dim dg = Ctl(Of SWF.DataGridView)(ecra, "DGModulo")
        ' Module rows read code, " » ", designation, so "P2" matches "P2 » Português 2" but not a
        ' longer code that merely begins with P2.
        ClicaCelula(dg, dg.Columns(0).Name, dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).StartsWith(codigo & " » ")).Index)
        Return ecra
    End Function

    <Fact>
    Public Sub OsInstrumentosEOsPesosDeUmDominioDeUmModuloSaoGravados()
        Ambiente.Novo() : Oferta() : Sessao()
        ' The offer is not unit-based here, so the tab holds the Pro screen.
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)()
        ' Disciplines come in matrix Ordem: Português (1) before Matemática (2).
        Assert.Equal({" » Português", " » Matemática"}, Grelha(ecra, "DGAnoDisciplina", 0))
        Modulo(ecra, "Português", "P2")
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        d.txtPesoDminio.Text = "60"
        Instrumentos(d, "Teste", "Trabalho")
        Pesos(Of JInserirPesosEspecial)(d, 0, "70", "30")
        ' Each instrument shows its share of the domain and, in brackets, of the final grade: 70%
        ' of 60 is 42,00% and 30% of 60 is 18,00%.
        Assert.Equal({"Teste|70% (42,00%)", "Trabalho|30% (18,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Clica(ecra, "btnGuardar")
        ' No message appears because 70 + 30 fills Conhecimentos to 100%.
        Assert.Empty(Mensagens())

        ' Restarting and opening a new session before reopening makes the checks below read back
        ' what was saved rather than the open screen.
        ApplicationHelper.Inicia(1) : Sessao()
        ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P2")
        d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        Assert.Equal("60", d.txtPesoDminio.Text)
        Assert.Equal({"Teste|70% (42,00%)", "Trabalho|30% (18,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        ' P1 never got instruments, so criteria are kept per module, not per discipline.
        Assert.Empty(Grelha(Modulo(ecra, "Português", "P1"), "DGInstrumentosDeAvaliacao", 0))
    End Sub

    <Fact>
    Public Sub GravarAvisaQuandoOsInstrumentosNaoEsgotamOs100PorCentoDoDominio()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Matemática", "A1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Atitudes")
        d.txtPesoDminio.Text = "20"
        Instrumentos(d, "Teste")
        ' Teste gets 80% of Atitudes, leaving 20% of the domain unassigned, which brings the
        ' warning on save.
        Pesos(Of JInserirPesosEspecial)(d, 0, "80")
        Clica(ecra, "btnGuardar")
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        ' The warning does not block the save: the join of domain, instrument and weight must read
        ' 20, Teste, 80. printf's %g drops trailing zeros, so 20.0 prints as 20.
        Assert.Equal("20|Teste|80", Valor("SELECT printf('%g|%s|%g', d.Peso, i.Instrumento, p.Peso) FROM DominiosCriteriosSemestre d JOIN InstrumentosCriteriosSemestre i ON i.FK_DominioCriterio = d.PK_DominioCriterio " &
                                          "JOIN PesoInstrumentoCriterioSemestre p ON p.FK_InstrumentoCriterio = i.PK_InstrumentoCriterio"))
    End Sub

    <Fact>
    Public Sub OsCriteriosDeUmModuloSaoCopiadosParaOutros()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        d.txtPesoDminio.Text = "100"
        Instrumentos(d, "Teste")
        Pesos(Of JInserirPesosEspecial)(d, 0, "100")
        Clica(ecra, "btnCopiar")
        Dim j = Janela(Of JCopiarParaPro)()
        Dim itens = j.lvAnosDisciplinas.Items.Cast(Of GListViewItem).ToList()
        ' The copy list offers the other modules of the offer, P2 and A1, but not P1, the source.
        Assert.Equal({"» Português  Técnico de Informática - Módulo: P2 » Português 2", "» Matemática  Técnico de Informática - Módulo: A1 » Matemática A1"}, itens.Select(Function(x) x.Text))
        ' Index 1 is Matemática A1 in the asserted order.
        itens(1).Checked = True
        Invoca(j.lvAnosDisciplinas, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
        d = Dominio(Of ConfigurarCriteriosDominioPro)(Modulo(ecra, "Matemática", "A1"), "Conhecimentos")
        Assert.Equal("100", d.txtPesoDminio.Text)
        ' The copied domain keeps weight 100 and Teste's 100%, which is also 100,00% of the final
        ' grade.
        Assert.Equal({"Teste|100% (100,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        ' P2 was not ticked, so nothing was copied there.
        Assert.Empty(Grelha(Modulo(ecra, "Português", "P2"), "DGInstrumentosDeAvaliacao", 0))
    End Sub

    <Fact>
    Public Sub OsObjetivosDeAprendizagemDeUmaCompetenciaSaoGravados()
        ' uc:=True makes the criteria tab hold the Sybenia screen.
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)(), "Português", "P1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioSybenia)(ecra, "Conhecimentos")
        Clica(d, "btnAdd")
        ' The Sybenia panel refuses new objectives until the domain has a weight.
        Mensagem("Tem que introduzir o peso do dominio.")
        d.txtPesoDminio.Text = "40"
        ' Two clicks add two empty objective rows, which are then filled through the dgtNum cells.
        Clica(d, "btnAdd") : Clica(d, "btnAdd")
        Dim dg = Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao")
        dg.Rows(0).Cells("dgtNum").Value = "Interpretar textos"
        dg.Rows(1).Cells("dgtNum").Value = "Redigir relatórios"
        Pesos(Of JInserirPesosEspecialSybenia)(d, 0, "10", "30")
        ' Here weights are entered and shown as % of the final grade: 10 and 30 inside a 40
        ' domain.
        Assert.Equal({"Interpretar textos|10,00%", "Redigir relatórios|30,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Clica(ecra, "btnGuardar")
        Assert.Empty(Mensagens())

        ApplicationHelper.Inicia(1) : Sessao()
        d = Dominio(Of ConfigurarCriteriosDominioSybenia)(Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)(), "Português", "P1"), "Conhecimentos")
        Assert.Equal("40", d.txtPesoDminio.Text)
        Assert.Equal({"Interpretar textos|10,00%", "Redigir relatórios|30,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        ' Stored weights are shares of the domain, not of the final grade: 10 of 40 is 25 and 30
        ' of 40 is 75. The inner ORDER BY fixes the concatenation order.
        Assert.Equal("25|75", Valor("SELECT GROUP_CONCAT(printf('%g', Peso), '|') FROM (SELECT Peso FROM PesoInstrumentoCriterioSemestre ORDER BY Peso)"))
    End Sub

    <Fact>
    Public Sub OsObjetivosDeUmModuloSaoCopiadosParaOutros()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)(), "Português", "P1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioSybenia)(ecra, "Atitudes")
        d.txtPesoDminio.Text = "20"
        Clica(d, "btnAdd")
        Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao").Rows(0).Cells("dgtNum").Value = "Colaborar"
        Pesos(Of JInserirPesosEspecialSybenia)(d, 0, "20")
        Clica(ecra, "btnGuardar")
        Clica(ecra, "btnCopiar")
        Dim j = Janela(Of JCopiarParaSybenia)()
        ' Only P2 is ticked, matched by the end of its item text.
        j.lvAnosDisciplinas.Items.Cast(Of GListViewItem).Single(Function(x) x.Text.EndsWith("Módulo: P2 » Português 2")).Checked = True
        Invoca(j.lvAnosDisciplinas, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
        d = Dominio(Of ConfigurarCriteriosDominioSybenia)(Modulo(ecra, "Português", "P2"), "Atitudes")
        Assert.Equal("20", d.txtPesoDminio.Text)
        ' 20% of the final grade in a 20% domain copies over unchanged.
        Assert.Equal({"Colaborar|20,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
    End Sub

    <Fact>
    Public Sub OsDominiosDaOfertaSaoCriadosEApagados()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)()
        Clica(ecra, "btDominios")
        Dim j = Janela(Of JConfigDominiosSybenia)()
        ' Columns read order, abbreviation, name and the global flag; the seeded domains are not
        ' global.
        Assert.Equal({"1|C|Conhecimentos|False", "2|A|Atitudes|False"}, Grelha(j, "DG", 0, 1, 2, 3))
        Clica(j, "BtNovo")
        j.txtOrdem.Text = "2" : j.txtAbrev.Text = "P" : j.txtDesignacao.Text = "Projeto" : j.ckbGlobal.Checked = True
        Clica(j, "BtGravar")
        ' Ordem 2 already belongs to Atitudes, so the first save is refused while the other fields
        ' stay filled; changing only the order then lets it save.
        Mensagem("Numero de ordem já em uso.")
        j.txtOrdem.Text = "3"
        Clica(j, "BtGravar")
        Assert.Equal({"1|C|Conhecimentos|False", "2|A|Atitudes|False", "3|P|Projeto|True"}, Grelha(j, "DG", 0, 1, 2, 3))
        ' Row 1 is Atitudes, selected for deletion.
        ClicaCelula(j.DG, "dgtOrdem", 1)
        Clica(j, "BtApagar")
        Mensagem("Deseja apagar o dominio selecionado?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        j.Close()
        ' Once the popup closes, the screen's panels list the remaining domains, Conhecimentos and
        ' the new Projeto, in order.
        Assert.Equal({"Conhecimentos", "Projeto"}, Ctl(Of SWF.FlowLayoutPanel)(ecra, "pnlControls").Controls.OfType(Of ConfigurarCriteriosDominioSybenia).Select(Function(x) x.lblDominio.Text))
    End Sub

    <Fact>
    Public Sub OsNiveisDeDesempenhoTemValoresDeReferencia()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)()
        Clica(ecra, "btNiveis")
        Dim j = Janela(Of JNiveisDesempenho)()
        Clica(j, "btCriar")
        j.DG.Rows(0).Cells("dgtNiveis").Value = "Muito bom"
        j.DG.Rows(0).Cells("ckbPositivo").Value = True
        ClicaCelula(j.DG, "dgtReferencia", 0)
        Dim notas = Janela(Of JNotasSybeniaNiveis)()
        Clica(notas, "btSave")
        ' Saving a reference with no grade ticked is refused.
        Mensagem("Tem que escolher pelo menos uma nota.")
        Ctl(Of SWF.CheckBox)(notas, "ckb18").Checked = True
        Ctl(Of SWF.CheckBox)(notas, "ckb20").Checked = True
        Clica(notas, "btSave")
        ' Ticking 18 and 20 yields the range [18-20], from the lowest to the highest ticked grade.
        Assert.Equal("[18-20]", CStr(j.DG.Rows(0).Cells("dgtReferencia").Value))
        Clica(j, "btSave")
        ' A valid save hides the levels window.
        Assert.False(j.Visible)

        Clica(ecra, "btNiveis")
        j = Janela(Of JNiveisDesempenho)()
        Assert.Equal({"Muito bom|[18-20]|True"}, Grelha(j, "DG", 0, 1, 2))
        ClicaCelula(j.DG, "dgtReferencia", 0)
        ' Reopening the grade picker ticks every grade inside the stored range, so 19 comes back
        ' checked though only 18 and 20 were ticked. The checkboxes sit one container level down,
        ' hence the SelectMany.
        Assert.Equal({"ckb18", "ckb19", "ckb20"}, Janela(Of JNotasSybeniaNiveis)().Controls.Cast(Of SWF.Control).SelectMany(Function(p) p.Controls.OfType(Of SWF.CheckBox)).Where(Function(c) c.Checked).Select(Function(c) c.Name).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub OModeloDosCriteriosEExportadoEUmPreenchidoImportado()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)()
        Clica(ecra, "btImp")
        Dim j = Janela(Of JImpCriteriosSybenia)()
        j.txtNumObj.Text = "1"
        Clica(j, "btModelo")
        ' The message ends with the saved path, so the prefix is cut off to get it.
        Dim ficheiro = Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length)
        Assert.EndsWith("modelo.xlsx", ficheiro)
        Dim dt As DataTable
        Using f = IO.File.OpenRead(ficheiro)
            ' False reads the first sheet row as data, so the header line comes back as row 0 and
            ' is checked with the rest.
            dt = i9.ExcelManager.Extensions.ExportFirstSheetToDataTable(f, False)
        End Using
        ' With one objective per domain the template lists every module of the offer times every
        ' domain, 3 × 2 = 6 rows, with the last three columns blank.
        Assert.Equal({"Disciplina|Módulo|Domínio|Peso do domínio (%)|Objetivo de aprendizagem|Peso na nota final (%)",
                      "Português|P1 » Português 1|Conhecimentos|||", "Português|P1 » Português 1|Atitudes|||",
                      "Português|P2 » Português 2|Conhecimentos|||", "Português|P2 » Português 2|Atitudes|||",
                      "Matemática|A1 » Matemática A1|Conhecimentos|||", "Matemática|A1 » Matemática A1|Atitudes|||"},
                     dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", Enumerable.Range(0, 6).Select(Function(c) CStr(r(c))))))
        ' Row 1 is P1 Conhecimentos: domain 60, objective 45% of the final grade.
        dt.Rows(1)(3) = "60" : dt.Rows(1)(4) = "Interpretar textos" : dt.Rows(1)(5) = "45"
        ' The extra row leaves the domain weight blank and adds 15, so the group totals 45 + 15 =
        ' 60, exactly the domain weight.
        dt.Rows.Add("Português", "P1 » Português 1", "Conhecimentos", "", "Redigir relatórios", "15")
        ' A unique temp name keeps repeated runs from overwriting each other's file.
        Dim preenchido = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        IO.File.WriteAllBytes(preenchido, i9.ExcelManager.Extensions.ExportToNewXLSXByteArrayExcel(dt, True, ""))
        ' Chooser makes the open-file dialog return this path without user input. It is reset in
        ' Finally so a failing import cannot leave it set for later scenarios.
        Gizmox.WebGUI.Forms.OpenFileDialog.Chooser = Function(dialogo) preenchido
        Try
            Clica(j, "btImp")
        Finally
            Gizmox.WebGUI.Forms.OpenFileDialog.Chooser = Nothing
        End Try
        Mensagem("Importação concluída.")
        Dim d = Dominio(Of ConfigurarCriteriosDominioSybenia)(Modulo(ecra, "Português", "P1"), "Conhecimentos")
        Assert.Equal("60", d.txtPesoDminio.Text)
        ' Both objectives land under P1 Conhecimentos with the weights as typed.
        Assert.Equal({"Interpretar textos|45,00%", "Redigir relatórios|15,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
    End Sub

    <Fact>
    Public Sub OEB208ImprimeOsCriteriosDoModuloParaUmFicheiro()
        Ambiente.Novo() : Oferta() : Sessao()
        ' Criteria are built through the service rather than the screen, for P1 and P2 only;
        ' module 3, A1, is skipped.
        Dim linhas = Criterios.Get(1, 0, -999999, AppItem.Profissional)
        For Each c In linhas.Where(Function(x) x.IDModulo <> 3)
            ' Domain 0 is Conhecimentos, the first by Ordem.
            c.Dominios(0).Peso = 40
            c.Dominios(0).Instrumentos.Add(New InstrumentosCriteriosSemestre With {.CodigoIntrumento = "1", .Instrumento = "Teste do módulo " & c.IDModulo,
                                           .Pesos = New List(Of PesoIntrumentoPeridoSemestre) From {New PesoIntrumentoPeridoSemestre With {.Periodo = 1, .Peso = 100}}})
        Next
        Criterios.Save(linhas, "admin")
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P2")
        Botao(ecra, "EB208").PerformClick()
        Dim pdf = TextoDoPdf(Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length))
        Assert.Contains("CRITÉRIOS DE AVALIAÇÃO", pdf)
        ' The P2 line reads Conhecimentos at 40%, with Teste do módulo 2 at 100% of the domain,
        ' which is 40% of the final grade.
        Assert.Contains("Português P2 » Português 2 Conhecimentos 40% Teste do módulo 2 100% 40%", pdf)
        ' P1's criteria exist but are not printed, since only the selected module goes to the
        ' file.
        Assert.DoesNotContain("Teste do módulo 1", pdf)
    End Sub

    ' Rules the jobs rest on.

    ''' <summary>An instrument of a domain, with its weight in a period (% of the domain).</summary>
    Private Shared Function Instrumento(nome As String, peso As Decimal, Optional periodo As Integer = 1) As InstrumentosCriteriosSemestre
        Return New InstrumentosCriteriosSemestre With {.Instrumento = nome, .Pesos = New List(Of PesoIntrumentoPeridoSemestre) From {New PesoIntrumentoPeridoSemestre With {.Periodo = periodo, .Peso = peso}}}
    End Function

    <Fact>
    Public Sub OsCriteriosDeUmaOfertaSaoOsModulosDasSuasDisciplinasSobreOsSeusDominios()
        Ambiente.Novo() : Oferta()
        ' A third discipline sits in the matrix with Activo 0, reusing module 3.
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem, Activo) VALUES (3, 4, 314, 3, 0)")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (3, 3, 1)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (5, 1, 46, 'Técnico de Turismo')")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (2, 5)")
        ' A second offer with its own domain shows that domains do not cross offers.
        Sql("INSERT INTO DominiosParaCriteriosProfissional (Pk_DominiosParaCriteriosProfissional, FK_OfertaCurso, Descricao) VALUES (3, 2, 'Comunicação')")
        Sessao()
        Dim linhas = Criterios.Get(1, 0, -999999, AppItem.Profissional)
        ' One line per module in matrix order. The inactive matrix entry still appears, but with
        ' Visivel False, and every line carries offer 1's two domains, never Comunicação.
        Assert.Equal({"Português:1:True:Conhecimentos,Atitudes", "Português:2:True:Conhecimentos,Atitudes", "Matemática:3:True:Conhecimentos,Atitudes", "Física:3:False:Conhecimentos,Atitudes"},
                     linhas.Select(Function(x) x.Disciplina & ":" & x.IDModulo & ":" & x.Visivel & ":" & String.Join(",", x.Dominios.Select(Function(d) d.Dominio))))
        linhas(0).Dominios(0).Peso = 50
        linhas(0).Dominios(0).Instrumentos.Add(Instrumento("Teste", 100))
        linhas(1).Dominios(0).Instrumentos.Add(Instrumento("Ficha", 40))
        ' Only the first two lines are saved: P1 with Conhecimentos 50 and Teste 100, and P2 with
        ' Ficha 40.
        Criterios.Save(linhas.Take(2), "admin")
        ' Nothing saved under Profissional gets an Id under ProfissionalPorModulo, so the two app
        ' items keep separate criteria.
        Assert.Empty(Criterios.Get(1, 0, -999999, AppItem.ProfissionalPorModulo).Where(Function(x) x.Id <> 0))
        ' Offer 2 stays without instruments.
        Assert.Empty(Criterios.Get(2, 0, -999999, AppItem.Profissional).Where(Function(x) x.Dominios.Any(Function(d) d.Instrumentos.Any())))

        Dim destinos = Criterios.GetDisciplinasAnosParaCopia(1, 2026, True, AppItem.Profissional)
        ' Only Português P2 is offered as a destination for 2026, the module with hours in that
        ' year's class.
        Assert.Equal({"578:2"}, destinos.Select(Function(x) x.Fk_Disciplina & ":" & x.FK_Modulo))
        Criterios.CopyTo(linhas.Take(1), destinos, "admin", "10.0.0.1")
        Dim p2 = Criterios.Get(1, 0, -999999, AppItem.Profissional).Single(Function(x) x.IDModulo = 2)
        ' The copy replaces P2's criteria: Ficha is gone, and P2 now has P1's domain weight 50 and
        ' Teste.
        Assert.Equal("50:Teste", p2.Dominios(0).Peso & ":" & String.Join(",", p2.Dominios(0).Instrumentos.Select(Function(i) i.Instrumento)))

        Call New InovarServices.Profissional.DominiosService().DeleteDominio(1)
        ' Deleting domain 1 drops Conhecimentos from every line, leaving Atitudes first.
        Assert.Equal({"Atitudes"}, Criterios.Get(1, 0, -999999, AppItem.Profissional)(0).Dominios.Select(Function(d) d.Dominio))
        ' Instruments under the deleted domain go with it. Teste on P1 and its copy on P2 were the
        ' only ones left, so the count is 0.
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM InstrumentosCriteriosSemestre"))
    End Sub

    <Fact>
    Public Sub ASomaDeUmDominioContaOsRestosDoPeriodoEOPesoTotalOsDominiosDosMesmosCriterios()
        ' Weight 30, with a remainder of 10 for period 1 and two remainders of 5 that both count
        ' toward period 2.
        Dim d As New DominiosCriteriosAvaliacaoSemestres With {.Peso = 30, .RemaningPeriodoUm = 10, .RemaningPeriodoDoisUm = 5, .RemaningPeriodoDoisDois = 5}
        d.Instrumentos.Add(Instrumento("A", 90 / 3D))
        d.Instrumentos.Add(Instrumento("B", 180 / 3D))
        d.Instrumentos.Add(Instrumento("C", 50, periodo:=2))
        ' Period 1: A 30 + B 60 + remainder 10 = 100, which is not below 100, so False.
        Assert.False(d.SomaPesoPorPeriodoComResto_MenorQue100Percent(1))
        ' Period 2: C's 50 plus both period-two remainders, 5 + 5, gives 60.
        Assert.Equal(60D, d.SomaPesoPorPeriodoComResto(2))
        Assert.True(d.SomaPesoPorPeriodoComResto_MenorQue100Percent(2))
        ' 100 − 60 leaves 40.
        Assert.Equal(40D, d.RemaningPesoPorPeriodo(2))
        ' In the domain's base, 50% of a 30 domain is 15; the remainders are left out of this sum,
        ' or it would be 18.
        Assert.Equal(15D, d.SomaPesoPorPeriodoParaBasePesoDominio(2))
        ' The same conversion on C's single weight: 50 × 30 / 100 = 15.
        Assert.Equal(15D, d.ConverteValorParaBasePesoDominio(d.Instrumentos(2).Pesos(0)))
        d.RemaningPeriodoUm = 0
        d.Instrumentos(0).Pesos(0).Peso = 40 / 3D
        d.Instrumentos(1).Pesos(0).Peso = 260 / 3D
        ' With no remainder, 40/3 + 260/3 makes 100; the thirds check that a sum of repeating
        ' decimals still counts as 100 and not below it.
        Assert.False(d.SomaPesoPorPeriodoComResto_MenorQue100Percent(1))
        Dim c As New AnosCriteriosAvaliacaoSemestres With {.Dominios = New List(Of DominiosCriteriosAvaliacaoSemestres) From {d, New DominiosCriteriosAvaliacaoSemestres With {.Peso = 50}}}
        ' Before UpdateNestedDominios the total is only the domain's own 30.
        Assert.Equal(30.0, d.GetPesoTotal())
        c.UpdateNestedDominios()
        ' After UpdateNestedDominios each domain counts its siblings in the same criteria: 30 + 50
        ' = 80.
        Assert.Equal(80.0, d.GetPesoTotal())
    End Sub

    <Fact>
    Public Sub OsModulosDaDisciplinaDeixamDeForaOsInativosEOsTerminados()
        Ambiente.Novo() : Oferta()
        ' P0 is inactive and PA ended in 2025, one year before the 2026 asked for below.
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao, Inativo, AnoLetivoFim) VALUES (7, 578, 3, 'P0', 'Português 0', 1, 0), (8, 578, 4, 'PA', 'Português A', 0, 2025)")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (1, 7, 3), (1, 8, 4)")
        Sessao()
        Dim lista = Function(soDoAno As Boolean, inativos As Boolean, terminados As Boolean) String.Join(",",
            InovarServices.GLOBAL_.Profissional.ProfissionalCursoService.GetListaModulosProfissional(1, 578, 0, soDoAno, 2026, inativos, terminados).Select(Function(m) m.Codigo))
        ' Without inactive or ended modules only P1 and P2 remain.
        Assert.Equal("P1,P2", lista(False, False, False))
        ' With both allowed, all four come back in their Numero order.
        Assert.Equal("P1,P2,P0,PA", lista(False, True, True))
        ' soDoAno keeps only P2, the single module with hours in the 2026 class.
        Assert.Equal("P2", lista(True, True, True))
        Sql("UPDATE ConfiguracaoProfissional SET OrdemNaturalModulos = 0")
        ' With natural order switched off, the list sorts as P0, P1, P2, PA, the codes' text
        ' order.
        Assert.Equal("P0,P1,P2,PA", lista(False, True, True))
    End Sub

    <Fact>
    Public Sub OPainelDoDominioLeOsPesosComoAPonderacaoDaOfertaERecusaPassarOs100PorCento()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P1")
        ' Option 1 switches weights to % of the final grade; the message says it applies globally,
        ' and the config service reads it back.
        ecra.cbxTipoPercentagem.SelectedValue = 1
        Mensagem("Esta alteração é aplicada globalmente")
        Assert.Equal(1, InovarServices.Semestres.Criterios.CriteriosDeAvaliacaoConfigCursosService.Get(AppItem.Profissional).Opcao)
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        d.txtPesoDminio.Text = "40"
        Instrumentos(d, "Teste", "Trabalho")
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), "dgtPeso", 0)
        Dim j = Janela(Of JInserirPesosEspecial)()
        Assert.Equal("% Da nota final", j.Label2.Text)
        ' 10 is accepted; 35 would bring the instruments to 45, over the domain's 40, so it is
        ' refused.
        Enter(j.txtPeso, "10") : Enter(j.txtPeso, "35")
        Mensagem("O somatório do peso dos instrumentos não pode ultrapassar o peso do domínio.")
        j.Close()
        ' Teste's 10 of the final grade is 25% of the 40 domain; Trabalho keeps no weight.
        Assert.Equal({"Teste|25% (10,00%)", "Trabalho|"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))

        Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Atitudes").txtPesoDminio.Text = "70"
        ' Conhecimentos 40 + Atitudes 70 = 110; answering No resets the Atitudes weight to 0.
        Mensagem("O somatório do peso dos dominios ultrapassa os 100%, atingindo os 110%", Gizmox.WebGUI.Forms.DialogResult.No)
        Assert.Equal("0", Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Atitudes").txtPesoDminio.Text)

        ' Row 1 is Trabalho.
        ClicaCelula(Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao"), "dgcApagar", 1)
        Mensagem("Deseja remover o instrumento de avaliação selecionado?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        Clica(ecra, "btnGuardar")
        ' Only 25% of Conhecimentos is filled once Trabalho is removed, hence the warning.
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        ' The log keeps a row for each insert and the removal, in PK_Log order. Each row carries
        ' the path Oferta » discipline » module » domain and the instrument.
        Assert.Equal(String.Join(vbLf, {"CRITERIOS: INSERIU INSTRUMENTO|Oferta 1 » Português » P1 Português 1 » Conhecimentos: 5 Teste",
                      "CRITERIOS: INSERIU INSTRUMENTO|Oferta 1 » Português » P1 Português 1 » Conhecimentos: 7 Trabalho",
                      "CRITERIOS: REMOVEU INSTRUMENTO|Oferta 1 » Português » P1 Português 1 » Conhecimentos: 7 Trabalho"}),
                     String.Join(vbLf, BaseDados.Consulta("SELECT Accao || '|' || Descricao FROM ProfLog ORDER BY PK_Log").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0)))))
    End Sub

    <Fact>
    Public Sub UmCursoPorUnidadesDeCompetenciaTemOEcraSybeniaECadaOfertaOsSeusDominios()
        Ambiente.Novo() : Oferta()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (5, 1, 46, 'Técnico de Turismo')")
        Sql("INSERT INTO ProfCurso (FK_Curso, OfertaUC) VALUES (5, 1)")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (2, 5)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (20, 1, 5, 2, 2026, 1, 'TT1')")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina) VALUES (9, 5, 578)")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo) VALUES (9, 1)")
        Sql("INSERT INTO DominiosParaCriteriosProfissional (FK_OfertaCurso, Descricao) VALUES (2, 'Comunicação')")
        Sessao()
        Dim menu = Mostra(New MenuCursos())
        Dim ecras As New List(Of String)
        ' Row 0 is course 4, with uc off; row 1 is course 5, with OfertaUC 1.
        For Each linha In {0, 1}
            menu.dgCursos.CurrentCell = menu.dgCursos.Rows(linha).Cells(0)
            Separador(menu, "Critérios de avaliação")
            ' Controls(0) is read instead of OfType because the screen type differs per row.
            Dim ecra = menu.tabSeparadores.SelectedTab.Controls(0)
            ecras.Add(ecra.GetType().Name & ":" & String.Join(",", Ctl(Of SWF.FlowLayoutPanel)(ecra, "pnlControls").Controls.Cast(Of SWF.Control).Select(Function(c) Ctl(Of SWF.Label)(c, "lblDominio").Text)))
        Next
        ' Each course gets its screen by OfertaUC, and each screen lists only its own offer's
        ' domains.
        Assert.Equal({"ConfigurarCriteriosDisciplinaPeriodoPro:Conhecimentos,Atitudes", "ConfigurarCriteriosDisciplinaPeriodoSybenia:Comunicação"}, ecras)
    End Sub

    <Fact>
    Public Sub SoOsModulosDoAnoLetivoFicaComoPreferenciaDaOferta()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)()
        ' Ticking the box filters the module grid at once to P2.
        ecra.cbxShowOnlyVisible.Checked = True
        Assert.Equal({"P2 » Português 2"}, Grelha(ecra, "DGModulo", 0))
        ' A freshly opened screen keeps the filter, so the choice is stored.
        Assert.Equal({"P2 » Português 2"}, Grelha(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "DGModulo", 0))
        ' The ProfissionalPorModulo pauta preference for offer 1 stays False, so this checkbox is
        ' not stored there.
        Assert.False(InovarServices.Semestres.Criterios.PreferenciasMostraDisciplinasPauta.Get(1, 0, AppItem.ProfissionalPorModulo).SoDisciplinasPauta)
    End Sub

    <Fact>
    Public Sub AImportacaoDeUmModeloComErrosNaoImportaNadaEDizAsLinhas()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim dt As New DataTable
        For i = 0 To 5 : dt.Columns.Add("Column" & i) : Next
        dt.Rows.Add(InovarServices.ImportacaoCriteriosSybenia.Colunas)
        dt.Rows.Add("Português", "P1 » Português 1", "Conhecimentos", "30", "Ler", "20")
        ' "P1" and "C" are accepted as module code and domain abbreviation, so this row joins the
        ' group of the one above.
        dt.Rows.Add("Português", "P1", "C", "", "Escrever", "15")
        dt.Rows.Add("Inglês", "P1", "Conhecimentos", "", "Falar", "5")
        dt.Rows.Add("Português", "X9", "Conhecimentos", "", "Ouvir", "5")
        dt.Rows.Add("Matemática", "A1", "Projeto", "", "Contar", "5")
        ' "muito" is not a number, so this row is rejected and A1 Atitudes is left with no domain
        ' weight.
        dt.Rows.Add("Matemática", "A1", "Atitudes", "muito", "", "")
        dt.Rows.Add("Matemática", "A1", "Atitudes", "", "Colaborar", "10")
        ' Blank rows are skipped without error.
        dt.Rows.Add("", "", "", "", "", "")
        ' Row errors come first in line order, then group errors, which name every line of the
        ' group. Here Ler 20 + Escrever 15 = 35 exceeds the domain's 30.
        Assert.Equal(String.Join(vbLf, {"Linha 4: a disciplina 'Inglês' não é da oferta.", "Linha 5: o módulo 'X9' não é de Português.",
                                                       "Linha 6: o domínio 'Projeto' não é da oferta.", "Linha 7: o peso do domínio tem que ser um número de 0 a 100.",
                                                       "Linhas 2, 3: Português » P1 » Conhecimentos: o somatório do peso dos objetivos não pode ultrapassar o peso do domínio.",
                                                       "Linha 8: Matemática » A1 » Atitudes: tem que introduzir o peso do domínio."}),
                     InovarServices.ImportacaoCriteriosSybenia.ImportarCenas(1, dt, 2026))
        ' One error anywhere means nothing is saved.
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM CriteriosSemestre"))
        ' Clone copies the columns but no rows, so there is nothing to import.
        Assert.Equal("O ficheiro não tem critérios para importar.", InovarServices.ImportacaoCriteriosSybenia.ImportarCenas(1, dt.Clone(), 2026))
    End Sub

    <Fact>
    Public Sub OsNiveisDeDesempenhoRepetidosNaoSaoGravadosEOsRetiradosSaoApagados()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        ' Two levels are seeded through the service, each with its grade range.
        InovarServices.NiveisDesempenhoService.Save(New List(Of InovarServices.NiveisDesempenhoService.NivelDesempenho) From {
            New InovarServices.NiveisDesempenhoService.NivelDesempenho With {.Nivel = "Médio", .Inicio = 10, .Fim = 13},
            New InovarServices.NiveisDesempenhoService.NivelDesempenho With {.Nivel = "Bom", .Inicio = 14, .Fim = 17}})
        Clica(Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)(), "btNiveis")
        Dim j = Janela(Of JNiveisDesempenho)()
        ' The new row lands at index 2, after the two saved ones.
        Clica(j, "btCriar")
        j.DG.Rows(2).Cells("dgtNiveis").Value = "medio"
        Clica(j, "btSave")
        ' "medio" counts as a repeat of "Médio" despite case and accent.
        Mensagem("Existe níveis de desempenho repetidos.")
        ' Index 2 is deleted before index 0, so removing the first row does not shift the one
        ' still to be deleted.
        ClicaCelula(j.DG, "dgtApagar", 2)
        ClicaCelula(j.DG, "dgtApagar", 0)
        Clica(j, "btSave")
        ' Médio is gone from storage and the rejected duplicate was never written, so only Bom
        ' remains, with 14 to 17.
        Assert.Equal({"Bom[14-17]"}, InovarServices.NiveisDesempenhoService.Get().Select(Function(x) x.Nivel & x.Valores()))
    End Sub

End Class
