Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>Courses created and edited from the course screen (JInsereCurso).</summary>
Public Class CursosTests
    Implements IDisposable

    ''' <summary>
    ''' Runs after every test, because xUnit builds one instance of the class for each test and
    ''' disposes it when the test ends. FechaTudo is the shared cleanup that both test classes call
    ''' here.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>
    ''' The official CEF course 'Cozinha' (Tipo 2) with Comunicar em Português (96 + 96 h, Sociocultural); the
    ''' professional course 'Técnico de Informática'; and a teacher.
    ''' </summary>
    Private Sub Catalogo()
        ' Discipline 1 is tied to official course 1 through matrix row 100, with 96 h for each of
        ' the two years 21 and 22. The first test reads this back as "96|96" with the category
        ' "Sociocultural". Course 40, at level 46, is the professional course that level 46
        ' offers.
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Comunicar em Português', 1)")
        ' UsaUFCDs = 1 on the official course is the flag that ServiceCEFUsaUFCDs later expects to
        ' find on the course created from it.
        Sql("INSERT INTO CursoOficial (PK_CursoOficial, FK_NivelEnsino, Nome, DecretoLei, SaidaProfissional, Codigo_Interno, UsaUFCDs) VALUES (1, 16, 'Cozinha', 'Portaria 1', 'Cozinheiro', 700, 1)")
        Sql("INSERT INTO MatrizCursoOficial (PK_MatrizCursoOficial, FK_CursoOficial, FK_Disciplina, Ordem, Categoria) VALUES (100, 1, 1, 1, 'Sociocultural')")
        Sql("INSERT INTO DistribuicaoCursoOficial (FK_MatrizCursoOficial, FK_NomeAnoEscolar, CargaHoraria) VALUES (100, 21, 96), (100, 22, 96)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (40, 1, 46, 'Técnico de Informática')")
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (1, 'Ana', 'ana')")
    End Sub

    ''' <summary>The course dialog opened from the course screen's button, at the level chosen; its form for the level.</summary>
    Private Function NovoCurso(ecra As MenuCursos, nivel As Integer) As SWF.Control
        ' After the level is set, DoEvents lets the dialog handle the change and put the level's
        ' form into pnlContainer. Only then is the panel's first child read and returned.
        Clica(ecra, "btNovoCurso")
        Dim j = Janela(Of JInsereCurso)()
        Ctl(Of SWF.ComboBox)(j, "cmbNivelEnsino").SelectedValue = nivel
        SWF.Application.DoEvents()
        Return Ctl(Of SWF.Panel)(j, "pnlContainer").Controls(0)
    End Function

    Private Function Cursos(ecra As MenuCursos) As List(Of String)
        ' Takes the first cell of each grid row, in display order, as the label the course screen
        ' shows for that course.
        Return ecra.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToList()
    End Function

    <Fact>
    Public Sub UmCursoRegularECriadoDoCursoOficialEListado()
        ' The fixed order is a fresh environment, then the seeded data, then the session. The
        ' screen is created last, so it lists what was inserted.
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Dim forma = NovoCurso(ecra, 16)
        Assert.IsType(Of JInsereCursoRegular)(forma)
        ' The form preselects the only level-16 official course. Its text joins Nome and
        ' SaidaProfissional from the row inserted in Catalogo.
        Assert.Equal("Cozinha - Cozinheiro", Ctl(Of SWF.ComboBox)(forma, "cmbCurso").Text)
        Ctl(Of SWF.TextBox)(forma, "txtCurriculo").Text = "Cozinha e Restauração"
        ' btnSave belongs to the outer dialog, not to the level form, so the dialog is looked up
        ' again to click it.
        Clica(Janela(Of JInsereCurso)(), "btnSave")

        Assert.False(Aberta(Of JInsereCurso)())
        ' The label carries the curriculum name that was typed, not the official name "Cozinha",
        ' followed by the type and the year span.
        Assert.Equal({"Cozinha e Restauração (Tipo 2) (2026/2028)"}, Cursos(ecra))
        Dim painel = EscolheCurso(ecra, "Cozinha e Restauração")
        ' Each grid line is joined with the single value Escalar returns from MatrizCurricular.
        ' This works because the new course has exactly one matrix row, whose category was copied
        ' from the official matrix.
        Assert.Equal({"Comunicar em Português|96|96|Sociocultural"}, Linhas(Ctl(Of SWF.DataGridView)(painel, "dg"), "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2").
                     Select(Function(l) l & "|" & CStr(BaseDados.Escalar("SELECT Categoria FROM MatrizCurricular"))))
        ' The UFCD flag of the official course must have been carried over to the course just
        ' saved.
        Assert.True(ServiceCEFUsaUFCDs())
    End Sub

    Private Shared Function ServiceCEFUsaUFCDs() As Boolean
        ' Asks the service about the course with the highest PK_Curso. With only course 40 seeded,
        ' the check relies on the new course getting a higher key.
        Return InovarServices.EnsinoBasico.ServiceCEF.GetCursoUsaUFCDs(CInt(BaseDados.Escalar("SELECT MAX(PK_Curso) FROM Curso")))
    End Function

    <Fact>
    Public Sub DepoisDeGravarUmCursoOsSeparadoresMostramOCursoSelecionado()
        Ambiente.Novo()
        Catalogo()
        ' The offer and class TI1 make course 40 listable. Selecting it first shows a professional
        ' tab, so the later assertion proves the tabs were rebuilt for the newly saved course.
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 40)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 40, 1, 2026, 1, 'TI1')")
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Assert.IsType(Of SelecaoDisciplinaAdicionarModuloProfissional)(EscolheCurso(ecra, "Técnico"))
        Ctl(Of SWF.TextBox)(NovoCurso(ecra, 16), "txtCurriculo").Text = "Cozinha e Restauração"
        Clica(Janela(Of JInsereCurso)(), "btnSave")
        ' After saving, the current row is index 0, and the Currículo tab shows a DisciplinasCEF
        ' control instead of the professional one shown before.
        Assert.Equal(0, ecra.dgCursos.CurrentRow.Index)
        Assert.IsType(Of DisciplinasCEF)(ecra.tabSeparadores.TabPages.Cast(Of SWF.TabPage).First(Function(p) p.Text = "Currículo").Controls(0))
    End Sub

    <Fact>
    Public Sub UmaOfertaDeUmCursoProfissionalECriadaComAsSuasTurmasEListada()
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        ' Level 46 gives the professional form. Its term defaults to 2028/29, the third school
        ' year counted from 2026 (2026/27, 2027/28, 2028/29). That is why the label reads
        ' 2026/2029 and three classes are created.
        Dim forma = NovoCurso(ecra, 46)
        Assert.IsType(Of JInsereCursoProfissional)(forma)
        Assert.Equal("Técnico de Informática", Ctl(Of SWF.ComboBox)(forma, "cmbCurso").Text)
        Assert.Equal("2028/29", Ctl(Of SWF.TextBox)(forma, "TxtAnoLectivoTermo").Text)
        Clica(Janela(Of JInsereCurso)(), "btnSave")

        Assert.False(Aberta(Of JInsereCurso)())
        Assert.Equal({"Técnico de Informática (2026/2029) » TI1"}, Cursos(ecra))
        ' Ordering by AnoLectivo makes the compared sequence deterministic. Each class advances
        ' one year and one grade, and its name takes the grade as suffix: TI1, TI2, TI3.
        Assert.Equal({"2026|1|TI1", "2027|2|TI2", "2028|3|TI3"}, BaseDados.Consulta("SELECT AnoLectivo, Ano, Nome FROM Turma ORDER BY AnoLectivo").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub UmCursoEditadoMostraOSeuNovoNome()
        Ambiente.Novo()
        Catalogo()
        ' The course is stored with AnoLectivoFim 2027, yet after the edit it is listed as
        ' 2026/2028. The span in the label is therefore not copied straight from that column.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, 16, 'Cozinha', 2026, 2027)")
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        ' With one course seeded, the edit button opens that course. The level cannot be changed
        ' while editing.
        Clica(ecra, "btEditarCurso")
        Dim j = Janela(Of JInsereCurso)()
        Assert.False(Ctl(Of SWF.ComboBox)(j, "cmbNivelEnsino").Enabled)
        Dim nome = Ctl(Of SWF.TextBox)(j, "txtCurriculo")
        Assert.Equal("Cozinha", nome.Text)
        nome.Text = "Cozinha Tradicional"
        Clica(j, "btnSave")
        Assert.Equal({"Cozinha Tradicional (Tipo 2) (2026/2028)"}, Cursos(ecra))
        ' A freshly built MenuCursos shows the same name, which proves the rename was saved and
        ' not only refreshed in the open grid.
        Assert.Equal({"Cozinha Tradicional (Tipo 2) (2026/2028)"}, Cursos(Mostra(New MenuCursos())))
    End Sub

    ''' <summary>Clicks a grid's cell, then the picker's row of that text.</summary>
    Private Sub Escolhe(dg As SWF.DataGridView, coluna As String, linha As Integer, texto As String)
        ' The first click opens JDisciplinaPicker. The picker row is found by the text of its
        ' first cell; First throws if no row matches, which fails the test. Clicking
        ' DataGridViewTextBoxColumn1 on that row makes the choice.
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
        ' Level 5 offers the decree entries. FindStringExact returns -1 when the text is absent,
        ' which would leave nothing selected.
        Dim forma = NovoCurso(ecra, 5)
        Dim combo = Ctl(Of SWF.ComboBox)(forma, "cmbCurso")
        combo.SelectedIndex = combo.FindStringExact("Despacho n.º 9128/2024, 12 de agosto")
        Ctl(Of SWF.TextBox)(forma, "txtCurriculo").Text = "Ciências e Tecnologias"
        Clica(Janela(Of JInsereCurso)(), "btnSave")

        ' Saving a 9128 course opens JConfigCurso, and the screen lists the course under the
        ' decree text, not under the typed name.
        Dim config = Janela(Of JConfigCurso)()
        Assert.Equal({"Despacho n.º 9128/2024, 12 de agosto"}, Cursos(ecra))
        Dim dg = Ctl(Of SWF.DataGridView)(config, "DG")
        ' btAdd appends row 0. The discipline, language group and component are chosen through the
        ' picker, and the year-10 and year-11 boxes are ticked.
        Clica(config, "btAdd")
        Escolhe(dg, "dgtDisciplina", 0, "Inglês")
        Escolhe(dg, "dgtGrupo", 0, "LE I")
        Escolhe(dg, "dgtComponente", 0, "Formação Geral")
        Escreve(dg, "dgt10", 0, True)
        Escreve(dg, "dgt11", 0, True)
        Clica(config, "btGravar")

        Assert.False(Aberta(Of JConfigCurso)())
        ' Columns dgt10 and dgt11 are stored as FK_NomeAnoEscolar 14 and 15. The inner ORDER BY
        ' runs before GROUP_CONCAT, so the years read "14,15". The join on Codigo_Interno = 9128
        ' limits the result to the new course, and the picked group and component show up as keys
        ' 21 and 36.
        Assert.Equal({"Inglês|21|36|14,15"}, BaseDados.Consulta(
            "SELECT d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, t.FK_TipoDisciplina, (SELECT GROUP_CONCAT(FK_NomeAnoEscolar) FROM (SELECT FK_NomeAnoEscolar FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = m.PK_MatrizCurricular ORDER BY 1)) " &
            "FROM MatrizCurricular m JOIN Curso c ON c.PK_Curso = m.FK_Curso AND c.Codigo_Interno = 9128 JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
            "JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}|{r(3)}"))
    End Sub

    <Fact>
    Public Sub UmCursoArtisticoGuardaASuaAreaDeEducacaoEFormacao()
        Ambiente.Novo()
        ' The CursoClasse row marked Artistico, together with its CursoArtistico entry, makes
        ' course 7001 selectable at level 5 and shows the area combo ComboBox1.
        Sql("INSERT INTO CursoClasse (Codigo_Interno, Nome, FK_NivelEnsino, Artistico) VALUES (7001, 'Curso Artístico de Dança', 5, 1)")
        Sql("INSERT INTO CursoArtistico (Codigo_Interno) VALUES (7001)")
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Dim forma = NovoCurso(ecra, 5)
        Dim combo = Ctl(Of SWF.ComboBox)(forma, "cmbCurso")
        combo.SelectedIndex = combo.FindStringExact("Curso Artístico de Dança")
        Dim area = Ctl(Of SWF.ComboBox)(forma, "ComboBox1")
        Assert.True(area.Visible)
        area.SelectedValue = "212"
        Clica(Janela(Of JInsereCurso)(), "btnSave")
        ' SELECT * yields the code, the area and the area's label in that column order. One row is
        ' expected for course 7001.
        Assert.Equal("7001|212|212 - Artes do espetáculo", String.Join("|", BaseDados.Consulta("SELECT * FROM CursoAreaEducacaoFormacaoArtistico").Rows(0).ItemArray))

        ' Reopening the course reloads the saved area: the combo is visible again and preselects
        ' "212".
        Clica(ecra, "btEditarCurso")
        area = Ctl(Of SWF.ComboBox)(Ctl(Of SWF.Panel)(Janela(Of JInsereCurso)(), "pnlContainer").Controls(0), "ComboBox1")
        Assert.True(area.Visible)
        Assert.Equal("212", area.SelectedValue)
    End Sub

    <Fact>
    Public Sub UmCursoSemNomeNaoECriado()
        Ambiente.Novo()
        Catalogo()
        Sessao()
        Dim forma = NovoCurso(Mostra(New MenuCursos()), 16)
        ' A name of spaces only is rejected. The dialog stays open, and Curso still holds only
        ' course 40 from Catalogo.
        Ctl(Of SWF.TextBox)(forma, "txtCurriculo").Text = "  "
        Clica(Janela(Of JInsereCurso)(), "btnSave")
        Assert.Equal({"Nome do currículo inválido."}, Mensagens())
        Assert.True(Aberta(Of JInsereCurso)())
        Assert.Equal(1L, BaseDados.Escalar("SELECT COUNT(*) FROM Curso"))
    End Sub
End Class

''' <summary>The rules creating and editing courses rest on.</summary>
Public Class CursosRegrasTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>The professional course 'Técnico de Informática' with an offer of 2026 whose first class has Programação (120 h).</summary>
    Private Sub OfertaProfissional()
        ' Course 40 has one discipline (700) with a single 120-h module, and offer 1 has classes
        ' TI1 to TI3 for 2026 to 2028. Only TI1 (class 10) has a curricular offer with the
        ' module's 120 h distributed.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (40, 1, 46, 'Técnico de Informática')")
        Sql("INSERT INTO ProfDisciplina (PK_Disciplina, Nome, Sigla) VALUES (700, 'Programação', 'PROG')")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (1, 40, 700, 3, 120)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao, CargaHoraria) VALUES (1, 700, 1, 'PR1', 'Programação 1', 120)")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (1, 1, 1)")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 40)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 40, 1, 2026, 1, 'TI1'), (11, 1, 40, 1, 2027, 2, 'TI2'), (12, 1, 40, 1, 2028, 3, 'TI3')")
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 10, 1)")
        Sql("INSERT INTO ProfDistribuicaoModulo (FK_OfertaCurricular, FK_Modulo, Horas) VALUES (1, 1, 120)")
    End Sub

    Private Function NovaOferta(ecra As MenuCursos) As JInsereCurso
        ' Unlike NovoCurso, this returns the dialog itself, because the tests here click its
        ' btnSave and read its own fields.
        Clica(ecra, "btNovoCurso")
        Dim j = Janela(Of JInsereCurso)()
        Ctl(Of SWF.ComboBox)(j, "cmbNivelEnsino").SelectedValue = 46
        SWF.Application.DoEvents()
        Return j
    End Function

    <Fact>
    Public Sub UmaOfertaQueJaExisteSoECriadaConfirmadaEPodeCopiarAEstruturaDaAnterior()
        Ambiente.Novo()
        OfertaProfissional()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        ' Saving the same course again warns that it already exists. Answering No creates nothing
        ' and leaves the dialog open.
        Clica(NovaOferta(ecra), "btnSave")
        Assert.Equal({"Atenção! Já existe um curso criado com esta informação." & vbCrLf & " - Pretende continuar?"}, Mensagens())
        Responde(Gizmox.WebGUI.Forms.DialogResult.No)
        Assert.Equal(1L, BaseDados.Escalar("SELECT COUNT(*) FROM OfertaCurso"))

        ' On the second save, the duplicate warning and then the structure question are both
        ' answered with Responde's default. This creates a second offer whose classes get the
        ' suffix ".2".
        Clica(Janela(Of JInsereCurso)(), "btnSave")
        Responde()
        Assert.Equal({"Já existe uma estrutura criada para este curso, pretende utilizá-la?"}, Mensagens())
        Responde()
        Assert.False(Aberta(Of JInsereCurso)())
        Assert.Equal({"Técnico de Informática (2026/2029) » TI1", "Técnico de Informática (2026/2029) » TI1.2"}, ecra.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        ' Only TI1.2 receives TI1's 120 h. TI2.2 and TI3.2 get rows with 0 h, matching the source
        ' offer, where only TI1 had hours.
        Assert.Equal({"TI1|120", "TI1.2|120", "TI2.2|0", "TI3.2|0"}, BaseDados.Consulta("SELECT t.Nome, d.Horas FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular " &
                                                                     "JOIN Turma t ON t.PK_Turma = o.FK_Turma ORDER BY t.PK_Turma").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}"))
    End Sub

    <Fact>
    Public Sub UmaEstruturaMaisRecenteDoCursoEAvisadaAntesDeCriar()
        Ambiente.Novo()
        ' Two courses share a name: course 40 from 2010 with an empty DecretoLei, and course 41
        ' from 2024 with "Portaria 2024". Choosing the older one triggers the warning that names
        ' the newer one.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei, AnoLectivoInicio) VALUES (40, 1, 46, 'Técnico de Informática', '', 2010), (41, 1, 46, 'Técnico de Informática', 'Portaria 2024', 2024)")
        Sessao()
        Dim j = NovaOferta(Mostra(New MenuCursos()))
        Dim cursos = Ctl(Of SWF.ComboBox)(Ctl(Of SWF.Panel)(j, "pnlContainer").Controls(0), "cmbCurso")
        ' The combo items are InovarProfissionalDAL.DAL.Curso objects, so the entry is found by
        ' Pk_Curso rather than by text.
        cursos.SelectedIndex = cursos.Items.Cast(Of Object).ToList().FindIndex(Function(c) DirectCast(c, InovarProfissionalDAL.DAL.Curso).Pk_Curso = 40)
        Clica(j, "btnSave")
        Assert.Equal({"Atenção !" & vbCrLf & "Existe uma estrutura curricular mais recente do que a selecionada: " & vbCrLf & vbCrLf & " » Técnico de Informática Portaria 2024" & vbCrLf & vbCrLf &
                      " - Prentede continuar com a estrutura mais antiga ?"}, Mensagens())
        Responde()
        ' After the warning is answered, the offer still points at the older course 40 that was
        ' chosen.
        Assert.Equal(40L, BaseDados.Escalar("SELECT FK_Curso FROM OfertaCurso"))
    End Sub

    <Fact>
    Public Sub APortariaDaTurmaDeUmaOfertaEGravadaAoEditarPorQuemPode()
        Ambiente.Novo()
        OfertaProfissional()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        Clica(ecra, "btEditarCurso")
        Dim j = Janela(Of JInsereCurso)()
        ' Editing the offer shows the course name in txtCurso. The portaria is stored against the
        ' offer's first class (10) in PortariaTurmaProfissional.
        Dim portaria = Ctl(Of SWF.TextBox)(j, "txtPortaria")
        Assert.Equal("Técnico de Informática", Ctl(Of SWF.TextBox)(j, "txtCurso").Text)
        Assert.True(portaria.Enabled)
        portaria.Text = "Portaria n.º 915/2005"
        Clica(j, "btnSave")
        Assert.Equal("10|Portaria n.º 915/2005", String.Join("|", BaseDados.Consulta("SELECT FK_Turma, Portaria FROM PortariaTurmaProfissional").Rows(0).ItemArray))

        ' With the Servicos profile, the same field opens disabled, so its portaria cannot be
        ' changed.
        Sessao("Servicos", "servicos")
        Clica(Mostra(New MenuCursos()), "btEditarCurso")
        Assert.False(Ctl(Of SWF.TextBox)(Janela(Of JInsereCurso)(), "txtPortaria").Enabled)
    End Sub

    <Fact>
    Public Sub OInicioEOTermoDeUmCursoSaoValidados()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, 16, 'Cozinha', 2026, 2027)")
        ' The Administrador,INOVAR profile makes the start/term panel visible.
        Sessao("Administrador,INOVAR")
        Clica(Mostra(New MenuCursos()), "btEditarCurso")
        Dim j = Janela(Of JInsereCurso)()
        Assert.True(Ctl(Of SWF.Panel)(j, "pnlInicioTermo").Visible)
        ' The term is checked against the start first: 2025 is below the seeded start of 2026.
        Ctl(Of SWF.TextBox)(j, "txtAnoTermo").Text = "2025"
        Clica(j, "btnSave")
        Assert.Equal({"O ano letivo de termo do curso não pode ser inferior ao início."}, Mensagens())
        FechaMensagens()
        ' With start 1990 and term 2025, the order is fine, so the range check fires. The upper
        ' bound follows the clock; in 2025 it would be 2028.
        Ctl(Of SWF.TextBox)(j, "txtAnoInicio").Text = "1990"
        Clica(j, "btnSave")
        Assert.Equal({"O início e termo do curso devem estar entre 1994 e " & (Date.Now.Year + 3) & "."}, Mensagens())
        FechaMensagens()
        ' 2025 and 2026 pass both checks and are written to the course row.
        Ctl(Of SWF.TextBox)(j, "txtAnoInicio").Text = "2025"
        Ctl(Of SWF.TextBox)(j, "txtAnoTermo").Text = "2026"
        Clica(j, "btnSave")
        Assert.Equal("2025|2026", String.Join("|", BaseDados.Consulta("SELECT AnoLectivoInicio, AnoLectivoFim FROM Curso").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub UmCurriculo9128IncompletoNaoEGravadoEUmaDisciplinaEmUsoNaoSai()
        Ambiente.Novo()
        ' Discipline 168, shown as Português, is given year 14 (the dgt10 column). Student 1 is
        ' enrolled in it in class 1, which makes that cell read-only and blocks deleting the row.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, Codigo_Interno, AnoLectivoInicio) VALUES (1, 1, 5, 'Ciências', 9128, 2026)")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina) VALUES (10, 1, 168)")
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar) VALUES (10, 14)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (1, 1, 1, 2026, 10, '10A')")
        Matricula(1, 1)
        Sql("INSERT INTO MatriculaDisciplina (FK_Aluno, FK_Turma, FK_Disciplina) VALUES (1, 1, 168)")
        Sessao()
        ' The dialog is built directly; Populate fills it before Show.
        Dim j As New JConfigCurso
        j.Populate()
        j.Show()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DG")
        ' The values mean: dgt10 ticked, dgt11 not ticked, and dgt10 read-only because the
        ' discipline is in use.
        Assert.Equal({"Português|True|False|True"}, Linhas(dg, "dgtDisciplina", "dgt10", "dgt11").Select(Function(l) l & "|" & dg("dgt10", 0).ReadOnly))
        Clica(j, "btAdd")
        Clica(j, "btGravar")
        ' The empty row added by btAdd breaks two rules at once, and both messages are joined with
        ' NewLine in a single message.
        Assert.Equal({"Existem linhas sem disciplina." & Environment.NewLine & "Existem linhas sem distribuição."}, Mensagens())
        FechaMensagens()
        ClicaCelula(dg, "dgtDelete", 0)
        Assert.Equal({"A disciplina encontra-se em uso, pelo que não poderá ser removida."}, Mensagens())
        FechaMensagens()
        ClicaCelula(dg, "dgtDisciplina", 1)
        Dim picker = Janela(Of JDisciplinaPicker)()
        Dim lista = Ctl(Of SWF.DataGridView)(picker, "DG")
        ClicaCelula(lista, "DataGridViewTextBoxColumn1", lista.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "Francês").Index)
        ' Row 1 gets Francês and year 12 but no language group, so the save is refused with the
        ' foreign-language message.
        Escreve(dg, "dgt12", 1, True)
        Clica(j, "btGravar")
        Assert.Equal({"Existem disciplinas sem indicação de língua estrangeira."}, Mensagens())
    End Sub

    <Fact>
    Public Sub QuemNaoPodeCriarOuEditarNaoVeOsBotoesDosCursos()
        Ambiente.Novo()
        ' Giving the Executivo profile edit access to the Cursos window shows the edit button but
        ' not the new-course button.
        Sql("INSERT INTO AcessoJanela (Perfil, Grupo, Janela, PEditar) VALUES ('Executivo', 'Área Administrativa - Cursos', 'Cursos', 1)")
        Sessao("Executivo", "rui")
        Dim ecra = Mostra(New MenuCursos())
        Assert.False(ecra.btNovoCurso.Visible)
        Assert.True(ecra.btEditarCurso.Visible)
    End Sub
End Class
