Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>Courses created and edited from the course screen (JInsereCurso).</summary>
Public Class CursosTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>
    ''' The official CEF course 'Cozinha' (Tipo 2) with Comunicar em Português (96 + 96 h, Sociocultural); the
    ''' professional course 'Técnico de Informática'; and a teacher.
    ''' </summary>
    Private Sub Catalogo()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Comunicar em Português', 1)")
        Sql("INSERT INTO CursoOficial (PK_CursoOficial, FK_NivelEnsino, Nome, DecretoLei, SaidaProfissional, Codigo_Interno, UsaUFCDs) VALUES (1, 16, 'Cozinha', 'Portaria 1', 'Cozinheiro', 700, 1)")
        Sql("INSERT INTO MatrizCursoOficial (PK_MatrizCursoOficial, FK_CursoOficial, FK_Disciplina, Ordem, Categoria) VALUES (100, 1, 1, 1, 'Sociocultural')")
        Sql("INSERT INTO DistribuicaoCursoOficial (FK_MatrizCursoOficial, FK_NomeAnoEscolar, CargaHoraria) VALUES (100, 21, 96), (100, 22, 96)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (40, 1, 46, 'Técnico de Informática')")
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (1, 'Ana', 'ana')")
    End Sub

    ''' <summary>The course dialog opened from the course screen's button, at the level chosen; its form for the level.</summary>
    Private Function NovoCurso(ecra As MenuCursos, nivel As Integer) As SWF.Control
        Clica(ecra, "btNovoCurso")
        Dim j = Janela(Of JInsereCurso)()
        Ctl(Of SWF.ComboBox)(j, "cmbNivelEnsino").SelectedValue = nivel
        SWF.Application.DoEvents()
        Return Ctl(Of SWF.Panel)(j, "pnlContainer").Controls(0)
    End Function

    Private Function Cursos(ecra As MenuCursos) As List(Of String)
        Return ecra.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList()
    End Function

    <Fact>
    Public Sub UmCursoRegularECriadoDoCursoOficialEListado()
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Dim forma = NovoCurso(ecra, 16)
        Assert.IsType(Of JInsereCursoRegular)(forma)
        Assert.Equal("Cozinha - Cozinheiro", Ctl(Of SWF.ComboBox)(forma, "cmbCurso").Text)
        Ctl(Of SWF.TextBox)(forma, "txtCurriculo").Text = "Cozinha e Restauração"
        Clica(Janela(Of JInsereCurso)(), "btnSave")

        Assert.False(Aberta(Of JInsereCurso)())
        Assert.Equal({"Cozinha e Restauração (Tipo 2) (2026/2028)"}, Cursos(ecra))
        Dim painel = EscolheCurso(ecra, "Cozinha e Restauração")
        Assert.Equal({"Comunicar em Português|96|96|Sociocultural"}, Linhas(Ctl(Of SWF.DataGridView)(painel, "dg"), "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2").
                     Select(Function(l) l & "|" & CStr(BaseDados.Escalar("SELECT Categoria FROM MatrizCurricular"))))
        Assert.True(ServiceCEFUsaUFCDs())
    End Sub

    Private Shared Function ServiceCEFUsaUFCDs() As Boolean
        Return InovarServices.EnsinoBasico.ServiceCEF.GetCursoUsaUFCDs(CInt(BaseDados.Escalar("SELECT MAX(PK_Curso) FROM Curso")))
    End Function

    <Fact>
    Public Sub UmaOfertaDeUmCursoProfissionalECriadaComAsSuasTurmasEListada()
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Dim forma = NovoCurso(ecra, 46)
        Assert.IsType(Of JInsereCursoProfissional)(forma)
        Assert.Equal("Técnico de Informática", Ctl(Of SWF.ComboBox)(forma, "cmbCurso").Text)
        Assert.Equal("2028/29", Ctl(Of SWF.TextBox)(forma, "TxtAnoLectivoTermo").Text)
        Clica(Janela(Of JInsereCurso)(), "btnSave")

        Assert.False(Aberta(Of JInsereCurso)())
        Assert.Equal({"Técnico de Informática (2026/2029) » TI1"}, Cursos(ecra))
        Assert.Equal({"2026|1|TI1", "2027|2|TI2", "2028|3|TI3"}, BaseDados.Consulta("SELECT AnoLectivo, Ano, Nome FROM Turma ORDER BY AnoLectivo").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub UmCursoEditadoMostraOSeuNovoNome()
        Ambiente.Novo()
        Catalogo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, 16, 'Cozinha', 2026, 2027)")
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Clica(ecra, "btEditarCurso")
        Dim j = Janela(Of JInsereCurso)()
        Assert.False(Ctl(Of SWF.ComboBox)(j, "cmbNivelEnsino").Enabled)
        Dim nome = Ctl(Of SWF.TextBox)(j, "txtCurriculo")
        Assert.Equal("Cozinha", nome.Text)
        nome.Text = "Cozinha Tradicional"
        Clica(j, "btnSave")
        Assert.Equal({"Cozinha Tradicional (Tipo 2) (2026/2028)"}, Cursos(ecra))
        Assert.Equal({"Cozinha Tradicional (Tipo 2) (2026/2028)"}, Cursos(Mostra(New MenuCursos())))
    End Sub

    ''' <summary>Clicks a grid's cell, then the picker's row of that text.</summary>
    Private Sub Escolhe(dg As SWF.DataGridView, coluna As String, linha As Integer, texto As String)
        ClicaCelula(dg, coluna, linha)
        Dim picker = Janela(Of JDisciplinaPicker)()
        Dim lista = Ctl(Of SWF.DataGridView)(picker, "DG")
        ClicaCelula(lista, "DataGridViewTextBoxColumn1", lista.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = texto).Index)
    End Sub

    <Fact>
    Public Sub OCurriculoDeUmCurso9128EFeitoComAsDisciplinasLinguaEComponente()
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Dim forma = NovoCurso(ecra, 5)
        Dim combo = Ctl(Of SWF.ComboBox)(forma, "cmbCurso")
        combo.SelectedIndex = combo.FindStringExact("Despacho n.º 9128/2024, 12 de agosto")
        Ctl(Of SWF.TextBox)(forma, "txtCurriculo").Text = "Ciências e Tecnologias"
        Clica(Janela(Of JInsereCurso)(), "btnSave")

        Dim config = Janela(Of JConfigCurso)()
        Assert.Equal({"Despacho n.º 9128/2024, 12 de agosto"}, Cursos(ecra))
        Dim dg = Ctl(Of SWF.DataGridView)(config, "DG")
        Clica(config, "btAdd")
        Escolhe(dg, "dgtDisciplina", 0, "Inglês")
        Escolhe(dg, "dgtGrupo", 0, "LE I")
        Escolhe(dg, "dgtComponente", 0, "Formação Geral")
        Escreve(dg, "dgt10", 0, True)
        Escreve(dg, "dgt11", 0, True)
        Clica(config, "btGravar")

        Assert.False(Aberta(Of JConfigCurso)())
        Assert.Equal({"Inglês|21|36|14,15"}, BaseDados.Consulta(
            "SELECT d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, t.FK_TipoDisciplina, (SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM (SELECT FK_NomeAnoEscolar FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = m.PK_MatrizCurricular ORDER BY 1)) " &
            "FROM MatrizCurricular m JOIN Curso c ON c.PK_Curso = m.FK_Curso AND c.Codigo_Interno = 9128 JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
            "JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}|{r(3)}"))
    End Sub

    <Fact>
    Public Sub UmCursoSemNomeNaoECriado()
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim forma = NovoCurso(Mostra(New MenuCursos()), 16)
        Ctl(Of SWF.TextBox)(forma, "txtCurriculo").Text = "  "
        Clica(Janela(Of JInsereCurso)(), "btnSave")
        Assert.Equal({"Nome do currículo inválido."}, Mensagens())
        Assert.True(Aberta(Of JInsereCurso)())
        Assert.Equal(1L, BaseDados.Escalar("SELECT COUNT(*) FROM Curso"))
    End Sub
End Class
