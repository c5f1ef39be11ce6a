Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports DR = Gizmox.WebGUI.Forms.DialogResult
Imports InovarServices.DALDTOs
Imports InovarMais.Core.Shared

''' <summary>
''' Each test builds its own data after Ambiente.Novo(), drives the screen through its named
''' controls and checks the grid (Itens) and the PlanificacaoConteudos table (Guardado) with the
''' same "ordem|conteúdo|sub-conteúdo|tempos" strings, so one expected list can serve both.
''' </summary>
Public Class PlanificacaoConteudosTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Chooser is a shared hook that Importa points at a test file; clearing it after every
        ' test keeps a later file dialog from getting an earlier test's path.
        Gizmox.WebGUI.Forms.OpenFileDialog.Chooser = Nothing
        FechaTudo()
    End Sub

    ''' <summary>
    ''' A 3rd-cycle course 'Básico' with Português (7.º and 8.º years) and Inglês in option group LE I (7.º only),
    ''' which the grade sheet doesn't show.
    ''' </summary>
    Private Sub Curso()
        ' Course key 1 is the value that Item, Guardado and VM hard-code as FK_Curso.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (1, 1, 4, 'Básico')")
        ' Row 10 (discipline 168) is shown on the grade sheet and row 11 (2001, option group 21)
        ' is not. That 0 flag is what removes Inglês once cbxShowOnlyVisible is ticked in
        ' ASoDisciplinasDaPautaFicaGuardada.
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Ordem, MostraDisciplinaNaPauta) VALUES (10, 1, 168, 0, 1, 1), (11, 1, 2001, 21, 2, 0)")
        ' Row 10 gets years 11 and 12 and row 11 only year 11. This yields the three subject rows
        ' the screen lists, with the 7.º-year pair first.
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (10, 11, 4), (10, 12, 4), (11, 11, 3)")
    End Sub

    ''' <summary>A saved item of the 7.º year's Português plan of a school year (the screen's application); its key.</summary>
    Private Function Item(ano As Integer, ordem As Integer, conteudo As String, Optional subConteudo As String = "", Optional tempos As Integer = 2) As Integer
        ' The parameters bind in order @p0 to @p4 as ano, ordem, conteudo, subConteudo and tempos.
        ' The default of 2 tempos is why so many expected strings end in "|2". AplicacaoOrigem
        ' 'Alunos' matches the AppItem.Alunos that VM and Populate pass.
        Return BaseDados.Insere("INSERT INTO PlanificacaoConteudos (FK_Curso, FK_Ano, FK_Disciplina, AnoLectivo, AplicacaoOrigem, NumeroOrdem, Conteudo, SubConteudo, TotalSumarios) " &
                                "VALUES (1, 11, 168, @p0, 'Alunos', @p1, @p2, @p3, @p4)", ano, ordem, conteudo, subConteudo, tempos)
    End Function

    ''' <summary>The saved plan of the 7.º year's Português in 2026: "ordem|conteúdo|sub-conteúdo|tempos", by order.</summary>
    Private Function Guardado() As List(Of String)
        ' An empty sub-content gives two bars in a row, as in "1|Leitura||2". Only AnoLectivo 2026
        ' is read, so the 2025 rows some tests insert never show here.
        Return BaseDados.Consulta("SELECT NumeroOrdem || '|' || Conteudo || '|' || SubConteudo || '|' || TotalSumarios FROM PlanificacaoConteudos " &
                                  "WHERE FK_Curso = 1 AND FK_Ano = 11 AND FK_Disciplina = 168 AND AnoLectivo = 2026 ORDER BY NumeroOrdem").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    ''' <summary>The course screen with the course's content-plan tab in front.</summary>
    Private Function Ecra() As MenuPlanificacao
        Dim menu = Mostra(New MenuCursos())
        ' Only one course exists, so row 0 is always 'Básico'.
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        ' Lets the selection's handlers run before the tab is switched; the tab's contents depend
        ' on the selected course.
        SWF.Application.DoEvents()
        Separador(menu, "Planificação de conteúdos")
        ' Single() fails the test if the tab holds no MenuPlanificacao or more than one.
        Return menu.tabSeparadores.SelectedTab.Controls.OfType(Of MenuPlanificacao)().Single()
    End Function

    Private Function Grelha(e As SWF.Control) As SWF.DataGridView
        Return Ctl(Of SWF.DataGridView)(e, "dgPlanificacao")
    End Function

    Private Function Itens(e As SWF.Control) As List(Of String)
        ' The columns are in the same order as Guardado's concatenation, so grid and database can
        ' be compared with one literal.
        Return Linhas(Grelha(e), "dgvNumOrdem", "dgvConteudo", "dgvSubConteudo", "dgvTotalSumarios")
    End Function

    Private Function Disciplinas(e As MenuPlanificacao) As List(Of String)
        ' Only the ends are trimmed, so the three spaces between year and subject in the expected
        ' "7.º   Português" must come from the grid itself.
        Return Ctl(Of SWF.DataGridView)(e, "DGAnoDisciplina").Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value).Trim()).ToList()
    End Function

    ''' <summary>Adds an item through the edit dialog, as the user does.</summary>
    Private Sub Adiciona(e As SWF.Control, conteudo As String, subConteudo As String, tempos As Integer)
        ' The item only enters the grid; it stays pending until the screen's own btnGravar, as
        ' MudarDeDisciplinaComAlteracoesPerguntaSeGrava and the first test show.
        Clica(e, "btnAdicionar")
        Dim j = Janela(Of JEditarPlanificacaoConteudo)()
        Ctl(Of SWF.ComboBox)(j, "cmbConteudo").Text = conteudo
        Ctl(Of SWF.TextBox)(j, "cmbSubConteudo").Text = subConteudo
        Ctl(Of SWF.NumericUpDown)(j, "nudTotalSumarios").Value = tempos
        Clica(j, "btnGravar")
    End Sub

    Private Shared Function Mensagem(texto As String, Optional resposta As DR = DR.OK) As String
        SWF.Application.DoEvents()
        ' The newest box whose text contains texto is taken. Mensagem("") therefore matches
        ' whatever box opened last, which is how several tests read a message they then assert
        ' exactly.
        Dim m = SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().LastOrDefault(Function(x) x.Message.Contains(texto))
        ' On failure the test lists every open message, so an unexpected prompt is visible in the
        ' report.
        Assert.True(m IsNot Nothing, "Falta a mensagem '" & texto & "'; há: " & String.Join(" | ", Mensagens()))
        ' Pressing the button closes the box and resumes the code that was waiting on it; the
        ' default answer is OK.
        m.Press(resposta)
        Return m.Message
    End Function

    ''' <summary>The path of the file just handed to the user.</summary>
    Private Shared Function Ficheiro() As String
        ' The path is whatever follows the fixed prefix. This assumes the message starts with
        ' exactly that text.
        Return Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length)
    End Function

    ''' <summary>Chooses a file in the import dialog's Excel (or CSV) box and presses Importar.</summary>
    Private Sub Importa(e As SWF.Control, caminho As String, Optional csv As Boolean = False, Optional confirmacao As String = Nothing)
        Clica(e, "btnImportar")
        ' The warning comes straight after btnImportar when a saved plan exists, before the import
        ' dialog opens. It is answered Yes first so that Janela can then find the dialog.
        If confirmacao IsNot Nothing Then Mensagem(confirmacao, DR.Yes)
        Dim j = Janela(Of JImportarPlanificacao)()
        ' Every file dialog now returns caminho, whatever it was asked for; Dispose clears this
        ' again.
        Gizmox.WebGUI.Forms.OpenFileDialog.Chooser = Function(d) caminho
        Dim caixa = Ctl(Of SWF.TextBox)(j, If(csv, "txtCSV", "txtFicheiro"))
        ' OnClick is not public, so it is invoked by reflection. This clicks the Excel or CSV box
        ' as a user would, and that is what asks the dialog for a file.
        GetType(SWF.Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(caixa, {EventArgs.Empty})
        ' Lets the file be read and any resulting message box open before the caller looks for it.
        SWF.Application.DoEvents()
    End Sub

    Private Shared Function Temporario(extensao As String, Optional conteudo As Byte() = Nothing) As String
        ' A Guid in "N" format keeps each file name unique, so repeated or concurrent runs never
        ' share a temporary file.
        Dim caminho = IO.Path.Combine(IO.Path.GetTempPath(), "planificacao-" & Guid.NewGuid().ToString("N") & extensao)
        ' With no content an empty file is written; AImportacaoAvisaDeFicheirosQueNaoServem passes
        ' its own non-Excel bytes.
        IO.File.WriteAllBytes(caminho, If(conteudo, New Byte() {}))
        Return caminho
    End Function

    ''' <summary>An .xlsx with a sheet of that name: a header row, then these rows.</summary>
    Private Shared Function Xlsx(folha As String, ParamArray linhas As Object()()) As String
        Using x As New i9.ExcelManager.PrettyXLSX
            x.CreatSingleShet(folha)
            ' The header row is cut to the first data row's width. A three-cell row therefore gets
            ' three headers, which is the "O número de colunas não é o esperado!" case.
            x.AddRow(DTOPlanificacaoConteudos.ToExcelHeaders().Take(linhas(0).Length).Select(Function(h) New i9.ExcelManager.PrettyXLSX.Cell(h, 1, 64, 0)).ToArray(), 10, 0)
            For Each l In linhas
                x.AddRow(l.Select(Function(v) New i9.ExcelManager.PrettyXLSX.Cell(v, 1, 64, 0)).ToArray(), 10, 0)
            Next
            ' The bytes are taken while the workbook is still open; each caller deletes the
            ' resulting file itself.
            Return Temporario(".xlsx", x.AsByteArray())
        End Using
    End Function

    <Fact>
    Public Sub AdicionaEditaERemoveItensGravaEVeOsDepoisDeReabrir()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        ' Two Português rows and one Inglês row, in year order then matrix order.
        Assert.Equal({"7.º   Português", "7.º   Inglês LE I", "8.º   Português"}, Disciplinas(e))
        Adiciona(e, "Leitura", "", 3)
        Adiciona(e, "Leitura", "Texto narrativo", 2)
        Adiciona(e, "Gramática", "", 4)
        ' Order numbers are given 1, 2, 3 in the order of adding, and the same content with
        ' another sub-content counts as a separate item.
        Assert.Equal({"1|Leitura||3", "2|Leitura|Texto narrativo|2", "3|Gramática||4"}, Itens(e))
        ' Edits row 0's tempos in the grid, from 3 to 5.
        Escreve(Grelha(e), "dgvTotalSumarios", 0, 5)
        ' Row index 2 is Gramática, the third item added.
        ClicaCelula(Grelha(e), "dgvApagar", 2)
        Mensagem("Pretende apagar o conteúdo selecionado?", DR.Yes)
        Clica(e, "btnGravar")
        ' Only the main btnGravar writes to the table; the deleted Gramática never reaches it, and
        ' the edited 5 does.
        Assert.Equal({"1|Leitura||5", "2|Leitura|Texto narrativo|2"}, Guardado())

        ClicaCelula(Grelha(e), "dgvEditar", 1)
        Dim j = Janela(Of JEditarPlanificacaoConteudo)()
        Ctl(Of SWF.TextBox)(j, "cmbSubConteudo").Text = "Texto poético"
        Clica(j, "btnGravar")
        ' Deleting row 0 leaves the remaining item with order 2; nothing is renumbered.
        ClicaCelula(Grelha(e), "dgvApagar", 0)
        Mensagem("Pretende apagar o conteúdo selecionado?", DR.Yes)
        Clica(e, "btnGravar")
        Assert.Equal({"2|Leitura|Texto poético|2"}, Guardado())
        ' A fresh screen reads back exactly what was saved.
        Assert.Equal({"2|Leitura|Texto poético|2"}, Itens(Ecra()))
    End Sub

    <Fact>
    Public Sub UmItemPorGravarEditadoNoDialogoAceitaDepoisUmaCelulaEditadaNaGrelha()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        Adiciona(e, "Leitura", "", 3)
        ClicaCelula(Grelha(e), "dgvEditar", 0)
        Dim j = Janela(Of JEditarPlanificacaoConteudo)()
        Ctl(Of SWF.TextBox)(j, "cmbSubConteudo").Text = "Conto"
        Clica(j, "btnGravar")
        ' The grid edit comes after a dialog edit of the same unsaved item; the saved row must
        ' carry both the "Conto" sub-content and the 5 tempos.
        Escreve(Grelha(e), "dgvTotalSumarios", 0, 5)
        Clica(e, "btnGravar")
        Assert.Equal({"1|Leitura|Conto|5"}, Guardado())
    End Sub

    <Fact>
    Public Sub MudarSoOTipoDeDisciplinaMostraOPlanoDesseTipo()
        Ambiente.Novo() : Curso() : Item(2026, 1, "Leitura") : Sessao()
        ' Same course, year, discipline and school year as the first row, differing only in
        ' FK_TipoDisciplina 5.
        Sql("INSERT INTO PlanificacaoConteudos (FK_Curso, FK_Ano, FK_Disciplina, FK_TipoDisciplina, AnoLectivo, AplicacaoOrigem, NumeroOrdem, Conteudo, TotalSumarios) " &
            "VALUES (1, 11, 168, 5, 2026, 'Alunos', 1, 'Escrita', 4)")
        Dim c = Mostra(New ControloPlanificacaoConteudos())
        ' Create, edit and delete rights are all granted, so nothing on the control is hidden for
        ' lack of access.
        Dim conf As New InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso With {.PCriar = True, .PEditar = True, .PApagar = True}
        c.Populate(conf, 1, 11, 168, 0, 0, 0, 2026, AppItem.Alunos)
        Assert.Equal({"1|Leitura||2"}, Itens(c))
        ' Only the sixth argument changes, from 0 to 5, and the grid switches to the row with
        ' FK_TipoDisciplina 5.
        c.Populate(conf, 1, 11, 168, 0, 5, 0, 2026, AppItem.Alunos)
        Assert.Equal({"1|Escrita||4"}, Itens(c))
    End Sub

    <Fact>
    Public Sub UmItemComSumariosNaoSeApaga()
        Ambiente.Novo() : Curso()
        Dim id = Item(2026, 1, "Leitura")
        ' The summary points at the item's key through FK_PlanificacaoConteudos; this link is what
        ' blocks the delete.
        Sql("INSERT INTO Sumario (FK_Disciplina, Data, Texto, FK_PlanificacaoConteudos) VALUES (168, '2026-10-01', 'Leitura do conto', @p0)", id)
        Sessao()
        Dim e = Ecra()
        ClicaCelula(Grelha(e), "dgvApagar", 0)
        Mensagem("Não pode apagar este conteúdo porque já tem sumários associados!")
        ' The refusal leaves both the grid and the table untouched.
        Assert.Equal({"1|Leitura||2"}, Itens(e))
        Assert.Equal({"1|Leitura||2"}, Guardado())
    End Sub

    <Fact>
    Public Sub AplicaAPlanificacaoDoAnoAnterior()
        Ambiente.Novo() : Curso()
        Item(2025, 1, "Leitura") : Item(2025, 2, "Escrita", "Resumo", 4)
        Sessao()
        Dim e = Ecra()
        Clica(e, "btnRecuperar")
        Mensagem("Esta operação vai aplicar todos os conteúdos programáticos do ano letivo anterior", DR.Yes)
        ' Both 2025 items are copied to 2026 with their order, sub-content and tempos, and the
        ' count is reported.
        Mensagem("Conteúdo(s) programático(s) copiado(s): 2.")
        Assert.Equal({"1|Leitura||2", "2|Escrita|Resumo|4"}, Guardado())
        Assert.Equal({"1|Leitura||2", "2|Escrita|Resumo|4"}, Itens(e))
    End Sub

    <Fact>
    Public Sub UmaPlanificacaoDoAnoAnteriorQueNaoSeGravaFicaPorGravarENaoSeExporta()
        Ambiente.Novo() : Curso()
        ' Two 2025 items with the same content and no sub-content, so the copied plan holds a
        ' duplicate.
        Item(2025, 1, "Leitura") : Item(2025, 2, "Leitura")
        Sessao()
        Dim e = Ecra()
        Clica(e, "btnRecuperar")
        Mensagem("Esta operação vai aplicar todos os conteúdos programáticos do ano letivo anterior", DR.Yes)
        ' Whatever box follows the copy, it is not the success count; nothing is written to 2026.
        Assert.DoesNotContain("copiado(s)", Mensagem(""))
        Assert.Empty(Guardado())
        Clica(e, "btExcel")
        ' Export is refused while the copied plan stays unsaved.
        Mensagem("Tem alterações pendentes por gravar!")
    End Sub

    <Fact>
    Public Sub ImportaUmXlsx()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        ' Cells are strings, including the order and tempos; the empty string is an empty
        ' sub-content.
        Dim f = Xlsx("Planificacao", {"1", "Leitura", "", "3"}, {"2", "Escrita", "Resumo", "4"})
        Importa(e, f)
        Clica(Janela(Of JImportarPlanificacao)(), "btImportar")
        ' btImportar writes straight to the table, with no separate save.
        Assert.Equal({"1|Leitura||3", "2|Escrita|Resumo|4"}, Guardado())
        Assert.Equal({"1|Leitura||3", "2|Escrita|Resumo|4"}, Itens(e))
        IO.File.Delete(f)
    End Sub

    <Fact>
    Public Sub ImportaUmCsv()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        ' The CSV is semicolon-separated with a header line and a trailing line break; the empty
        ' third field is an empty sub-content.
        Dim f = Temporario(".csv", Text.Encoding.UTF8.GetBytes("Ordem;Conteúdo programático;Sub-conteúdo programático;Tempos letivos (sumários)" & vbCrLf &
                                                                 "1;Leitura;;3" & vbCrLf & "2;Escrita;Resumo;4" & vbCrLf))
        Importa(e, f, True)
        Clica(Janela(Of JImportarPlanificacao)(), "btImportar")
        Assert.Equal({"1|Leitura||3", "2|Escrita|Resumo|4"}, Guardado())
        IO.File.Delete(f)
    End Sub

    <Fact>
    Public Sub ExportaParaUmXlsxComAsMesmasLinhas()
        Ambiente.Novo() : Curso()
        ' Inserted as order 2 then 1; the export must still list them by order.
        Item(2026, 2, "Escrita", "Resumo", 4) : Item(2026, 1, "Leitura")
        Sessao()
        Clica(Ecra(), "btExcel")
        Dim caminho = Ficheiro()
        Assert.EndsWith("Planificacao.xlsx", caminho)
        Using s = IO.File.OpenRead(caminho)
            ' The true argument reads the first row as column names, which are then compared with
            ' ToExcelHeaders.
            Dim dt = i9.ExcelManager.Extensions.ExportSheetToDataTable(s, "Planificacao", True)
            Assert.Equal(DTOPlanificacaoConteudos.ToExcelHeaders(), dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))
            Assert.Equal({"1|Leitura||2", "2|Escrita|Resumo|4"}, dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)))
        End Using
        IO.File.Delete(caminho)
    End Sub

    <Fact>
    Public Sub ASoDisciplinasDaPautaFicaGuardada()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        ' Ticking the box filters out Inglês, whose matrix row is not shown on the grade sheet.
        Ctl(Of SWF.CheckBox)(e, "cbxShowOnlyVisible").Checked = True
        Assert.Equal({"7.º   Português", "8.º   Português"}, Disciplinas(e))
        ' A new screen starts with the box ticked, so the choice is kept beyond the screen that
        ' made it.
        Dim outra = Ecra()
        Assert.True(Ctl(Of SWF.CheckBox)(outra, "cbxShowOnlyVisible").Checked)
        Assert.Equal({"7.º   Português", "8.º   Português"}, Disciplinas(outra))
    End Sub

    <Fact>
    Public Sub ImprimeOEB207()
        Ambiente.Novo() : Curso()
        Item(2026, 1, "Leitura", "Conto", 2) : Item(2026, 2, "Leitura", "Poema", 3) : Item(2025, 1, "Antigo")
        Sessao()
        Dim e = Ecra()
        ' The button is found by its text rather than its name.
        Procura(Of SWF.Button)(e, Function(b) b.Text = "EB207").PerformClick()
        Dim texto = TextoDoPdf(Ficheiro())
        Assert.Contains("PLANIFICAÇÃO DE CONTEÚDOS", texto)
        Assert.Contains("Conto", texto)
        Assert.Contains("Poema", texto)
        ' The 2025 item "Antigo" is left out, so the report covers only the 2026 plan.
        Assert.DoesNotContain("Antigo", texto)
    End Sub

    ''' <summary>The view model of the 7.º year's Português plan of 2026, as the screen opens it.</summary>
    Private Shared Function VM() As ViewModels.GerirPlanificacoesDisciplinaVM
        ' The arguments are the same as the first Populate call in
        ' MudarSoOTipoDeDisciplinaMostraOPlanoDesseTipo.
        Return New ViewModels.GerirPlanificacoesDisciplinaVM(1, 11, 168, 0, 0, 0, 2026, AppItem.Alunos)
    End Function

    Private Shared Function Novo(vm As ViewModels.GerirPlanificacoesDisciplinaVM, ordem As Integer, conteudo As String, tempos As Integer) As DTOPlanificacaoConteudos
        ' Key 0, an empty sub-content, and the view model's own course, year, discipline, school
        ' year and application.
        Return New DTOPlanificacaoConteudos(0, vm.FK_Curso, vm.FK_Ano, vm.FK_Disciplina, 0, 0, 0, vm.AnoLectivo, vm.AplicacaoOrigem, ordem, conteudo, "", tempos, True)
    End Function

    <Fact>
    Public Sub OVMRecusaItensSemConteudoSemTemposComOrdemRepetidaOuDeOutraDisciplina()
        Ambiente.Novo() : Curso() : Item(2026, 1, "Leitura") : Sessao()
        Dim v = VM()
        ' A content made only of spaces counts as empty. Each error ends with a new line, except
        ' the other-discipline one below.
        Assert.Equal("O conteúdo não está preenchido!" & Environment.NewLine, v.AdicionaItem(Novo(v, 2, " ", 1)))
        Assert.Equal("Falta indicar o número de tempos letivos!" & Environment.NewLine, v.AdicionaItem(Novo(v, 2, "Escrita", 0)))
        Assert.Equal("O número de ordem já existe!" & Environment.NewLine, v.AdicionaItem(Novo(v, 1, "Escrita", 1)))
        Dim outra = Novo(v, 2, "Escrita", 1) : outra.FK_Disciplina = 2001
        Assert.Equal("O conteúdo não é para esta disciplina!", v.AdicionaItem(outra))
        ' None of the rejected items marks the plan as changed.
        Assert.False(v.IsDirty)
        ' Surrounding spaces do not make the content empty.
        Assert.Equal("", v.AdicionaItem(Novo(v, 2, " Escrita ", 1)))
        ' With no 2025 items and an unsaved item pending, the copy returns -1.
        Assert.Equal(-1, v.CopiaDoAnoLectivoPassado("admin", ""))
    End Sub

    <Fact>
    Public Sub GravarRecusaUmPlanoInvalidoEGuardaERegistaOUsoNosSumarios()
        Ambiente.Novo() : Curso() : Item(2026, 1, "Leitura") : Item(2026, 2, "Escrita") : Sessao()
        Dim v = VM()
        Dim escrita = v.PlanificacaoDisciplina.Last()
        Dim repetido = Novo(v, 1, "Leitura", 2)
        ' Turns Escrita into a second order-1 "Leitura", which breaks both the order rule and the
        ' content rule at once.
        v.EditaItem(escrita, repetido)
        ' Both errors are reported in this order and nothing is written; the table still holds the
        ' original two items.
        Assert.Equal("Há números de ordem repetidos!" & Environment.NewLine & "Há conteúdos/sub-conteúdos duplicados!" & Environment.NewLine, v.Gravar("admin", ""))
        Assert.Equal({"1|Leitura||2", "2|Escrita||2"}, Guardado())

        v = VM()
        v.UsarNosSumarios = False
        Assert.Equal("", v.Gravar("admin", ""))
        ' A new view model reads the saved False back.
        Assert.False(VM().UsarNosSumarios)
        ' The change is logged once, with the old and new values at the end of the description.
        Assert.Equal(1L, BaseDados.Escalar("SELECT COUNT(*) FROM LogCurriculo WHERE Accao = 'Alterou uso de planificação nos sumários' AND Descricao LIKE '%de True para False'"))
        ' The screen's checkbox shows the opposite of UsarNosSumarios: False leaves it ticked.
        Assert.True(Procura(Of SWF.CheckBox)(Ecra(), Function(c) c.Name = "chbNaoUsarNosSumarios").Checked)
    End Sub

    <Fact>
    Public Sub AImportacaoAvisaDeFicheirosQueNaoServem()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        ' An .xlsx name with plain-text bytes, for the not-an-Excel-file message.
        Dim lixo = Temporario(".xlsx", Text.Encoding.UTF8.GetBytes("não é uma folha"))
        Dim semFolha = Xlsx("Folha1", {"1", "Leitura", "", "3"})
        Dim tresColunas = Xlsx("Planificacao", {"1", "Leitura", ""})
        For Each caso In {Tuple.Create(lixo, "O ficheiro escolhido não é um ficheiro Excel XLS ou XLSX!"), Tuple.Create(semFolha, "A folha Planificacao não está presente no ficheiro!"),
                          Tuple.Create(tresColunas, "O número de colunas não é o esperado!")}
            Importa(e, caso.Item1)
            ' Choosing each file reports its specific problem straight away.
            Assert.Equal(caso.Item2, Mensagem(""))
            Clica(Janela(Of JImportarPlanificacao)(), "btImportar")
            ' The bad file leaves nothing to import, so btImportar only says so.
            Assert.Equal("Não há dados a importar", Mensagem(""))
            ' The dialog is closed by hand, so the next loop's Janela finds the new one.
            Janela(Of JImportarPlanificacao)().Close()
            IO.File.Delete(caso.Item1)
        Next
        Assert.Empty(Guardado())
    End Sub

    <Fact>
    Public Sub AImportacaoListaAsLinhasQueNaoServemEImportaAsOutras()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        Dim f = Temporario(".csv", Text.Encoding.UTF8.GetBytes(String.Join(vbCrLf, {"1;Leitura;;3", "2;;;3", "x;Escrita;;3", "0;Escrita;;3", "3;Escrita;;0",
                                                                                         "1;Outro;;2", "4;leitura;;2", "5;Curta", "6;Escrita;Resumo;4"}) & vbCrLf))
        Importa(e, f, True)
        Clica(Janela(Of JImportarPlanificacao)(), "btImportar")
        ' The list ends with three line breaks before the question.
        Assert.Equal("As seguintes linhas não serão importadas:" & vbCrLf & " * Linha 2: Falta preencher dados" & vbCrLf & " * Linha 3: Formato inválido nos dados numéricos" & vbCrLf &
                     " * Linha 4: Número de ordem inválido" & vbCrLf & " * Linha 5: Tempos letivos inválido" & vbCrLf & " * Linha 6: Dados duplicados" & vbCrLf &
                     " * Linha 7: Dados duplicados" & vbCrLf & " * Linha 8: Não tem todos os campos necessários" & vbCrLf & vbCrLf & vbCrLf & "Deseja continuar com a importação?",
                     Mensagem("As seguintes linhas", DR.Yes))
        ' The accepted lines keep their own orders, 1 and 6, with no renumbering.
        Assert.Equal({"1|Leitura||3", "6|Escrita|Resumo|4"}, Guardado())
        IO.File.Delete(f)
    End Sub

    <Fact>
    Public Sub MudarDeDisciplinaComAlteracoesPerguntaSeGrava()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Ecra()
        Adiciona(e, "Leitura", "", 3)
        ' Row 1 is the 7.º Inglês; moving there with the added item pending triggers the prompt.
        ClicaCelula(Ctl(Of SWF.DataGridView)(e, "DGAnoDisciplina"), "dgtNum", 1)
        Mensagem("Pretende gravar as alterações à planificação dos conteúdos programáticos da disciplina?", DR.Yes)
        ' Yes saves the pending item to the Português plan before switching.
        Assert.Equal({"1|Leitura||3"}, Guardado())
        ' The grid now shows the Inglês plan, which is empty.
        Assert.Empty(Itens(e))
    End Sub

    <Fact>
    Public Sub ImportarPorCimaDeUmPlanoGuardadoDeixaReverOuRecomecar()
        Ambiente.Novo() : Curso() : Item(2026, 1, "Leitura") : Sessao()
        Dim e = Ecra()
        Dim f = Xlsx("Planificacao", {"1", "Escrita", "", "3"}, {"2", "Gramática", "", "4"})
        ' A saved order-1 item already exists, so the import first warns that changes will be
        ' lost.
        Importa(e, f, confirmacao:="Ao proceder com a importação, os conteúdos entretanto adicionados serão perdidos!")
        Clica(Janela(Of JImportarPlanificacao)(), "btImportar")
        Dim caixa = SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().Last()
        Assert.StartsWith("Não foi possível importar todos os registos!", caixa.Message)
        ' The box's Yes and No buttons carry the texts "Rever manualmente" and "Reiniciar
        ' processo".
        Assert.Equal({"Rever manualmente", "Reiniciar processo"}, {"Sim", "Não"}.Select(Function(t) Procura(Of SWF.Button)(caixa, Function(b) b.DialogResult = If(t = "Sim", SWF.DialogResult.Yes, SWF.DialogResult.No)).Text))
        caixa.Press(DR.Yes)
        ' Reviewing keeps the saved order-1 Leitura and adds only the non-clashing Gramática to
        ' the grid.
        Assert.Equal({"1|Leitura||2", "2|Gramática||4"}, Itens(e))
        ' The merged plan is not saved yet.
        Assert.Equal({"1|Leitura||2"}, Guardado())
        IO.File.Delete(f)
    End Sub

End Class
