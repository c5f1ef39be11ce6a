Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>The "Apoios" tab of the course screen: a subject's categories of learning difficulties.</summary>
Public Class ApoiosTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test and disposes it afterwards, so
    ''' whatever a test left open is closed before the next one looks for windows or message boxes.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>
    ''' The course 'Básico' (DL 55) with Português (matrix 1) and Inglês (matrix 2), and 'Outro' (DL 56) with Português
    ''' (matrix 3), both running in 2026; Português of 'Básico' has in 2026 the category 'Leitura' with 'Fluência'
    ''' (named in a student's support process) and the empty category 'Escrita'.
    ''' </summary>
    Private Sub Dados()
        ' Each test gets its own temporary database, so the fixed primary keys below (901, 1, 2
        ' ...) never meet rows left by another test.
        Ambiente.Novo()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso) VALUES (901, 'Português'), (902, 'Inglês')")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 4, 'Básico', 'DL 55'), (2, 1, 4, 'Outro', 'DL 56')")
        ' One class for each course, both in 2026, the same school year that Sessao opens.
        Sql("INSERT INTO Turma (FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 1, 2026, '7A'), (1, 2, 2026, '7B')")
        ' The Ordem values put Português before Inglês in 'Básico', which is why Ecra's row 1 is
        ' Português and row 2 is Inglês; 'Outro' has only Português.
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 1, 901, 1), (2, 1, 902, 2), (3, 2, 901, 1)")
        ' Leitura gets key 1 and Escrita key 2, so Guardadas lists Leitura first even though the
        ' panels show Escrita first.
        Sql("INSERT INTO CategoriaDificuldade (PK_CategoriaDificuldade, FK_Curso, FK_Disciplina, AnoLectivo, Descricao) VALUES (1, 1, 901, 2026, 'Leitura'), (2, 1, 901, 2026, 'Escrita')")
        Sql("INSERT INTO Dificuldade (PK_Dificuldade, FK_CategoriaDificuldade, Descricao) VALUES (1, 1, 'Fluência')")
        Sql("INSERT INTO Aluno (PK_Aluno, Nome) VALUES (1, 'Ana')")
        ' Ana's support process names Fluência, so deleting Fluência is refused and Leitura's
        ' delete button stays disabled.
        Sql("INSERT INTO ProcessoApoioDificuldade (FK_Dificuldade, FK_Aluno) VALUES (1, 1)")
        Sessao()
    End Sub

    ''' <summary>The course screen on the course's "Apoios" tab, with the subject of that row chosen in its list.</summary>
    Private Function Ecra(curso As String, linha As Integer) As dificuldadesPorDisciplina
        ' Mostra shows the menu on a form and pumps events, so its Load has filled dgCursos before
        ' a row is looked for.
        Dim menu = Mostra(New MenuCursos())
        ' The first cell is matched with Contains, so the text must be specific enough: "DL 55"
        ' matches only 'Básico'.
        Dim r = menu.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value).Contains(curso))
        ' The course is made current before the tab is brought forward, so the "Apoios" tab is
        ' loaded for that course.
        menu.dgCursos.CurrentCell = r.Cells(0)
        Separador(menu, "Apoios")
        ' DirectCast throws if the tab's first control is not the subject-categories view.
        Dim a = DirectCast(menu.tabSeparadores.SelectedTab.Controls(0), dificuldadesPorDisciplina)
        ' The row number picks the subject: with this data 1 is Português and 2 is Inglês.
        ClicaCelula(Ctl(Of SWF.DataGridView)(a.DisciplinasDoCurso_Apoios, "DG"), "dgtDisciplina", linha)
        Return a
    End Function

    ''' <summary>
    ''' The panels are taken in the order of the panel's Controls collection, which is the order the
    ''' assertions compare against.
    ''' </summary>
    Private Function Categorias(a As dificuldadesPorDisciplina) As List(Of ControloCriacaoCategoriasDificuldades)
        Return Ctl(Of SWF.FlowLayoutPanel)(a, "flpDificuldades").Controls.OfType(Of ControloCriacaoCategoriasDificuldades)().ToList()
    End Function

    ''' <summary>
    ''' Single throws when no panel, or more than one, carries the name.
    ''' </summary>
    Private Function Categoria(a As dificuldadesPorDisciplina, nome As String) As ControloCriacaoCategoriasDificuldades
        Dim c = Categorias(a).Single(Function(x) x.lblNomeCategoriaDificuldade.Text = nome)
        ' A panel whose btnGravar is hidden is treated as collapsed and expanded through
        ' btnExpand, so its grid and buttons are reachable.
        If Not Ctl(Of SWF.Button)(c, "btnGravar").Visible Then Clica(c, "btnExpand")
        Return c
    End Function

    Private Function Grelha(c As ControloCriacaoCategoriasDificuldades) As SWF.DataGridView
        Return Ctl(Of SWF.DataGridView)(c, "DGVDificuldades")
    End Function

    ''' <summary>
    ''' Each stored category with each of its difficulties as
    ''' "course|subject|year|category|difficulty"; the LEFT JOIN and IFNULL turn a category with
    ''' none into one row with an empty last field, e.g. "1|901|2026|Escrita|". Rows follow the
    ''' keys, so creation order, not the screen's alphabetical order.
    ''' </summary>
    Private Function Guardadas() As List(Of String)
        Return BaseDados.Consulta("SELECT c.FK_Curso || '|' || c.FK_Disciplina || '|' || c.AnoLectivo || '|' || c.Descricao || '|' || IFNULL(d.Descricao, '') FROM CategoriaDificuldade c " &
                                  "LEFT JOIN Dificuldade d ON d.FK_CategoriaDificuldade = c.PK_CategoriaDificuldade ORDER BY c.PK_CategoriaDificuldade, d.PK_Dificuldade").
            Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    <Fact>
    Public Sub UmaDisciplinaMostraAsSuasCategoriasEUmaCategoriaNovaJuntaSe()
        Dados()
        Dim a = Ecra("DL 55", 1)
        ' The panels come sorted by name, although Leitura was stored first.
        Assert.Equal({"Escrita", "Leitura"}, Categorias(a).Select(Function(c) c.lblNomeCategoriaDificuldade.Text))
        Assert.Equal({"Fluência"}, Linhas(Grelha(Categoria(a, "Leitura")), "dgtNomeDificuldade"))
        Clica(a, "btAdicionar")
        Dim j = Janela(Of JInserirCategoriaDificuldade)()
        j.txtCategoria.Text = "Leitura"
        Clica(j, "btnSave")
        ' A name already used by a category of the same subject is refused, and the dialog stays
        ' open, so a second name can be typed in it.
        Assert.Equal("Já existe uma categoria com esta designação.", Responde())
        j.txtCategoria.Text = "Oralidade"
        Clica(j, "btnSave")
        Assert.False(Aberta(Of JInserirCategoriaDificuldade)())
        Assert.Equal({"Escrita", "Leitura", "Oralidade"}, Categorias(a).Select(Function(c) c.lblNomeCategoriaDificuldade.Text))
        ' The new category takes the chosen course and subject and the session's year, has no
        ' difficulties yet, and has the highest key, so it comes last.
        Assert.Equal("1|901|2026|Oralidade|", Guardadas().Last())
        ' Another subject's panels take the place of these, which are disposed.
        Dim antes = Categorias(a)
        ' Row 2 is Inglês, which has no categories.
        ClicaCelula(Ctl(Of SWF.DataGridView)(a.DisciplinasDoCurso_Apoios, "DG"), "dgtDisciplina", 2)
        Assert.Empty(Categorias(a))
        Assert.All(antes, Sub(c) Assert.True(c.IsDisposed))
    End Sub

    <Fact>
    Public Sub AsDificuldadesDumaCategoriaSaoAcrescentadasRenomeadasEApagadas()
        Dados()
        Dim a = Ecra("DL 55", 1)
        Dim c = Categoria(a, "Escrita")
        Clica(c, "btnNovalinha")
        Escreve(Grelha(c), "dgtNomeDificuldade", 0, "Ortografia")
        Clica(c, "btnNovalinha")
        Escreve(Grelha(c), "dgtNomeDificuldade", 1, "Caligrafia")
        Clica(c, "btnGravar")
        ' Both new rows are saved with a single btnGravar and follow Fluência, because Leitura's
        ' key is lower than Escrita's.
        Assert.Equal({"1|901|2026|Leitura|Fluência", "1|901|2026|Escrita|Ortografia", "1|901|2026|Escrita|Caligrafia"}, Guardadas())

        ' Closing everything and opening the screen again makes the grid show what was read back
        ' from the database, not what was typed.
        FechaTudo()
        a = Ecra("DL 55", 1)
        c = Categoria(a, "Escrita")
        Assert.Equal({"Ortografia", "Caligrafia"}, Linhas(Grelha(c), "dgtNomeDificuldade"))
        Escreve(Grelha(c), "dgtNomeDificuldade", 0, "Ortografia e acentuação")
        Clica(c, "btnGravar")
        ClicaCelula(Grelha(c), "dgvBtnColApaga", 1)
        ' Responde answers Yes, so the deletion goes ahead once the difficulty's name has been
        ' shown in the question.
        Assert.Equal("Esta operação removerá a dificuldade ""Caligrafia""." & Environment.NewLine & "Deseja prosseguir?", Responde())
        Assert.Equal({"1|901|2026|Leitura|Fluência", "1|901|2026|Escrita|Ortografia e acentuação"}, Guardadas())
        Assert.Equal({"Ortografia e acentuação"}, Linhas(Grelha(c), "dgtNomeDificuldade"))
    End Sub

    <Fact>
    Public Sub UmaDificuldadeGravadaEApagadaNaMesmaVisitaSaiDaBaseDeDados()
        Dados()
        Dim c = Categoria(Ecra("DL 55", 1), "Escrita")
        Clica(c, "btnNovalinha")
        Escreve(Grelha(c), "dgtNomeDificuldade", 0, "Ortografia")
        Clica(c, "btnGravar")
        ' The row is deleted without reopening the screen, right after it was saved.
        ClicaCelula(Grelha(c), "dgvBtnColApaga", 0)
        Responde()
        ' The deleted difficulty leaves Escrita with no difficulties, so the category shows with
        ' an empty last field.
        Assert.Equal({"1|901|2026|Leitura|Fluência", "1|901|2026|Escrita|"}, Guardadas())
    End Sub

    <Fact>
    Public Sub RecusaLinhasEmBrancoEApagarODificuldadeEmUsoOuACategoriaComDificuldades()
        Dados()
        Dim a = Ecra("DL 55", 1)
        Dim c = Categoria(a, "Leitura")
        Clica(c, "btnNovalinha")
        Clica(c, "btnNovalinha")
        ' The second btnNovalinha is refused while the first new row is still blank.
        Assert.Equal("Existem registos em branco.", Responde())
        ClicaCelula(Grelha(c), "dgvBtnColApaga", 0)
        ' Row 0 is Fluência, which Ana's support process uses.
        Assert.Equal("A dificuldade está em utilização pelo que não é possível eliminá-la!", Responde())
        ' A category with difficulties can't be deleted; an empty one can, after the confirmation.
        Assert.False(Ctl(Of SWF.Button)(c, "btnApagaCategoria").Enabled)
        ' One that got a difficulty since it was shown is refused with the message.
        Sql("INSERT INTO Dificuldade (PK_Dificuldade, FK_CategoriaDificuldade, Descricao) VALUES (9, 2, 'Ortografia')")
        Clica(Categoria(a, "Escrita"), "btnApagaCategoria")
        Assert.Equal("Esta categoria tem dificuldades associadas pelo que será impossível eliminar a mesma!", Responde())
        ' Once the difficulty is removed again, the same click reaches the confirmation instead.
        Sql("DELETE FROM Dificuldade WHERE PK_Dificuldade = 9")
        Clica(Categoria(a, "Escrita"), "btnApagaCategoria")
        Assert.Equal("Esta operação removerá a categoria ""Escrita""." & Environment.NewLine & "Deseja prosseguir?", Responde())
        ' The deleted panel is disposed but may still be counted, so disposed panels are left out.
        Assert.Equal({"Leitura"}, Categorias(a).Where(Function(x) Not x.IsDisposed).Select(Function(x) x.lblNomeCategoriaDificuldade.Text))
        Assert.Equal({"1|901|2026|Leitura|Fluência"}, Guardadas())
    End Sub

    <Fact>
    Public Sub RecuperaDoAnoAnteriorOQueEsteAnoNaoTemEAListaEAtualizada()
        Dados()
        ' In 2025 Leitura exists, as in 2026, and Atenção exists only in 2025.
        Sql("INSERT INTO CategoriaDificuldade (PK_CategoriaDificuldade, FK_Curso, FK_Disciplina, AnoLectivo, Descricao) VALUES (10, 1, 901, 2025, 'Leitura'), (11, 1, 901, 2025, 'Atenção')")
        ' Fluência is in Leitura in both years, so only Compreensão and Concentração are missing
        ' from 2026.
        Sql("INSERT INTO Dificuldade (FK_CategoriaDificuldade, Descricao) VALUES (10, 'Fluência'), (10, 'Compreensão'), (11, 'Concentração')")
        Dim a = Ecra("DL 55", 1)
        Clica(a, "btRecuperar")
        Dim j = Janela(Of JRecuperarDificuldades)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAlinea")
        ' The recovery list offers only what 2026 lacks: Leitura|Fluência is absent, and blank
        ' rows ("|") are filtered out.
        Assert.Equal({"Atenção|Concentração", "Leitura|Compreensão"}, Linhas(dg, "dgtAbreviatura", "dgtDescricao").Where(Function(l) l <> "|"))
        Ctl(Of SWF.CheckBox)(j, "cbxTodos").Checked = True
        Clica(j, "btnSave")
        ' Atenção becomes a new panel, while Leitura's missing difficulty joins the existing
        ' Leitura instead of creating a second one.
        Assert.Equal({"Atenção", "Escrita", "Leitura"}, Categorias(a).Select(Function(c) c.lblNomeCategoriaDificuldade.Text))
        Assert.Equal({"Fluência", "Compreensão"}, Linhas(Grelha(Categoria(a, "Leitura")), "dgtNomeDificuldade"))
    End Sub

    <Fact>
    Public Sub CopiaAsCategoriasDaDisciplinaParaDisciplinasDeOutroCurso()
        Dados()
        Dim j As New JReplicaDificuldades
        ' Populate is given matrix 1 (Português of 'Básico'); before a course is chosen, the grid
        ' offers only Inglês, the other subject of that course.
        j.Populate(1)
        j.Show()
        Dim cmb = Ctl(Of SWF.ComboBox)(j, "cmbCurso")
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DG")
        Assert.Equal({"Inglês"}, Linhas(dg, "dgtDisciplina").Where(Function(l) l <> ""))
        ' Choosing 'Outro' puts its subjects in the grid, where row 0 is its only one, Português.
        cmb.SelectedValue = 2
        Clica(j, "btGuardar")
        Assert.Equal("Não selecionou nenhuma disciplina.", Responde())
        Escreve(dg, "ckb", 0, True)
        Clica(j, "btGuardar")
        Assert.StartsWith("Tenha em atenção", Responde())
        ' Skip(2) passes over the two original categories; both are copied, the empty Escrita
        ' included, under course 2, the same subject and 2026.
        Assert.Equal({"2|901|2026|Escrita|", "2|901|2026|Leitura|Fluência"}, Guardadas().Skip(2))
    End Sub

    <Fact>
    Public Sub CopiaCategoriasEDificuldadesDeUmCursoEAnoParaOutro()
        Dados()
        ' With every category moved to 2025, the copy goes from 2025 into the session's year.
        Sql("UPDATE CategoriaDificuldade SET AnoLectivo = 2025")
        Dim j As New JCopyCategoriaEDificuldades
        j.Populate()
        j.Show()
        Ctl(Of SWF.ComboBox)(j, "cmbAnoLetivo").SelectedValue = 2025
        Clica(j, "btGuardar")
        ' All three missing choices are reported together, each followed by a line break.
        Assert.Equal("Não selecionou um curso de origem." & vbNewLine & "Não selecionou um curso de destino." & vbNewLine & "Não selecionou qualquer parâmetro." & vbNewLine, Responde())
        Ctl(Of SWF.ComboBox)(j, "cmbCursos").SelectedValue = 1
        Dim disciplinas = Ctl(Of SWF.DataGridView)(j, "DGDisciplinas")
        ' Only Português is offered for 'Básico' in 2025, although the course also has Inglês.
        Assert.Equal({"Português"}, Linhas(disciplinas, "dgtDisciplina").Where(Function(l) l <> ""))
        ClicaCelula(disciplinas, "dgtDisciplina", 0)
        Dim catdif = Ctl(Of SWF.DataGridView)(j, "DGCatDif")
        Assert.Equal({"Escrita|", "Leitura|Fluência"}, Linhas(catdif, "dgtCategoria", "dgtDificuldade").Where(Function(l) l <> "|"))
        ' Only row 1 (Leitura with Fluência) is ticked, so Escrita is not copied.
        Escreve(catdif, "ckbDeP", 1, True)
        Ctl(Of SWF.ComboBox)(j, "cmbCursoTarget").SelectedValue = 2
        Clica(j, "btGuardar")
        Assert.StartsWith("Tenha em atenção que:", Responde())
        Assert.Equal({"2|901|2026|Leitura|Fluência"}, Guardadas().Skip(2))
    End Sub

    <Fact>
    Public Sub UmaDisciplinaEmDoisGruposCopiaAsCategoriasDeCadaGrupoEscolhido()
        Dados()
        Sql("UPDATE CategoriaDificuldade SET AnoLectivo = 2025")
        ' Português of 'Básico' also in group LE 1 (22); 'Outro' has it only there.
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Ordem) VALUES (4, 1, 901, 22, 3)")
        ' 'Outro' now has Português only inside group 22.
        Sql("UPDATE MatrizCurricular SET FK_GrupoOpcaoDisciplinar = 22 WHERE PK_MatrizCurricular = 3")
        Dim j As New JCopyCategoriaEDificuldades
        j.Populate()
        j.Show()
        Ctl(Of SWF.ComboBox)(j, "cmbAnoLetivo").SelectedValue = 2025
        Ctl(Of SWF.ComboBox)(j, "cmbCursos").SelectedValue = 1
        Dim disciplinas = Ctl(Of SWF.DataGridView)(j, "DGDisciplinas")
        ' The grouped row is told apart by the group's name in brackets.
        Assert.Equal({"Português", "Português (LE 1)"}, Linhas(disciplinas, "dgtDisciplina").Where(Function(l) l <> ""))
        Escreve(disciplinas, "ckbDisc", 0, True)
        Escreve(disciplinas, "ckbDisc", 1, True)
        Ctl(Of SWF.ComboBox)(j, "cmbCursoTarget").SelectedValue = 2
        Clica(j, "btGuardar")
        Assert.StartsWith("Tenha em atenção que:", Responde())
        ' With both rows ticked, each category arrives once in 'Outro', with 2026 as its year.
        Assert.Equal({"2|901|2026|Escrita|", "2|901|2026|Leitura|Fluência"}, Guardadas().Skip(2))
    End Sub
End Class
