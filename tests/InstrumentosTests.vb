Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports GListViewItem = Gizmox.WebGUI.Forms.ListViewItem
Imports Modelos = InovarServices.ModelosDeInstrumentosDeAvaliacao

Public Class InstrumentosTests

    ''' <summary>A basic course (1st cycle) and a secondary one running in 2026/2027: their levels are the year's.</summary>
    Private Sub Cursos()
        ' Curso 1 has level 2 and Curso 2 has level 5. The instruments list shows these as the
        ' columns "1.º Ciclo" and "Secundário", with one level checkbox column for each.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (1, 1, 2, 'Ensino Básico'), (2, 1, 5, 'Ciências')")
    End Sub

    ''' <summary>An instrument of a school year (not one of the program's own), applicable to the levels given.</summary>
    Private Function Instrumento(ano As Integer, nome As String, ParamArray niveis As Integer()) As Integer
        ' The row is inserted without setting Inovar. ApagarDepoisDeConfirmar's sibling test
        ' counts such rows under Inovar = 0.
        Dim id = BaseDados.Insere("INSERT INTO InstrumentoAvaliacao (AnoLectivo, Nome) VALUES (@p0, @p1)", ano, nome)
        For Each n In niveis
            Sql("INSERT INTO InstrumentoAvaliacaoNivel (FK_Instrumento, Nivel) VALUES (@p0, @p1)", id, n)
        Next
        Return id
    End Function

    ''' <summary>Opens the course screen, selects the first course and the instruments' tab, as the user does.</summary>
    Private Function Separador() As CriarEditarInstrumntosDeAvaliacao
        ' A course row must be current before the instruments tab is selected. The DoEvents call
        ' lets the tab build its embedded screen, which is then looked up as the page's only
        ' CriarEditarInstrumntosDeAvaliacao.
        Dim menu = Mostra(New MenuCursos())
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        Dim pagina = menu.tabSeparadores.TabPages.Cast(Of SWF.TabPage).Single(Function(p) p.Text = "Instrumentos de Avaliação")
        menu.tabSeparadores.SelectedTab = pagina
        SWF.Application.DoEvents()
        Return pagina.Controls.OfType(Of CriarEditarInstrumntosDeAvaliacao).Single()
    End Function

    Private Function Linhas(ecra As CriarEditarInstrumntosDeAvaliacao) As List(Of GListViewItem)
        Return ecra.lvInstrumentosDeAvaliacao.Items.Cast(Of GListViewItem).ToList()
    End Function

    Private Function Controlo(Of T As SWF.Control)(linha As GListViewItem, coluna As Integer) As T
        ' Each list cell holds an embedded control. Column 0 is the name box, then one checkbox
        ' per level, then the delete button; with two levels, the delete button is column 3.
        Return DirectCast(DirectCast(linha.SubItems(coluna), GListViewItem.ListViewSubControlItem).Control, T)
    End Function

    Private Function Nome(linha As GListViewItem) As SWF.TextBox
        Return Controlo(Of SWF.TextBox)(linha, 0)
    End Function

    Private Function Linha(ecra As CriarEditarInstrumntosDeAvaliacao, texto As String) As GListViewItem
        ' Uses Single, so a missing name or a name shown twice fails the test rather than picking
        ' a row.
        Return Linhas(ecra).Single(Function(l) Nome(l).Text = texto)
    End Function

    ''' <summary>The instrument's row in the database: name and levels ("Nome:1,5").</summary>
    Private Function Guardado(codigo As Integer) As String
        ' Levels are joined in ascending order, so an instrument with levels 5 and 2 reads
        ' "Nome:2,5". An instrument with no levels gives "Nome:", because IFNULL turns the empty
        ' GROUP_CONCAT into ''.
        Return CStr(BaseDados.Escalar("SELECT Nome || ':' || IFNULL((SELECT GROUP_CONCAT(Nivel) FROM (SELECT Nivel FROM InstrumentoAvaliacaoNivel WHERE FK_Instrumento = @p0 ORDER BY Nivel)), '') FROM InstrumentoAvaliacao WHERE CodigoInstrumento = @p0", codigo))
    End Function

    Private Function Mensagens() As List(Of Gizmox.WebGUI.Forms.MessageBoxForm)
        Return SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().ToList()
    End Function

    ''' <summary>The last message shown: its text, after it is answered.</summary>
    Private Function Responde(Optional resposta As Gizmox.WebGUI.Forms.DialogResult = Gizmox.WebGUI.Forms.DialogResult.OK) As String
        ' Takes the most recently opened message box, presses the given answer and returns its
        ' text. Calling this with no message open throws from Last.
        Dim m = Mensagens().Last()
        m.Press(resposta)
        Return m.Message
    End Function

    Private Sub FechaJanelas()
        ' The forms are copied with ToList before closing, because closing a form changes
        ' Application.OpenForms while it is being enumerated.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).Where(Function(x) TypeOf x Is Gizmox.WebGUI.Forms.MessageBoxForm OrElse TypeOf x Is JConfiguracoesAvaliacaoQualitativa).ToList()
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub UmAnoSemInstrumentosRecebeOsOitoPorOmissao()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Separador()
        Assert.Equal({"Portefólio", "Registo de observação de aula", "Registo de verificação do caderno diário", "Relatório", "Teste", "Trabalho", "Trabalho de casa", "Trabalho de projeto"},
                     Linhas(ecra).Select(Function(l) Nome(l).Text))
        Assert.Equal({"Instrumento", "1.º Ciclo", "Secundário", ""}, ecra.lvInstrumentosDeAvaliacao.Columns.Cast(Of SWF.ColumnHeader).Select(Function(c) c.Text))
        ' Eight default instruments times the two levels of the year's courses gives the 16 level
        ' rows counted next.
        Assert.Equal(8, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacao WHERE AnoLectivo = 2026 AND Inovar = 1")))
        Assert.Equal(16, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacaoNivel")))
        ' The program's own instruments keep their name and can't be deleted.
        Assert.True(Nome(Linhas(ecra)(0)).ReadOnly)
        ' Column 3 is the delete button.
        Assert.False(Controlo(Of SWF.Button)(Linhas(ecra)(0), 3).Visible)
    End Sub

    ''' <summary>
    ''' Whether the control's colour is drawn on the screen at a point of it, once the drawing the X server has yet to
    ''' send is done (up to 2 s).
    ''' </summary>
    Private Function Desenhado(c As SWF.Control, x As Integer, y As Integer) As Boolean
        ' A single-pixel bitmap is enough, since only one screen point is sampled.
        Using imagem As New Drawing.Bitmap(1, 1), g = Drawing.Graphics.FromImage(imagem)
            ' 40 attempts with 50 ms pauses give the 2 s limit. Each attempt first pumps events so
            ' that pending drawing can reach the screen.
            For tentativa = 1 To 40
                SWF.Application.DoEvents()
                g.CopyFromScreen(c.PointToScreen(New Drawing.Point(x, y)), Drawing.Point.Empty, New Drawing.Size(1, 1))
                ' The point counts as drawn only if the screen pixel matches the control's own
                ' back colour exactly.
                If imagem.GetPixel(0, 0).ToArgb() = c.BackColor.ToArgb() Then Return True
                Threading.Thread.Sleep(50)
            Next
        End Using
        Return False
    End Function

    <Fact>
    Public Sub DepoisDeOutroCursoOSeparadorMostraOsInstrumentosEUmCPorNivel()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim menu = Mostra(New MenuCursos())
        ' The test switches course 1, 2, 1. It returns to tab 0 before each change, so opening the
        ' instruments tab again rebuilds it for the new course.
        For Each indice In {0, 1, 0}
            menu.tabSeparadores.SelectedIndex = 0
            menu.dgCursos.CurrentCell = menu.dgCursos.Rows(indice).Cells(0)
            Procurar.Separador(menu, "Instrumentos de Avaliação")
        Next
        Dim ecra = menu.tabSeparadores.SelectedTab.Controls.OfType(Of CriarEditarInstrumntosDeAvaliacao).Single()
        ' The form is moved to the screen origin so that the points sampled by CopyFromScreen fall
        ' on it.
        menu.FindForm().Location = Drawing.Point.Empty
        SWF.Application.DoEvents()

        ' Every name box is drawn over the list, not hidden under it.
        Assert.Equal(8, Linhas(ecra).Count)
        For Each l In Linhas(ecra)
            ' The sample is taken 3 px inside the right edge, halfway down. This is where a name
            ' box hidden under the list would show the list's colour instead. The box's text is
            ' the failure message.
            Assert.True(Desenhado(Nome(l), Nome(l).Width - 3, Nome(l).Height \ 2), Nome(l).Text)
        Next
        ' One "C" per level, past the name column.
        Dim botoes = ecra.Controls.OfType(Of SWF.Button).Where(Function(b) b.Text = "C").ToList()
        Assert.Equal(2, botoes.Count)
        ' Every "C" button must sit to the right of the name column, that is, over a level column.
        Assert.All(botoes, Sub(b) Assert.True(b.Left > ecra.lvInstrumentosDeAvaliacao.Columns(0).Width))
    End Sub

    <Fact>
    Public Sub UmInstrumentoNovoFicaComONomeEOsNiveisMarcados()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Separador()
        ecra.btnAdicionar.PerformClick()
        ' The added row appears first in the list.
        Dim nova = Linhas(ecra)(0)
        Nome(nova).Text = "Questionário"
        ' Only level column 1 is cleared. The saved "Questionário:5" shows that a new row's other
        ' level box started checked.
        Controlo(Of SWF.CheckBox)(nova, 1).Checked = False
        ecra.btnGravar.PerformClick()

        ' The row's Tag carries the saved instrument, which gives its code.
        Dim codigo = DirectCast(nova.Tag, Modelos.Instrumento).CodigoInstrumento
        Assert.Equal("Questionário:5", Guardado(codigo))
        Dim depois = Linha(Separador(), "Questionário")
        Assert.False(Controlo(Of SWF.CheckBox)(depois, 1).Checked)
        Assert.True(Controlo(Of SWF.CheckBox)(depois, 2).Checked)
    End Sub

    <Fact>
    Public Sub RenomearMudaONomeNosCriteriosENasMarcacoes()
        Ambiente.Novo()
        Cursos()
        Dim codigo = Instrumento(2026, "Questionário", 2)
        ' The code is passed as text for CodigoIntrumento. A 2025 row with the same code is added
        ' so the test can check that the rename only touches 2026.
        Sql("INSERT INTO InstrumentosCriteriosSemestre (AnoLetivo, CodigoIntrumento, Instrumento) VALUES (2026, @p0, 'Questionário'), (2025, @p0, 'Questionário')", codigo.ToString())
        Sessao()
        Dim ecra = Separador()
        ' A teacher marks it while the screen is open.
        Sql("INSERT INTO Professor (PK_Professor, Nome) VALUES (1, 'Ana')")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 1, 2, 2026, '10A')")
        ' This marking is inserted after the screen was loaded, yet the rename below must still
        ' reach it.
        Sql("INSERT INTO MarcacaoInstrumentoAvaliacao (AnoLectivo, CodigoInstrumento, Instrumento, FK_Professor, FK_Turma, Disciplina) VALUES (2026, @p0, 'Questionário', 1, 1, 'Física')", codigo)

        Nome(Linha(ecra, "Questionário")).Text = "Questionário oral"
        ecra.btnGravar.PerformClick()

        Assert.Equal("Questionário oral:2", Guardado(codigo))
        ' Only the current year's criteria row takes the new name; the 2025 row keeps the old one.
        Assert.Equal({"2025 Questionário", "2026 Questionário oral"},
                     BaseDados.Consulta("SELECT AnoLetivo || ' ' || Instrumento FROM InstrumentosCriteriosSemestre ORDER BY AnoLetivo").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Equal("Questionário oral", BaseDados.Escalar("SELECT Instrumento FROM MarcacaoInstrumentoAvaliacao"))
    End Sub

    <Fact>
    Public Sub UmNomeRepetidoERecusado()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Separador()
        ecra.btnAdicionar.PerformClick()
        Dim caixa = Nome(Linhas(ecra)(0))
        ' "teste" differs from the default "Teste" only in case, and it is still refused. The box
        ' is cleared and a message is left open, which FechaJanelas then closes.
        caixa.Text = "teste"
        Assert.Equal("", caixa.Text)
        Assert.Contains("Já existe um instrumento de avaliação com o mesmo nome.", Mensagens().Select(Function(m) m.Message))
        FechaJanelas()
    End Sub

    <Fact>
    Public Sub MudarSoAsMaiusculasDoProprioNomeNaoERepetido()
        Ambiente.Novo()
        Cursos()
        Instrumento(2026, "Questionário", 2)
        Sessao()
        Dim caixa = Nome(Linha(Separador(), "Questionário"))
        ' Changing only the case of an instrument's own name is not a duplicate: the text stays
        ' and no message appears.
        caixa.Text = "questionário"
        Assert.Equal("questionário", caixa.Text)
        Assert.Empty(Mensagens())
    End Sub

    <Fact>
    Public Sub ApagarDepoisDeConfirmar()
        Ambiente.Novo()
        Cursos()
        Dim codigo = Instrumento(2026, "Questionário", 2, 5)
        Dim ficha = Instrumento(2026, "Ficha", 2)
        Sessao()
        Dim ecra = Separador()
        ' This rename is typed but not saved. It must survive deleting another row and must not be
        ' written to the database.
        Nome(Linha(ecra, "Ficha")).Text = "Ficha oral"
        Controlo(Of SWF.Button)(Linha(ecra, "Questionário"), 3).PerformClick()
        ' The expected text includes the trailing space. Answering Yes confirms the deletion.
        Assert.Equal("Deseja apagar o instrumento selecionado ? ", Responde(Gizmox.WebGUI.Forms.DialogResult.Yes))

        ' Only the deleted row leaves: the name typed in another row stays on screen, not yet saved.
        Assert.Contains("Ficha oral", Linhas(ecra).Select(Function(l) Nome(l).Text))
        Assert.Equal("Ficha:2", Guardado(ficha))

        ' Both the instrument row and its level rows (2 and 5) are removed.
        Assert.Equal(0, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacao WHERE CodigoInstrumento = @p0", codigo)))
        Assert.Equal(0, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacaoNivel WHERE FK_Instrumento = @p0", codigo)))
        Assert.DoesNotContain("Questionário", Linhas(ecra).Select(Function(l) Nome(l).Text))
    End Sub

    <Fact>
    Public Sub UmInstrumentoEmUsoNaoSeApaga()
        Ambiente.Novo()
        Cursos()
        Dim marcado = Instrumento(2026, "Questionário", 2)
        Dim nosCriterios = Instrumento(2026, "Ficha", 2)
        Dim noutroAno = Instrumento(2026, "Debate", 2)
        Sql("INSERT INTO Professor (PK_Professor, Nome) VALUES (1, 'Ana'), (2, 'Rui')")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 1, 1, 2026, '1A'), (2, 1, 1, 2026, '2A')")
        ' The Questionário markings include one repeated row (Ana, 1A, Estudo do Meio), which the
        ' message below lists once. The Debate marking belongs to 2025.
        Sql("INSERT INTO MarcacaoInstrumentoAvaliacao (AnoLectivo, CodigoInstrumento, Instrumento, FK_Professor, FK_Turma, Disciplina) VALUES " &
            "(2026, @p0, 'Questionário', 2, 2, 'Português'), (2026, @p0, 'Questionário', 1, 1, 'Estudo do Meio'), (2026, @p0, 'Questionário', 1, 1, 'Estudo do Meio'), (2025, @p1, 'Debate', 1, 1, 'Português')", marcado, noutroAno)
        Sql("INSERT INTO InstrumentosCriteriosSemestre (AnoLetivo, CodigoIntrumento, Instrumento) VALUES (2026, @p0, 'Ficha'), (2025, @p1, 'Debate')", nosCriterios.ToString(), noutroAno.ToString())
        Sessao()
        Dim ecra = Separador()
        ' Marked by teachers: its name is locked, and deleting it lists where it is used.
        Assert.False(Nome(Linha(ecra, "Questionário")).Enabled)
        Controlo(Of SWF.Button)(Linha(ecra, "Questionário"), 3).PerformClick()
        ' Each teacher, class and subject appears once, Ana's line before Rui's, separated by
        ' vbNewLine, with the spacing kept as shown.
        Assert.Equal("O instrumento de avaliação escolhido está em uso, pelo que não pode ser removido : " & vbNewLine & vbNewLine &
                     "Ana , no 1A  a Estudo do Meio " & vbNewLine & "Rui , no 2A  a Português ", Responde())

        Controlo(Of SWF.Button)(Linha(ecra, "Ficha"), 3).PerformClick()
        ' An instrument that is not marked but is used in the year's criteria is refused with a
        ' different message.
        Assert.Equal("O instrumento de avaliação escolhido encontra-se em uso nos critérios de avaliação, pelo qual não pode ser apagado.", Responde())
        ' Both refusals were answered, so no message box remains open, and all three instruments
        ' are still stored.
        Assert.Empty(Mensagens())
        Assert.Equal(3, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacao WHERE Inovar = 0")))

        ' Uses in another school year don't count.
        Controlo(Of SWF.Button)(Linha(ecra, "Debate"), 3).PerformClick()
        ' Debate is used only in 2025, so deletion is offered. Answering No keeps it.
        Assert.Equal("Deseja apagar o instrumento selecionado ? ", Responde(Gizmox.WebGUI.Forms.DialogResult.No))
    End Sub

    <Fact>
    Public Sub CopiarOsInstrumentosDoAnoAnterior()
        Ambiente.Novo()
        Cursos()
        Instrumento(2025, "Questionário", 2)
        ' Only the 2025 instruments are candidates; the 2024 Debate is not copied.
        Instrumento(2025, "Teste", 2, 5)
        Instrumento(2024, "Debate", 2)
        Sessao()
        Dim ecra = Separador()
        ecra.btnCopiarAnoLetivoAnterior.PerformClick()
        Assert.StartsWith("Esta operação vai copiar todos os instrumentos", Responde(Gizmox.WebGUI.Forms.DialogResult.Yes))
        ' Opening the screen had already created the eight defaults, "Teste" among them. Only
        ' Questionário is copied, which gives 8 + 1 = 9 rows.
        Assert.Equal("Instrumento(s) de avaliação copiado(s): 1.", Responde())
        Assert.Equal(9, Linhas(ecra).Count)
        Dim copiado = DirectCast(Linha(ecra, "Questionário").Tag, Modelos.Instrumento)
        Assert.Equal("Questionário:2", Guardado(copiado.CodigoInstrumento))

        ' The year has instruments of its own now: copying again is refused.
        ecra.btnCopiarAnoLetivoAnterior.PerformClick()
        ' The year now has instruments, so a second copy is refused after a single message with no
        ' confirmation step. The count stays at 9.
        Assert.StartsWith("Não é possível copiar os instrumentos de avaliação do ano letivo anterior, porque já existem", Responde())
        Assert.Empty(Mensagens())
        Assert.Equal(9, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacao WHERE AnoLectivo = 2026")))
    End Sub

    <Fact>
    Public Sub ARegraDosRegistosEmPeriodosAnterioresFicaGuardada()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Separador()
        ' A year without its own setting shows "Não".
        Assert.True(ecra.rbtNao.Checked)
        ' Clicking "Sim" stores the setting for 2026 at once, with no save button. Reopening the
        ' tab shows it, while 2025 still has no setting.
        ecra.rbtSim.PerformClick()
        Assert.True(InovarServices.UtilizacaoInstrumentosDeAvaliacao.Get(2026).PodeAlterarPeriodosAnteriores)
        Assert.True(Separador().rbtSim.Checked)
        Assert.Null(InovarServices.UtilizacaoInstrumentosDeAvaliacao.Get(2025))
    End Sub

    ''' <summary>Opens the mentions of a level with its "C" button.</summary>
    Private Function Mencoes(ecra As CriarEditarInstrumntosDeAvaliacao, nivel As Integer) As JConfiguracoesAvaliacaoQualitativa
        ' Open windows are closed first, so Single below finds only the window this click opens.
        FechaJanelas()
        ' Picks the last "C" button whose Tag names the requested level.
        ecra.Controls.OfType(Of SWF.Button).Last(Function(b) b.Text = "C" AndAlso DirectCast(b.Tag, Modelos.NivelDeEnsino).Codigo = nivel).PerformClick()
        Return SWF.Application.OpenForms.OfType(Of JConfiguracoesAvaliacaoQualitativa).Single()
    End Function

    ''' <summary>Types a row of the mentions: menção, descrição, ordem, positiva, início, fim.</summary>
    Private Sub Escreve(linha As GListViewItem, valor As String, descricao As String, positiva As Boolean, inicio As String, fim As String)
        ' Column 3 (ordem) is not typed. The stored Ordem follows the row's position, as
        ' GuardadasDoNivel's results show.
        Controlo(Of SWF.TextBox)(linha, 1).Text = valor
        Controlo(Of SWF.TextBox)(linha, 2).Text = descricao
        Controlo(Of SWF.CheckBox)(linha, 4).Checked = positiva
        Controlo(Of SWF.TextBox)(linha, 5).Text = inicio
        Controlo(Of SWF.TextBox)(linha, 6).Text = fim
    End Sub

    Private Function Novas(j As JConfiguracoesAvaliacaoQualitativa, ParamArray linhas As String()()) As JConfiguracoesAvaliacaoQualitativa
        For Each l In linhas
            Botao(j, "btnAdd").PerformClick()
            ' Each row array is valor, descrição, "+" for positive, início, fim. Each new line is
            ' filled in as the last row of the list.
            Escreve(j.LVNotas.Items.Cast(Of GListViewItem).Last(), l(0), l(1), l(2) = "+", l(3), l(4))
        Next
        Return j
    End Function

    Private Function Botao(j As SWF.Form, nome As String) As SWF.Button
        Return DirectCast(j.Controls.Find(nome, True).Single(), SWF.Button)
    End Function

    Private Function GuardadasDoNivel(nivel As Integer) As List(Of String)
        ' Positiva comes out as 0 or 1. For example, a positive "S" from 10 to 13 at position 2
        ' reads "2 S Suficiente 1 10-13".
        Return BaseDados.Consulta("SELECT Ordem || ' ' || Valor || ' ' || Descricao || ' ' || Positiva || ' ' || Inicio || '-' || Fim FROM MencaoInstrumentoAvaliacao WHERE FK_NivelInstrumento = @p0 ORDER BY Ordem", nivel).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    <Fact>
    Public Sub AsMencoesDeUmNivelSaoAcrescentadasEditadasERemovidas()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Separador()
        Dim j = Novas(Mencoes(ecra, 5), {"I", "Insuficiente", "-", "0", "9"}, {"S", "Suficiente", "+", "10", "13"}, {"B", "Bom", "+", "14", "20"})
        Botao(j, "btnGravar").PerformClick()
        Assert.Equal({"1 I Insuficiente 0 0-9", "2 S Suficiente 1 10-13", "3 B Bom 1 14-20"}, GuardadasDoNivel(5))

        j = Mencoes(ecra, 5)
        Dim linhas = j.LVNotas.Items.Cast(Of GListViewItem).ToList()
        ' Shortening B to 14-17 leaves room for MB at 18-20, so the scale stays fully covered
        ' without overlap.
        Controlo(Of SWF.TextBox)(linhas(2), 6).Text = "17"
        Novas(j, {"MB", "Muito Bom", "+", "18", "20"})
        Botao(j, "btnGravar").PerformClick()
        Assert.Equal({"1 I Insuficiente 0 0-9", "2 S Suficiente 1 10-13", "3 B Bom 1 14-17", "4 MB Muito Bom 1 18-20"}, GuardadasDoNivel(5))

        ' In the mentions list, column 0 is the delete button.
        Controlo(Of SWF.Button)(Mencoes(ecra, 5).LVNotas.Items.Cast(Of GListViewItem).First(), 0).PerformClick()
        Assert.Equal("Deseja apagar a menção selecionada?", Responde(Gizmox.WebGUI.Forms.DialogResult.Yes))
        ' Deleting the first mention does not renumber the rest: they keep orders 2, 3 and 4.
        Assert.Equal({"2 S Suficiente 1 10-13", "3 B Bom 1 14-17", "4 MB Muito Bom 1 18-20"}, GuardadasDoNivel(5))
        FechaJanelas()
    End Sub

    <Fact>
    Public Sub OsNiveisDoAnoSaoOsDosCursosQueFuncionamNele()
        Ambiente.Novo()
        ' Only Cozinha (2025-2026) and Informática (active, with 0 for both years) run in 2026.
        ' Básico is inactive, Antigo ends in 2025 and Futuro starts in 2027, so all three are left
        ' out.
        Sql("INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim, Activo) VALUES " &
            "(1, 16, 'Cozinha', 2025, 2026, 1), (1, 2, 'Básico', 0, 0, 0), (1, 3, 'Antigo', 2020, 2025, 1), (1, 5, 'Futuro', 2027, 0, 1), (1, 46, 'Informática', 0, 0, 1)")
        Sessao()
        Dim ecra = Separador()
        Assert.Equal({"Instrumento", "3.º Ciclo", "Profissional", ""}, ecra.lvInstrumentosDeAvaliacao.Columns.Cast(Of SWF.ColumnHeader).Select(Function(c) c.Text))
        Assert.Equal({"4", "46"}, BaseDados.Consulta("SELECT DISTINCT Nivel FROM InstrumentoAvaliacaoNivel ORDER BY Nivel").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub OsInstrumentosPorOmissaoSoSeCriamNumAnoSemNenhum()
        Ambiente.Novo()
        Cursos()
        Instrumento(2025, "Teste", 2)
        Sessao()
        ' Opening the tab twice must not add a second set. The 2025 instrument does not count as
        ' one of 2026's own, so the eight defaults are created.
        Separador()
        Separador()
        Assert.Equal(8, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacao WHERE AnoLectivo = 2026")))

        Ambiente.Novo()
        Cursos()
        Instrumento(2026, "Questionário", 2)
        Sessao()
        ' A year that already has any instrument gets no defaults.
        Assert.Equal({"Questionário"}, Linhas(Separador()).Select(Function(l) Nome(l).Text))
    End Sub

    <Fact>
    Public Sub UmNivelMarcadoGravaLogoEUmaLinhaNovaSemNomeNaoFica()
        Ambiente.Novo()
        Cursos()
        Dim codigo = Instrumento(2026, "Questionário", 2, 5)
        Sessao()
        Dim ecra = Separador()
        ' Unchecking a level saves it immediately, without pressing Gravar.
        Controlo(Of SWF.CheckBox)(Linha(ecra, "Questionário"), 2).Checked = False
        Assert.Equal("Questionário:2", Guardado(codigo))

        ecra.btnAdicionar.PerformClick()
        ' Two clicks on Adicionar leave only one stored row with an empty name.
        ecra.btnAdicionar.PerformClick()
        Assert.Equal(1, CInt(BaseDados.Escalar("SELECT COUNT(*) FROM InstrumentoAvaliacao WHERE Nome = ''")))
        Nome(Linha(ecra, "Questionário")).Text = "Questionário oral"
        ' Saving drops the unnamed row from both the database and the screen, leaving only the
        ' renamed instrument.
        ecra.btnGravar.PerformClick()
        Assert.Equal({"Questionário oral"}, BaseDados.Consulta("SELECT Nome FROM InstrumentoAvaliacao").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        Assert.Equal(1, Linhas(ecra).Count)
    End Sub

    <Fact>
    Public Sub UmNivelSemMencoesComecaPelasNotasQualitativasDosSeusCursos()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome) VALUES (1, 4, 'Básico'), (1, 16, 'Cozinha')")
        ' The active grades for levels 4 and 16 are offered for level 4, ordered by Ordem. The
        ' inactive "X" and level 5's "S" are not offered.
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem, Activo) VALUES " &
            "(1, 16, 'B', 'Bom', 1, 2, 1), (1, 4, 'I', 'Insuficiente', 0, 1, 1), (1, 4, 'X', 'Antiga', 0, 3, 0), (1, 5, 'S', 'Secundário', 1, 1, 1)")
        Sessao()
        Dim j = Mencoes(Separador(), 4)
        Dim linhas = j.LVNotas.Items.Cast(Of GListViewItem).ToList()
        Assert.Equal({"I Insuficiente 1 False", "B Bom 2 True"}, linhas.Select(Function(l) $"{Controlo(Of SWF.TextBox)(l, 1).Text} {Controlo(Of SWF.TextBox)(l, 2).Text} {Controlo(Of SWF.TextBox)(l, 3).Text} {Controlo(Of SWF.CheckBox)(l, 4).Checked}"))
        ' They have no range yet: saving asks for one.
        Botao(j, "btnGravar").PerformClick()
        ' The offered grades have no start or end, so saving reports empty ranges and nothing is
        ' stored.
        Assert.Contains("-Intervalos vazios", Responde())
        ' 0-49 and 50-100 cover level 4's scale with no gap or overlap.
        Controlo(Of SWF.TextBox)(linhas(0), 5).Text = "0" : Controlo(Of SWF.TextBox)(linhas(0), 6).Text = "49"
        Controlo(Of SWF.TextBox)(linhas(1), 5).Text = "50" : Controlo(Of SWF.TextBox)(linhas(1), 6).Text = "100"
        Botao(j, "btnGravar").PerformClick()
        Assert.Equal({"1 I Insuficiente 0 0-49", "2 B Bom 1 50-100"}, GuardadasDoNivel(4))
        FechaJanelas()
    End Sub

    <Fact>
    Public Sub MencoesComErrosNaoSeGravam()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Separador()
        ' The 1st cycle's scale is 0-100, the secondary's 0-20.
        Dim j = Novas(Mencoes(ecra, 2), {"I", "Insuficiente", "-", "0", "150"})
        Assert.Equal("Use valores  0 - 100  ", Responde())
        ' Mencoes closes the previous window first. Level 5's scale is 0-20, so 25 is refused.
        j = Novas(Mencoes(ecra, 5), {"I", "Insuficiente", "-", "0", "25"})
        Assert.Equal("Use valores  0 - 20  ", Responde())

        ' 0-10 and 10-15 share the value 10, and B has no end. A single save therefore reports
        ' empty ranges, overlap and incomplete coverage together.
        j = Novas(Mencoes(ecra, 5), {"I", "Insuficiente", "-", "0", "10"}, {"S", "Suficiente", "+", "10", "15"}, {"B", "Bom", "+", "16", ""})
        Botao(j, "btnGravar").PerformClick()
        Assert.Equal("Para poder aplicar a configuração, verifique e corrija as situações seguintes:" & vbNewLine & "-Intervalos vazios" & vbNewLine &
                     "-Intervalos que se intersetam." & vbNewLine & "-Os intervalos não estão a ocupar toda a escala.  0 - 20 ", Responde())
        Dim linhas = j.LVNotas.Items.Cast(Of GListViewItem).ToList()
        Controlo(Of SWF.TextBox)(linhas(1), 5).Text = "11"
        Controlo(Of SWF.TextBox)(linhas(2), 6).Text = "20"
        ' The comparison of descriptions ignores case: "insuficiente" clashes with row 0, and the
        ' box reverts to "Suficiente".
        Controlo(Of SWF.TextBox)(linhas(1), 2).Text = "insuficiente"
        Assert.Equal("Descrição já em uso", Responde())
        Assert.Equal("Suficiente", Controlo(Of SWF.TextBox)(linhas(1), 2).Text)
        Botao(j, "btnGravar").PerformClick()
        Assert.Empty(Mensagens())
        Assert.Equal({"1 I Insuficiente 0 0-10", "2 S Suficiente 1 11-15", "3 B Bom 1 16-20"}, GuardadasDoNivel(5))
        FechaJanelas()
    End Sub

    <Fact>
    Public Sub UmaMencaoDeUmSoValorCobreEsseValorEUmInicioApagadoFicaVazio()
        Ambiente.Novo()
        Cursos()
        Sessao()
        ' A range whose start equals its end (20-20) is valid and covers that single value, so
        ' 0-19 plus 20-20 fills 0-20.
        Dim j = Novas(Mencoes(Separador(), 5), {"S", "Suficiente", "+", "0", "19"}, {"E", "Excelente", "+", "20", "20"})
        Botao(j, "btnGravar").PerformClick()
        Assert.Empty(Mensagens().Select(Function(m) m.Message))
        Assert.Equal({"1 S Suficiente 1 0-19", "2 E Excelente 1 20-20"}, GuardadasDoNivel(5))

        ' Clearing a start makes the range empty. The save is refused and the stored mentions stay
        ' as they were.
        Controlo(Of SWF.TextBox)(j.LVNotas.Items.Cast(Of GListViewItem).Last(), 5).Text = ""
        Botao(j, "btnGravar").PerformClick()
        Assert.Contains("-Intervalos vazios", Responde())
        Assert.Equal({"1 S Suficiente 1 0-19", "2 E Excelente 1 20-20"}, GuardadasDoNivel(5))
        FechaJanelas()
    End Sub

End Class
