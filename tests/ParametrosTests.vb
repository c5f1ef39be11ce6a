Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>The "Parâmetros" tab of the course screen: a subject's assessment parameters and domains.</summary>
Public Class ParametrosTests
    Implements IDisposable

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
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 4, 'Básico', 'DL 55'), (2, 1, 4, 'Outro', 'DL 56')")
        Sql("INSERT INTO Turma (FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 1, 2026, '7A'), (1, 2, 2026, '7B')")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 1, 901, 1), (2, 1, 902, 2), (3, 2, 901, 1)")
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (1, 11, 3), (1, 12, 3), (2, 11, 2), (3, 11, 3)")
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (PK_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem) " &
            "VALUES (1, 1, 4, 2026, 'CON', '', 'Conhecimentos', 1)")
        Sessao()
    End Sub

    ''' <summary>The course screen on the course's "Parâmetros" tab, with the subject of that row chosen in its list.</summary>
    Private Function Ecra(curso As String, linha As Integer) As Parametros
        Dim menu = Mostra(New MenuCursos())
        Dim r = menu.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value).Contains(curso))
        menu.dgCursos.CurrentCell = r.Cells(0)
        Separador(menu, "Parâmetros")
        Dim p = DirectCast(menu.tabSeparadores.SelectedTab.Controls(0), Parametros)
        ClicaCelula(Lista(p), "dgtDisciplina", linha)
        Return p
    End Function

    Private Function Lista(p As Parametros) As SWF.DataGridView
        Return Ctl(Of SWF.DataGridView)(Ctl(Of DisciplinasDoCurso)(p, "DisciplinasDoCurso_Parametros"), "DG")
    End Function

    Private Function Grelha(p As Parametros) As SWF.DataGridView
        Return Ctl(Of SWF.DataGridView)(p, "DGParametrosPorDisciplina")
    End Function

    Private Sub NovoParametro(p As Parametros, nome As String, dominio As Integer, ordem As Integer)
        Clica(p, "btNovoParametro")
        Dim dg = Grelha(p), n = dg.Rows.Count - 1
        Escreve(dg, "dgtParametro", n, nome)
        Escreve(dg, "dgtcmbDominio", n, dominio)
        Escreve(dg, "dgtOrdem", n, ordem)
    End Sub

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
        Assert.Equal({"1|Testes escritos|1|1|2026|11,12,13", "1|Oralidade|0|2|2026|11,12,13"}, Guardados())
        ' The 9.º year (no hours) can't be ticked.
        Assert.True(Grelha(p).Columns("9.º").ReadOnly)

        FechaTudo()
        Dim outra = Ecra("DL 55", 1)
        Assert.Equal({"Testes escritos|1|1", "Oralidade|0|2"}, Linhas(Grelha(outra), "dgtParametro", "dgtcmbDominio", "dgtOrdem"))
    End Sub

    <Fact>
    Public Sub NaoGravaParametrosEmBrancoNemRepetidos()
        Dados()
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btNovoParametro")
        Clica(p, "btGravarParametro")
        Assert.Equal("Existem registos em branco.", Responde())
        Escreve(Grelha(p), "dgtParametro", 0, "Testes")
        NovoParametro(p, "Testes", 0, 2)
        Clica(p, "btGravarParametro")
        Assert.Equal("Existem registos iguais.", Responde())
        Assert.Empty(Guardados())
    End Sub

    <Fact>
    Public Sub ApagaUmParametroDepoisDeConfirmarMasNaoOQueTemNotas()
        Dados()
        Sql("INSERT INTO ParametroAvaliacao (PK_ParametroAvaliacao, FK_MatrizCurricular, AnoLectivo, Parametro, Ordem) VALUES (1, 1, 2026, 'Avaliado', 1), (2, 1, 2026, 'Livre', 2)")
        Sql("INSERT INTO Aluno (PK_Aluno, Nome) VALUES (1, 'Ana')")
        Sql("INSERT INTO NotaParametro (FK_ParametroAvaliacao, FK_Aluno, Nota) VALUES (1, 1, '4')")
        Dim p = Ecra("DL 55", 1)
        Dim dg = Grelha(p)
        ClicaCelula(dg, "dgtParametro", 0)
        Clica(p, "btApagarParametro")
        Assert.Equal("Não é possível eliminar este parâmetro, pois está associado nas avaliações.", Responde())
        ClicaCelula(dg, "dgtParametro", 1)
        Clica(p, "btApagarParametro")
        Assert.Equal("Apagar o parâmetro selecionado?", Responde())
        Assert.Equal({"Avaliado"}, Linhas(dg, "dgtParametro"))
        Assert.Equal({"1|Avaliado|0|1|2026|"}, Guardados())
    End Sub

    <Fact>
    Public Sub OsParametrosGlobaisDoCursoNaLinhaGlobal()
        Dados()
        Dim p = Ecra("DL 55", 0)
        Dim g = Procura(Of ParametrosDisciplina)(p)
        Assert.True(g.Visible)
        Dim dg = Ctl(Of SWF.DataGridView)(g, "DGParametros")
        Clica(g, "btnAdd")
        Escreve(dg, "dgtParametro", 0, "Comportamento")
        Escreve(dg, "dgtOrdem", 0, 1)
        Clica(g, "btnSave")
        Assert.Equal("Comportamento|1|0|1|Nenhum|11,12,13", CStr(BaseDados.Escalar(
            "SELECT Parametro || '|' || FK_Curso || '|' || FK_Disciplina || '|' || Ordem || '|' || TipoParametro || '|' || (SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM ParametroAvaliacaoAno) FROM ParametroAvaliacao")))
    End Sub

    <Fact>
    Public Sub RecuperaOsParametrosDoAnoAnteriorDaDisciplinaOuDeOutroCurso()
        Dados()
        Sql("INSERT INTO AreaParametroCurriculoDisciplina (PK_AreaParametroCurriculoDisciplina, FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Descricao) VALUES (2, 1, 4, 2025, 'ATI', 'Atitudes')")
        Sql("INSERT INTO ParametroAvaliacao (PK_ParametroAvaliacao, FK_MatrizCurricular, AnoLectivo, Parametro, Ordem, FK_Area) VALUES (1, 1, 2025, 'Empenho', 1, 2), (2, 3, 2025, 'Leitura', 1, 0)")
        Dim p = Ecra("DL 55", 1)
        Clica(p, "btCopiarParametros")
        Responde()
        Assert.Equal({"Empenho|ATI"}, Linhas(Grelha(p), "dgtParametro", "dgtcmbDominio").Select(Function(l) l.Split("|"c)(0) & "|" &
            CStr(BaseDados.Escalar("SELECT Codigo FROM AreaParametroCurriculoDisciplina WHERE AnoLectivo = 2026 AND PK_AreaParametroCurriculoDisciplina = @p0", CInt(l.Split("|"c)(1))))))

        ' Inglês had none last year, and no other course has its subject with some: said so.
        ClicaCelula(Lista(p), "dgtDisciplina", 2)
        Clica(p, "btCopiarParametros")
        Assert.Equal("Não existem parâmetros, do ano letivo anterior, para a disciplina selecionada.", Responde())

        ' The other course's Português had them: picked in the dialog and copied.
        FechaTudo()
        Dim outro = Ecra("DL 56", 1)
        Sql("DELETE FROM ParametroAvaliacao WHERE FK_MatrizCurricular = 3")
        Sql("INSERT INTO ParametroAvaliacao (FK_MatrizCurricular, AnoLectivo, Parametro, Ordem) VALUES (1, 2025, 'Fluência', 2)")
        Clica(outro, "btCopiarParametros")
        Dim j = Janela(Of JEscolheCursoComParametroParaCopia)()
        Ctl(Of SWF.ComboBox)(j, "cmbCursos").SelectedIndex = 0
        Clica(j, "btnSave")
        Assert.Equal({"Empenho", "Fluência"}, Linhas(Grelha(outro), "dgtParametro"))
    End Sub
End Class
