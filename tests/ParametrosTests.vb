Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>The "Parâmetros" tab of the course screen: a subject's assessment parameters and domains.</summary>
Public Class ParametrosTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance per test and disposes it afterwards, so FechaTudo runs after
    ''' every test, including failed ones.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>
    ''' A 3.º ciclo course 'Básico' (years 7.º-9.º) running in 2026 with Português (matrix 1, hours in 7.º and 8.º) and
    ''' Inglês (matrix 2); a second course 'Outro' with Português (matrix 3); the level's domain 'Conhecimentos' in 2026.
    ''' </summary>
    Private Sub Dados()
        Ambiente.Novo()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso) VALUES (901, 'Português'), (902, 'Inglês')")
        ' Both courses are level 4 and each has a 2026 class, so both appear in the course list
        ' under their decrees.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 4, 'Básico', 'DL 55'), (2, 1, 4, 'Outro', 'DL 56')")
        Sql("INSERT INTO Turma (FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 1, 2026, '7A'), (1, 2, 2026, '7B')")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 1, 901, 1), (2, 1, 902, 2), (3, 2, 901, 1)")
        ' Matrix 1 has hours in two years and matrix 2 in one. These rows decide which year
        ' columns of the parameter grid can be ticked.
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (1, 11, 3), (1, 12, 3), (2, 11, 2), (3, 11, 3)")
        ' Domain key 1 is the value NovoParametro writes to choose 'Conhecimentos'.
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (PK_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem) " &
            "VALUES (1, 1, 4, 2026, 'CON', '', 'Conhecimentos', 1)")
        Sessao()
    End Sub

    ''' <summary>The course screen on the course's "Parâmetros" tab, with the subject of that row chosen in its list.</summary>
    Private Function Ecra(curso As String, linha As Integer) As Parametros
        ' The course row is matched with Contains on column 0, so the first row whose text
        ' includes curso is chosen. It is made current before the tab switch so that the tab loads
        ' that course.
        Dim menu = Mostra(New MenuCursos())
        Dim r = menu.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value).Contains(curso))
        menu.dgCursos.CurrentCell = r.Cells(0)
        Separador(menu, "Parâmetros")
        ' The tab's first control is the Parametros panel. linha then picks the subject: row 0 is
        ' '<Global>' and later rows follow the matrix order.
        Dim p = DirectCast(menu.tabSeparadores.SelectedTab.Controls(0), Parametros)
        ClicaCelula(Lista(p), "dgtDisciplina", linha)
        Return p
    End Function

    ''' <summary>
    ''' The subject list sits inside the DisciplinasDoCurso control named for this tab.
    ''' </summary>
    Private Function Lista(p As Parametros) As SWF.DataGridView
        Return Ctl(Of SWF.DataGridView)(Ctl(Of DisciplinasDoCurso)(p, "DisciplinasDoCurso_Parametros"), "DG")
    End Function

    Private Function Grelha(p As Parametros) As SWF.DataGridView
        Return Ctl(Of SWF.DataGridView)(p, "DGParametrosPorDisciplina")
    End Function

    ''' <summary>
    ''' The button appends a row, so the values go into the last index. A domain of 0 is written as
    ''' is and stored as FK_Area 0.
    ''' </summary>
    Private Sub NovoParametro(p As Parametros, nome As String, dominio As Integer, ordem As Integer)
        Clica(p, "btNovoParametro")
        Dim dg = Grelha(p), n = dg.Rows.Count - 1
        Escreve(dg, "dgtParametro", n, nome)
        Escreve(dg, "dgtcmbDominio", n, dominio)
        Escreve(dg, "dgtOrdem", n, ordem)
    End Sub

    ''' <summary>
    ''' Returns one string per parameter of the year: matrix, name, domain, order, year and the
    ''' comma list of years marked available, or an empty list when none are. Rows are ordered by
    ''' key, which is creation order.
    ''' </summary>
    Private Function Guardados(Optional ano As Integer = 2026) As List(Of String)
        Return BaseDados.Consulta("SELECT FK_MatrizCurricular || '|' || Parametro || '|' || FK_Area || '|' || Ordem || '|' || AnoLectivo || '|' || " &
                                  "IFNULL((SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM ParametroAvaliacaoAno a WHERE a.FK_ParametroAvaliacao = p.PK_ParametroAvaliacao AND a.Disponivel = 1), '') " &
                                  "FROM ParametroAvaliacao p WHERE AnoLectivo = @p0 ORDER BY PK_ParametroAvaliacao", ano).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
    End Function

    <Fact>
    Public Sub OsParametrosDumaDisciplinaSaoGravadosComDominioOrdemEAnosEVoltamDepoisDeReabrir()
        Dados()
        Dim p = Ecra("DL 55", 1)
        Assert.Equal({"<Global>", "Português", "Inglês"}, Linhas(Lista(p), "dgtDisciplina"))
        NovoParametro(p, "Testes escritos", 1, 1)
        NovoParametro(p, "Oralidade", 0, 2)
        Clica(p, "btGravarParametro")
        ' Both parameters are stored for matrix 1 with the three available years 11,12,13,
        ' although only 11 and 12 have hours. The grid's 9.º column is read-only.
        Assert.Equal({"1|Testes escritos|1|1|2026|11,12,13", "1|Oralidade|0|2|2026|11,12,13"}, Guardados())
        ' The 9.º year (no hours) can't be ticked.
        Assert.True(Grelha(p).Columns("9.º").ReadOnly)

        ' Closing everything and reopening shows the rows come back from the database with their
        ' domain and order intact.
        FechaTudo()
        Dim outra = Ecra("DL 55", 1)
        Assert.Equal({"Testes escritos|1|1", "Oralidade|0|2"}, Linhas(Grelha(outra), "dgtParametro", "dgtcmbDominio", "dgtOrdem"))
    End Sub

    <Fact>
    Public Sub NaoGravaParametrosEmBrancoNemRepetidos()
        Dados()
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btNovoParametro")
        ' A new row with no name is refused before anything is written.
        Clica(p, "btGravarParametro")
        Assert.Equal("Existem registos em branco.", Responde())
        ' Naming row 0 'Testes' and adding a second 'Testes' with another order makes a repeat,
        ' which is also refused. The empty table shows that neither attempt stored a row.
        Escreve(Grelha(p), "dgtParametro", 0, "Testes")
        NovoParametro(p, "Testes", 0, 2)
        Clica(p, "btGravarParametro")
        Assert.Equal("Existem registos iguais.", Responde())
        Assert.Empty(Guardados())
    End Sub

    <Fact>
    Public Sub ApagaUmParametroDepoisDeConfirmarMasNaoOQueTemNotas()
        Dados()
        ' Only parameter 1 has a grade in NotaParametro, which is what blocks its deletion.
        Sql("INSERT INTO ParametroAvaliacao (PK_ParametroAvaliacao, FK_MatrizCurricular, AnoLectivo, Parametro, Ordem) VALUES (1, 1, 2026, 'Avaliado', 1), (2, 1, 2026, 'Livre', 2)")
        Sql("INSERT INTO Aluno (PK_Aluno, Nome) VALUES (1, 'Ana')")
        Sql("INSERT INTO NotaParametro (FK_ParametroAvaliacao, FK_Aluno, Nota) VALUES (1, 1, '4')")
        Dim p = Ecra("DL 55", 1)
        Dim dg = Grelha(p)
        ' Row 0 is 'Avaliado' (order 1) and row 1 is 'Livre'. The delete button acts on the
        ' current cell's row.
        ClicaCelula(dg, "dgtParametro", 0)
        Clica(p, "btApagarParametro")
        Assert.Equal("Não é possível eliminar este parâmetro, pois está associado nas avaliações.", Responde())
        ClicaCelula(dg, "dgtParametro", 1)
        Clica(p, "btApagarParametro")
        ' Answering the confirmation removes 'Livre' from both the grid and the table, leaving
        ' only the graded parameter.
        Assert.Equal("Apagar o parâmetro selecionado?", Responde())
        Assert.Equal({"Avaliado"}, Linhas(dg, "dgtParametro"))
        Assert.Equal({"1|Avaliado|0|1|2026|"}, Guardados())
    End Sub

    <Fact>
    Public Sub OsParametrosGlobaisDoCursoNaLinhaGlobal()
        Dados()
        ' This is a course-wide parameter from 2025, tied to FK_Curso rather than to a matrix.
        ' 2026 has none.
        Sql("INSERT INTO ParametroAvaliacao (FK_Curso, AnoLectivo, TipoParametro, Parametro, Ordem) VALUES (1, 2025, 'Nenhum', 'Comportamento', 1)")
        ' Row 0 of the subject list is '<Global>', which shows the ParametrosDisciplina panel
        ' instead of the subject grid.
        Dim p = Ecra("DL 55", 0)
        Dim g = Procura(Of ParametrosDisciplina)(p)
        Assert.True(g.Visible)
        Dim dg = Ctl(Of SWF.DataGridView)(g, "DGParametros")
        ' Last year's are recovered into this year, which has none.
        Clica(g, "btCopiarParametros")
        Assert.Equal("Copiar os parâmetros e áreas parâmetro do ano letivo anterior?", Responde())
        ' A second message follows the confirmation and is answered before the grid is edited.
        Responde()
        Clica(g, "btnAdd")
        ' Row 0 holds the copied 'Comportamento', so the added row is index 1.
        Escreve(dg, "dgtParametro", 1, "Assiduidade")
        Escreve(dg, "dgtOrdem", 1, 2)
        Clica(g, "btnSave")
        ' The copy keeps Comportamento's type and order but marks no year available, while the row
        ' added here gets all three years 11,12,13. Both rows are course-wide, with FK_Disciplina
        ' 0.
        Assert.Equal({"Comportamento|1|0|1|Nenhum|", "Assiduidade|1|0|2|Nenhum|11,12,13"}, BaseDados.Consulta(
            "SELECT Parametro || '|' || FK_Curso || '|' || FK_Disciplina || '|' || Ordem || '|' || TipoParametro || '|' || IFNULL((SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM ParametroAvaliacaoAno " &
            "WHERE FK_ParametroAvaliacao = PK_ParametroAvaliacao AND Disponivel = 1), '') FROM ParametroAvaliacao WHERE AnoLectivo = 2026 ORDER BY PK_ParametroAvaliacao").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
    End Sub

    <Fact>
    Public Sub RecuperaOsParametrosDoAnoAnteriorDaDisciplinaOuDeOutroCurso()
        Dados()
        ' Sets up last year's domain 'Atitudes' (key 2) and two 2025 parameters: Empenho for this
        ' course's Português (matrix 1) and Leitura for the other course's Português (matrix 3).
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (PK_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao) VALUES (2, 1, 4, 2025, 'ATI', 'Atitudes')")
        Sql("INSERT INTO ParametroAvaliacao (PK_ParametroAvaliacao, FK_MatrizCurricular, AnoLectivo, Parametro, Ordem, FK_Area) VALUES (1, 1, 2025, 'Empenho', 1, 2), (2, 3, 2025, 'Leitura', 1, 0)")
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btCopiarParametros")
        Responde()
        ' Only Empenho is copied. The domain key in its grid row is looked up among the 2026
        ' domains and has code ATI, so the copy brought last year's domain into this year under a
        ' new key.
        Assert.Equal({"Empenho|ATI"}, Linhas(Grelha(p), "dgtParametro", "dgtcmbDominio").Select(Function(l) l.Split("|"c)(0) & "|" &
            CStr(BaseDados.Escalar("SELECT Codigo FROM AreaParametroCurriculoDisciplina WHERE AnoLectivo = 2026 AND PK_AreaParametroCurriculoDisciplina = @p0", CInt(l.Split("|"c)(1))))))

        ' Inglês had none last year, and no other course has its subject with some: said so.
        ClicaCelula(Lista(p), "dgtDisciplina", 2)
        Clica(p, "btCopiarParametros")
        ' Inglês (matrix 2) has no 2025 parameter in any course, so the copy stops with this
        ' message.
        Assert.Equal("Não existem parâmetros, do ano letivo anterior, para a disciplina selecionada.", Responde())

        ' The other course's Português had them: picked in the dialog and copied.
        FechaTudo()
        Dim outro = Ecra("DL 56", 1)
        ' The data changes after the screen opens, and the copy reads it when clicked. With matrix
        ' 3's own 2025 parameter gone, the only 2025 parameters for Português are in course 1.
        Sql("DELETE FROM ParametroAvaliacao WHERE FK_MatrizCurricular = 3")
        Sql("INSERT INTO ParametroAvaliacao (FK_MatrizCurricular, AnoLectivo, Parametro, Ordem) VALUES (1, 2025, 'Fluência', 2)")
        Clica(outro, "btCopiarParametros")
        Dim j = Janela(Of JEscolheCursoComParametroParaCopia)()
        Ctl(Of SWF.ComboBox)(j, "cmbCursos").SelectedIndex = 0
        ' Choosing the first course and saving copies both of matrix 1's 2025 parameters, Empenho
        ' and Fluência, into the other course's grid.
        Clica(j, "btnSave")
        Assert.Equal({"Empenho", "Fluência"}, Linhas(Grelha(outro), "dgtParametro"))
    End Sub
    <Fact>
    Public Sub OsParametrosDumaDisciplinaDoSecundarioPorAno()
        Dados()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (3, 1, 5, 'Ciências', 'DL 57')")
        Sql("INSERT INTO Turma (FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 3, 2026, '10A')")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (4, 3, 901, 1)")
        ' Matrix 4 gets subject type 36, which the saved parameter takes as its FK_TipoDisciplina.
        Sql("INSERT INTO CorrespondenciaTipoDisciplinasSecundario (FK_MatrizCurricular, FK_TipoDisciplina) VALUES (4, 36)")
        ' Adds two level-5 domains for 2026, keys 5 and 6, used by the secondary grid.
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (PK_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo) VALUES (5, 1, 5, 2026, 'ESC'), (6, 1, 5, 2026, 'ORA')")
        Dim p = Ecra("DL 57", 1)
        ' A level-5 course shows the ParametrosSecundario panel, which has its own grid and
        ' buttons.
        Dim s = Procura(Of ParametrosSecundario)(p)
        Assert.True(s.Visible)
        Dim dg = Ctl(Of SWF.DataGridView)(s, "DGParametrosPorDisciplina")
        Clica(s, "btNovoParametro")
        Escreve(dg, "dgtParametro", 0, "Relatórios")
        Escreve(dg, "dgtcmbDominio", 0, 5)
        ' Unticking the 11.º column on the new row leaves 10.º and 12.º available. That gives two
        ' years in the saved list and True|False|True in the grid.
        Escreve(dg, "dgt11", 0, False)
        Clica(s, "btGravarParametro")
        ' The parameter is saved with subject 901, no option group (0), type 36 and domain 5, and
        ' is flagged Secundario.
        Assert.Equal("Relatórios|901|0|36|5|14,16", CStr(BaseDados.Escalar(
            "SELECT Parametro || '|' || FK_Disciplina || '|' || FK_GrupoOpcaoDisciplinar || '|' || FK_TipoDisciplina || '|' || FK_Area || '|' || " &
            "(SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM ParametroAvaliacaoAno WHERE Disponivel = 1) FROM ParametroAvaliacao WHERE Secundario = 1 AND AnoLectivo = 2026")))
        Assert.Equal({"Relatórios|5|True|False|True"}, Linhas(dg, "dgtParametro", "dgtcmbDominio", "dgt10", "dgt11", "dgt12"))

        ' One name in two domains is allowed, but it doesn't hide a later true repeat.
        For Each par In {("Oral", 5), ("Oral", 6), ("Relatórios", 5)}
            Clica(s, "btNovoParametro")
            Escreve(dg, "dgtParametro", dg.Rows.Count - 1, par.Item1)
            Escreve(dg, "dgtcmbDominio", dg.Rows.Count - 1, par.Item2)
        Next
        Clica(s, "btGravarParametro")
        Assert.Equal("Existem registos iguais.", Responde())
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM ParametroAvaliacao"))
    End Sub

    <Fact>
    Public Sub CopiaParametrosEDominiosDeOutroCursoEAno()
        Dados()
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (PK_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo) VALUES (2, 1, 4, 2025, 'ATI')")
        ' Adds two 2025 parameters of the other course's Português, one in domain 2 (ATI) and one
        ' with no domain, both tagged with the EnsinoBasico app value.
        Sql("INSERT INTO ParametroAvaliacao (FK_MatrizCurricular, AnoLectivo, Parametro, Ordem, FK_Area, App) VALUES (3, 2025, 'Leitura', 1, 2, @p0), (3, 2025, 'Escrita', 2, 0, @p0)",
            CInt(InovarMais.Core.Shared.AppItem.EnsinoBasico))
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btReplicar")
        Dim j = Janela(Of JCopyParametrosEDominios)()
        Ctl(Of SWF.ComboBox)(j, "cmbAnoLetivo").SelectedValue = 2025
        Clica(j, "btGuardar")
        ' With only the year chosen, each missing choice adds its own line, ending in a new line,
        ' in the order origin, destination, parameters.
        Assert.Equal("Não selecionou um curso de origem." & vbNewLine & "Não selecionou um curso de destino." & vbNewLine & "Não selecionou qualquer parâmetro." & vbNewLine, Responde())
        Ctl(Of SWF.ComboBox)(j, "cmbCursos").SelectedValue = 2
        Dim disciplinas = Ctl(Of SWF.DataGridView)(j, "DGDisciplinas")
        ' Blank rows are filtered out before comparing, here and in the parameter grid below.
        Assert.Equal({"Português"}, Linhas(disciplinas, "dgtDisciplina").Where(Function(l) l <> ""))
        ClicaCelula(disciplinas, "dgtDisciplina", 0)
        ' Clicking the subject lists its 2025 parameters unticked, with their domain codes.
        Assert.Equal({"False|Leitura|ATI", "False|Escrita|"}, Linhas(Ctl(Of SWF.DataGridView)(j, "DGDomParam"), "ckbDeP", "dgtParametro", "dgtDominio").Where(Function(l) l <> "||"))
        ' Ticking the subject row is enough for both of its parameters to be copied, without
        ' ticking them one by one.
        Escreve(disciplinas, "ckbDisc", 0, True)
        Ctl(Of SWF.ComboBox)(j, "cmbCursoTarget").SelectedValue = 1
        Clica(j, "btGuardar")
        Assert.StartsWith("Tenha em atenção que:", Responde())
        ' Both parameters land on matrix 1 in 2026 with their orders. Leitura's domain becomes key
        ' 3, a 2026 copy of ATI, because keys 1 and 2 are taken by CON and by last year's ATI.
        ' Escrita keeps 0, and no year is marked available.
        Assert.Equal({"1|Leitura|3|1|2026|", "1|Escrita|0|2|2026|"}, Guardados())
        Assert.Equal("ATI", CStr(BaseDados.Escalar("SELECT Codigo FROM AreaParametroCurriculoDisciplina WHERE PK_AreaParametroCurriculoDisciplina = 3 AND AnoLectivo = 2026 AND FK_NivelEnsino = 4")))
    End Sub

    <Fact>
    Public Sub ReplicaOsParametrosDumaDisciplinaParaDisciplinasDeOutroCurso()
        Dados()
        Sql("INSERT INTO ParametroAvaliacao (PK_ParametroAvaliacao, FK_MatrizCurricular, AnoLectivo, Parametro, Ordem, FK_Area) VALUES (1, 1, 2026, 'Testes', 1, 1)")
        ' Year 11 is available and year 12 is not, so only year 11 reaches the copy.
        Sql("INSERT INTO ParametroAvaliacaoAno (FK_ParametroAvaliacao, FK_NomeAnoEscolar, Disponivel) VALUES (1, 11, 1), (1, 12, 0)")
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btCopiar")
        Dim j = Janela(Of JReplicaParametros)()
        Dim cmb = Ctl(Of SWF.ComboBox)(j, "cmbCurso")
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DG")
        ' The subject's own course comes chosen, without the subject itself.
        Assert.Equal(1, cmb.SelectedValue)
        Assert.Equal({"Inglês"}, Linhas(dg, "dgtDisciplina").Where(Function(l) l <> ""))
        ' After switching to course 2, row 0 is that course's Português (matrix 3).
        cmb.SelectedValue = 2
        Clica(j, "btGuardar")
        Assert.Equal("Não selecionou nenhuma disciplina.", Responde())
        Escreve(dg, "ckb", 0, True)
        Clica(j, "btGuardar")
        Assert.StartsWith("Tenha em atenção", Responde())
        ' The original stays, and matrix 3 gets a copy with the same name, domain and order, with
        ' year 11 only.
        Assert.Equal({"1|Testes|1|1|2026|11", "3|Testes|1|1|2026|11"}, Guardados())
    End Sub

    <Fact>
    Public Sub OsDominiosDoNivelSaoEditadosEOQueEstaEmUsoNaoSeApaga()
        Dados()
        ' Domain 1 is used by a parameter of Português, which blocks deleting it.
        Sql("INSERT INTO ParametroAvaliacao (FK_MatrizCurricular, AnoLectivo, Parametro, FK_Area) VALUES (1, 2026, 'Testes', 1)")
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btConfigurarDominios")
        Dim j = Janela(Of JDominios)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "dg")
        ClicaCelula(dg, "dgtCodigo", 0)
        Clica(j, "btApagarDominio")
        ' The message lists each subject and parameter that uses the domain, after two new lines.
        Assert.Equal("Não é possível eliminar este domínio porque está em uso nas seguintes disciplinas/parâmetros: " & Environment.NewLine & Environment.NewLine & "Português - Testes", Responde())
        Clica(j, "btNovoDominio")
        Clica(j, "btNovoDominio")
        Escreve(dg, "dgtCodigo", 1, "ATI")
        ' Two new rows with the same code are refused on save.
        Escreve(dg, "dgtCodigo", 2, "ATI")
        Clica(j, "BtGravar")
        Assert.Equal("Existem códigos repetidos.", Responde())
        Escreve(dg, "dgtCodigo", 2, "ORA")
        Escreve(dg, "dgtDescricao", 2, "Oralidade")
        ' A rename not confirmed saves nothing, and is asked about again.
        Escreve(dg, "dgtDescricao", 0, "Saberes")
        ' Changing an existing domain's description asks about retroactive effects. Answering No
        ' saves nothing, not even the new rows, as the single 'Conhecimentos' description shows.
        Clica(j, "BtGravar")
        Mensagem("efeitos retroativos", Gizmox.WebGUI.Forms.DialogResult.No)
        Assert.Equal("Conhecimentos", Valor("SELECT GROUP_CONCAT(Descricao, '|') FROM AreaParametroCurriculoDisciplina"))
        Clica(j, "BtGravar")
        ' Answering Yes saves all the rows and closes the dialog.
        Mensagem("efeitos retroativos", Gizmox.WebGUI.Forms.DialogResult.Yes)
        Assert.False(Aberta(Of JDominios)())
        ' The new domains get keys after CON, so ATI is 2 and ORA is 3.
        Assert.Equal({"CON", "ATI", "ORA"}, BaseDados.Consulta("SELECT Codigo FROM AreaParametroCurriculoDisciplina WHERE FK_NivelEnsino = 4 AND AnoLectivo = 2026 ORDER BY PK_AreaParametroCurriculoDisciplina").
            Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        ' The parameters' domain list has them.
        Escreve(Grelha(p), "dgtcmbDominio", 0, 3)
        ' Writing 3 into the parameter grid's domain cell displays ORA, so the combo already holds
        ' the domains saved in the dialog.
        Assert.Equal("ORA", Grelha(p).Rows(0).Cells("dgtcmbDominio").FormattedValue)
    End Sub

    <Fact>
    Public Sub OsParametrosEDominiosDumCursoProfissional()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (4, 1, 46, 'Técnico de Informática')")
        ' ProfCurso is the row that separates this course from the level-4 courses above, and the
        ' asserts below expect offer-based year columns and NumeroOfertaCurso on the saved
        ' parameter.
        Sql("INSERT INTO ProfCurso (FK_Curso) VALUES (4)")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 4, 578, 1)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao) VALUES (1, 578, 1, 'P1', 'Português 1')")
        ' Curricular offers exist for TI1 and TI3 only, each with module hours. TI2 has none.
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 10, 1), (2, 12, 1)")
        Sql("INSERT INTO ProfDistribuicaoModulo (FK_OfertaCurricular, FK_Modulo, Horas) VALUES (1, 1, 30), (2, 1, 20)")
        ' This is the offer's saved domain, key 1, shown as row 0 in the dialog.
        Sql("INSERT INTO DominiosParaCriteriosProfissional (Pk_DominiosParaCriteriosProfissional, FK_OfertaCurso, Ordem, Abreviatura, Descricao) VALUES (1, 1, 1, 'C', 'Conhecimentos')")
        Sessao()
        Dim p = Ecra("Técnico de Informática", 1)
        Clica(p, "btConfigurarDominios")
        Dim j = Janela(Of JConfigDominios)()
        Dim dd = Ctl(Of SWF.DataGridView)(j, "DG")
        ' Saved row clicked, then new, then delete: the new one goes, the saved one stays.
        ClicaCelula(dd, "dgtDesignacao", 0)
        Clica(j, "BtNovo")
        ' Delete acts on the new row, which is now current, so the dialog keeps only the saved
        ' domain.
        Clica(j, "BtApagar")
        Assert.Equal("Deseja apagar o dominio selecionado?", Responde())
        Assert.Equal({"Conhecimentos"}, Linhas(dd, "dgtDesignacao"))
        Clica(j, "BtNovo")
        Escreve(dd, "dgtOrdem", 1, 2)
        Escreve(dd, "dgtAbrev", 1, "A")
        Escreve(dd, "dgtDesignacao", 1, "Atitudes")
        ' An edit of another row goes into that row's domain.
        Escreve(dd, "dgtAbrev", 0, "CO")
        Clica(j, "BtGravar")
        Assert.Equal({"1|CO|Conhecimentos", "2|A|Atitudes"}, BaseDados.Consulta("SELECT Ordem || '|' || Abreviatura || '|' || Descricao FROM DominiosParaCriteriosProfissional WHERE FK_OfertaCurso = 1 ORDER BY Ordem").
            Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))

        ' The subject's parameters: by the offer, in the years its classes have hours.
        Dim dg = Grelha(p)
        ' The first three columns are skipped. The visible year columns are named by year of the
        ' offer.
        Assert.Equal({"1.º", "2.º", "3.º"}, dg.Columns.Cast(Of SWF.DataGridViewColumn).Skip(3).Where(Function(c) c.Visible).Select(Function(c) c.HeaderText))
        NovoParametro(p, "Projeto", 2, 1)
        Clica(p, "btGravarParametro")
        ' The parameter is stored with offer number 1, AnoLectivo 0 and domain 2. It has two
        ' available years, matching the two classes that have module hours.
        Assert.Equal("1|Projeto|2|1|0|461,463", CStr(BaseDados.Escalar("SELECT FK_MatrizCurricular || '|' || Parametro || '|' || FK_Area || '|' || NumeroOfertaCurso || '|' || AnoLectivo || '|' || " &
            "(SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM ParametroAvaliacaoAno WHERE Disponivel = 1) FROM ParametroAvaliacao")))
    End Sub
End Class
