Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports MB = Gizmox.WebGUI.Forms.DialogResult

''' <summary>The professional course panel's administration dialogs: directors, training contract, official subjects,
''' grade intervals and qualitative grades.</summary>
Public Class ProfissionalAdminTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run before the constructor body, so this keeps the thread's culture from
    ''' before the switch to pt-PT, and Dispose puts it back.
    ''' </summary>
    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' The expected strings (formatted grid values, messages, number words) are all Portuguese,
        ' so every test runs under pt-PT whatever the machine's culture is.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    ''' <summary>
    ''' xUnit builds one instance per test and disposes it afterwards. Restoring the culture and
    ''' closing every form here means no dialog or culture carries over into the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        ' ToList takes a snapshot first, because closing a form changes OpenForms while it is
        ' being enumerated.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>A course (2024 to 2026, classes 10 to 12) directed by Ana in 2024; Português and FCT; Rui teaches.</summary>
    Private Shared Sub Curso()
        ' Course 4 has classes 10, 11 and 12 for 2024, 2025 and 2026 (years 1 to 3). Only 2024 has
        ' a director (Ana, PK 1). Its matrix holds discipline 578 (component 1, 320 hours) and 323
        ' (component 3, 600 hours). Course 5 exists only to own another course's contract.
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (1, 'Ana Maria Silva', 'ana'), (2, 'Rui Costa', 'rui')")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (4, 1, 46, 'Técnico de Informática'), (5, 1, 46, 'Técnico de Turismo')")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        ' Only the first class's year has a director, so the other two year combos open empty.
        Sql("INSERT INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (4, 1, 2024)")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (1, 4, 578, 1, 320), (2, 4, 323, 3, 600)")
    End Sub

    ''' <summary>The course screen (started anew, as after a restart) with the course selected: its panel.</summary>
    Private Shared Function Painel() As SelecaoDisciplinaAdicionarModuloProfissional
        ' Each call builds a new course menu, so the values the panel shows are re-read rather
        ' than kept from an earlier screen.
        ApplicationHelper.Inicia(1)
        Dim ecra = Mostra(New MenuCursos())
        ' The tests rely on row 0 being course 4 ('Técnico de Informática'), as the directors
        ' dialog's course label confirms.
        ecra.dgCursos.CurrentCell = ecra.dgCursos.Rows(0).Cells(0)
        ' Single fails the test if the first tab does not hold exactly one panel.
        Return ecra.tabSeparadores.TabPages(0).Controls.OfType(Of SelecaoDisciplinaAdicionarModuloProfissional)().Single()
    End Function

    Private Shared Sub Clica(f As SWF.Control, nome As String)
        ' A control that is hidden or disabled fails with its name in the message, instead of
        ' having its click handler run where a user could not reach it.
        Dim b = Ctl(Of SWF.Control)(f, nome)
        Assert.True(b.Visible AndAlso b.Enabled, nome & " não está disponível")
        Invoca(b, "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>Types a value into a grid cell, as the user does.</summary>
    Private Shared Sub Edita(dg As SWF.DataGridView, linha As Integer, coluna As String, valor As Object)
        ' Combo and check cells take the value directly, since text typed into an editing control
        ' would not select an item or tick a box.
        If TypeOf dg.Rows(linha).Cells(coluna) Is SWF.DataGridViewComboBoxCell OrElse TypeOf dg.Rows(linha).Cells(coluna) Is SWF.DataGridViewCheckBoxCell Then
            dg.Rows(linha).Cells(coluna).Value = valor
            Return
        End If
        ' Text cells go through BeginEdit/EndEdit so that the grid's end-of-edit validation runs
        ' just as it does for typing; the "Nota inválida!" warning after an out-of-range score
        ' depends on this.
        dg.CurrentCell = dg.Rows(linha).Cells(coluna)
        dg.BeginEdit(True)
        dg.EditingControl.Text = CStr(valor)
        dg.EndEdit()
    End Sub

    <Fact>
    Public Sub ODiretorDeCursoEEscolhidoParaAsTurmasEMostradoNoPainel()
        Ambiente.Novo() : Curso() : Sessao()
        Dim p = Painel()
        ' The panel shows only the first and last name, so 'Ana Maria Silva' appears as 'Ana
        ' Silva'.
        Assert.Equal("Ana Silva", Ctl(Of SWF.TextBox)(p, "txtDirectorCurso").Text)
        Invoca(Ctl(Of SWF.TextBox)(p, "txtDirectorCurso"), "OnClick", EventArgs.Empty)
        Dim j = Janela(Of JDiretoresDeCursoProfissional)()
        Assert.Equal("Técnico de Informática", Ctl(Of SWF.Label)(j, "lblNomeCurso").Text)
        Assert.Equal("Ana Maria Silva", Ctl(Of SWF.ComboBox)(j, "cmbDirectorCurso1Ano").Text)
        ' SelectedValue is the professor key: 1 is Ana for year 2 and 2 is Rui for year 3.
        Ctl(Of SWF.ComboBox)(j, "cmbDirectorCurso2Ano").SelectedValue = 1
        Ctl(Of SWF.ComboBox)(j, "cmbDirectorCurso3Ano").SelectedValue = 2
        Clica(j, "btGravar")
        ' The years hold Ana, Ana and Rui, yet the panel lists each director once, joined by " |
        ' ".
        Assert.Equal("Ana Silva | Rui Costa", Ctl(Of SWF.TextBox)(p, "txtDirectorCurso").Text)

        ' A new session and a new panel read everything back, so the assertions after this point
        ' prove the choices were stored.
        Sessao()
        p = Painel()
        Assert.Equal("Ana Silva | Rui Costa", Ctl(Of SWF.TextBox)(p, "txtDirectorCurso").Text)
        Invoca(Ctl(Of SWF.TextBox)(p, "txtDirectorCurso"), "OnClick", EventArgs.Empty)
        j = Janela(Of JDiretoresDeCursoProfissional)()
        ' One combo per class year, 1 to 3, each showing the full name of the director saved for
        ' that year.
        Assert.Equal("Ana Maria Silva|Ana Maria Silva|Rui Costa", String.Join("|", {1, 2, 3}.Select(Function(i) Ctl(Of SWF.ComboBox)(j, "cmbDirectorCurso" & i & "Ano").Text)))
    End Sub

    ''' <summary>Two students of the third-year class, with their identity.</summary>
    Private Shared Sub Alunos()
        Sql("INSERT INTO Aluno (PK_Aluno, Nome) VALUES (1, 'Bruno Alves'), (2, 'Carla Dias')")
        ' Student 1 has a contract start date and a full identity record. Student 2 has a NULL
        ' start date and no identity row.
        Sql("INSERT INTO Matricula (FK_Aluno, FK_Turma, DataInicioContrato) VALUES (1, 12, '2024-09-16'), (2, 12, NULL)")
        Sql("INSERT INTO Concelho VALUES ('1106', 'Lisboa')")
        Sql("INSERT INTO Freguesia (PK_Freguesia, Codigo, Freguesia) VALUES (1, '110658', 'Arroios')")
        Sql("INSERT INTO CodigoPostal (PK_CodigoPostal, Codigo, Localidade) VALUES (1, '1000-001', 'Lisboa')")
        Sql("INSERT INTO AlunoIdentificacao (FK_Aluno, FK_TipoDocIdent, DocIdent, ValidadeDocIdent, NFiscal, Nascimento, FK_Nacionalidade, FK_Naturalidade, Residencia, FK_CodigoPostal) VALUES " &
            "(1, 4, '12345678', '2030-01-31', '234567890', '2008-05-03', 1, 1, 'Rua das Flores, 5', 1)")
    End Sub

    <Fact>
    Public Sub OContratoDeFormacaoECopiadoDeOutroCursoEditadoEImpresso()
        Ambiente.Novo() : Curso() : Alunos() : Sessao()
        ' The clauses belong to course 5, not course 4, so opening the contract for course 4 has
        ' to offer a copy.
        Sql("INSERT INTO ProfContratoCurso (FK_Curso, FK_Escola, Clausula, Titulo, Texto, AnoLectivoInicio, AnoLectivoFim) VALUES " &
            "(5, 1, '1.ª', 'Objeto', 'O formando frequenta o curso.', 2023, 2025), (5, 1, '2.ª', 'Deveres', 'Assiduidade.', 2023, 2025)")
        Clica(Painel(), "BtContrato")
        ' The message's end year is AnoLectivoFim plus one: the stored 2025 is shown as 2026.
        ' Answering Yes copies the clauses into this course.
        Mensagem("Já existe um contrato feito para o curso 'Técnico de Turismo' para o ano de 2023 a 2026.", MB.Yes)
        Dim j = Janela(Of JEditarContratoCursoProfissional)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGEditarContrato")
        ' The copied clauses are listed with clause and title in columns 0 and 1.
        Assert.Equal({"1.ª|Objeto", "2.ª|Deveres"}, Grelha(j, "DGEditarContrato", 0, 1))
        ' Clicking the second clause loads it into the edit boxes, so the text typed next replaces
        ' that clause's text when saved.
        ClicaCelula(dg, "DGTClausula", 1)
        Ctl(Of SWF.TextBox)(j, "txtContrato").Text = "Assiduidade e pontualidade."
        Clica(j, "BtGravar")
        ' BtNovo clears the boxes for a new clause, and the next save adds it as a third clause.
        Clica(j, "BtNovo")
        Ctl(Of SWF.TextBox)(j, "txtClausula").Text = "3.ª"
        Ctl(Of SWF.TextBox)(j, "txtTitulo").Text = "Duração"
        Ctl(Of SWF.TextBox)(j, "txtContrato").Text = "Três anos letivos."
        Clica(j, "BtGravar")
        Clica(j, "btP022")
        ' The path is taken from the confirmation message by removing its fixed prefix.
        Dim pdf = Mensagem("O ficheiro foi gravado em").Replace("O ficheiro foi gravado em ", "")
        Dim texto = TextoDoPdf(pdf).Split(ChrW(10))
        ' The extracted PDF text is expected to split into exactly two pieces on line feeds.
        Assert.Equal(2, texto.Length)
        IO.File.WriteAllText("/tmp/pdftexto.txt", String.Join(vbLf, texto))

        Sessao()
        Clica(Painel(), "BtContrato")
        ' After a restart, all three clauses are present with the edited text of clause 2, and
        ' columns 0 to 2 show clause, title and text.
        Assert.Equal({"1.ª|Objeto|O formando frequenta o curso.", "2.ª|Deveres|Assiduidade e pontualidade.", "3.ª|Duração|Três anos letivos."}, Grelha(Janela(Of JEditarContratoCursoProfissional)(), "DGEditarContrato", 0, 1, 2))
    End Sub

    <Fact>
    Public Sub AsDisciplinasOficiaisEmFaltaSaoAcrescentadasATurma()
        ' This session uses the administrator roles, under which the panel's official-subjects
        ' button is clicked.
        Ambiente.Novo() : Curso() : Sessao("Administrador,INOVAR")
        Clica(Painel(), "btDisciplinasOficiais")
        Dim j = Janela(Of JAdicionaDiscOficiais)()
        Ctl(Of SWF.CheckBox)(j, "chkEMR").Checked = True
        Ctl(Of SWF.CheckBox)(j, "chkCidadania").Checked = True
        Clica(j, "BtGravar")
        ' The first message asks for confirmation before anything is inserted. The second reports
        ' success.
        Mensagem("Inserir disciplina(s) assinalada(s) ?", MB.Yes)
        Mensagem("Disciplina(s) inserida(s) com sucesso")

        Sessao("Administrador,INOVAR")
        ' The panel's subject list now has the two checked subjects between the course's own
        ' Português and FCT.
        Assert.Equal({"Português", "Cidadania e Desenvolvimento", "Educação Moral e Religiosa", "Formação em Contexto de Trabalho"}, Grelha(Painel(), "DGSeleccaoDisciplinaAdicionarModulo", 1))
        ' Discipline 2 is not in the course's matrix beforehand, so its matrix row comes from this
        ' save. It gets one curricular offer per class, three in all (classes 10, 11 and 12).
        Assert.Equal("3", Valor("SELECT COUNT(*) FROM ProfOfertaCurricular o JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = o.FK_MatrizCurricular WHERE m.FK_Disciplina = 2"))
    End Sub

    <Fact>
    Public Sub OsIntervalosDeNotasDaEstatisticaSaoGravados()
        Ambiente.Novo() : Curso() : Sessao()
        Clica(Painel(), "btEstatistica")
        Dim j = Janela(Of JConfigGrafico)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGConfig")
        ' Defaults in columns 0 to 3 (order, start, end, success type): 0–9 type 0, 10–13 type 1,
        ' 14–20 type 2.
        Assert.Equal({"1|0|9|0", "2|10|13|1", "3|14|20|2"}, Grelha(j, "DGConfig", 0, 1, 2, 3))
        Assert.Equal("Sucesso de qualidade", dg.Rows(2).Cells("dgtTipoSucesso").FormattedValue)
        ' The boundaries move together so the intervals stay adjacent without overlap. The result
        ' is 0–8, 9–15 and 16–20, and the last interval's type drops from 2 to Sucesso (1).
        Edita(dg, 0, "dgtFim", 8)
        Edita(dg, 1, "dgtInicio", 9)
        Edita(dg, 1, "dgtFim", 15)
        Edita(dg, 2, "dgtInicio", 16)
        Edita(dg, 2, "dgtTipoSucesso", InovarServices.DALDTOs.ConfiguracaoGraficosTipoSucesso.Sucesso)
        Clica(j, "BtGravar")

        Sessao()
        Clica(Painel(), "btEstatistica")
        Assert.Equal({"1|0|8|0", "2|9|15|1", "3|16|20|1"}, Grelha(Janela(Of JConfigGrafico)(), "DGConfig", 0, 1, 2, 3))
    End Sub

    <Fact>
    Public Sub AsNotasQualitativasDoEnsinoProfissionalSaoEditadas()
        Ambiente.Novo() : Curso() : Sessao()
        ' Only the grade for level 46, the course's level, belongs to this panel. 'B' is stored
        ' for level 5 and must not appear in it.
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem) VALUES (1, 46, 'I', 'Insuficiente', 0, 1), (1, 5, 'B', 'Bom', 1, 1)")
        Clica(Painel(), "btConfigAvaQualitativa")
        Dim j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        Assert.Equal({"I|Insuficiente"}, Grelha(j, "DGAvaliacaoQualitativa", 0, 1))
        ' btnAdd appends an empty row at index 1, below the existing 'I'.
        Clica(j, "btnAdd")
        Edita(dg, 1, "dgtAbreviatura", "S")
        Edita(dg, 1, "dgtDescricao", "Suficiente")
        Edita(dg, 1, "dgtChkPositiva", True)
        Clica(j, "btnSave")

        Sessao()
        Clica(Painel(), "btConfigAvaQualitativa")
        ' Columns are abbreviation, description, positive, order and active. The new grade gets
        ' order 2, the next after 1, and both grades are active.
        Assert.Equal({"I|Insuficiente|False|1|True", "S|Suficiente|True|2|True"}, Grelha(Janela(Of JConfigurarAvaliacaoQualitativa)(), "DGAvaliacaoQualitativa", 0, 1, 2, 3, 4))
    End Sub

    <Fact>
    Public Sub CadaJanelaDizOQueEstaErradoNumDadoInvalido()
        Ambiente.Novo() : Curso() : Sessao()
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem) VALUES (1, 46, 'I', 'Insuficiente', 0, 1)")
        Dim p = Painel()
        Clica(p, "BtContrato")
        Dim c = Janela(Of JEditarContratoCursoProfissional)()
        Clica(c, "btP022")
        ' Printing with no clauses stored only warns.
        Mensagem("Ainda não existe contrato para este curso.")
        Clica(c, "BtApagar")
        ' Deleting with no clause selected only warns.
        Mensagem("Não indicou a cláusula que pretende apagar.")
        Clica(c, "BtNovo")
        Ctl(Of SWF.TextBox)(c, "txtTitulo").Text = "Objeto"
        Clica(c, "BtGravar")
        ' A new clause with a title but no clause number and no text reports both problems in one
        ' message, one per line, and saves nothing, as the count below checks.
        Assert.Equal("Cláusula inválida." & vbCrLf & "Contrato inválido.", Mensagem("Cláusula inválida."))
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM ProfContratoCurso"))

        Clica(p, "btEstatistica")
        Dim g = Janela(Of JConfigGrafico)()
        ' 21 is above the top of the 0–20 scale. The warning is followed by the end cell (column 2
        ' of row 0) being left empty.
        Edita(Ctl(Of SWF.DataGridView)(g, "DGConfig"), 0, "dgtFim", 21)
        Mensagem("Nota inválida!")
        Assert.Equal("", Grelha(g, "DGConfig", 2)(0))
        ' Saving with that cleared score warns again and keeps the dialog open.
        Clica(g, "BtGravar")
        Mensagem("Nota inválida!")
        Assert.True(Aberta(Of JConfigGrafico)())

        ' The contract and statistics dialogs are still open; this opens a third dialog from the
        ' same panel.
        Clica(p, "btConfigAvaQualitativa")
        Dim q = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Dim dg = Ctl(Of SWF.DataGridView)(q, "DGAvaliacaoQualitativa")
        Clica(q, "btnAdd")
        ' An empty row is not saved, but the message says the active states were still written.
        Clica(q, "btnSave")
        Mensagem("Não podem existir registos sem abreviatura no entanto o estado (ativado, desativado) foi gravado com sucesso.")
        ' 'i' clashes with the stored 'I', so abbreviations are compared without regard to case.
        Edita(dg, 1, "dgtAbreviatura", "i")
        Clica(q, "btnSave")
        Mensagem("Não podem existir notas com a mesma abreviatura")
        Edita(dg, 1, "dgtAbreviatura", "S")
        Clica(q, "btnSave")
        Mensagem("Não podem existir registos sem descrição")
        ' None of the three failed saves added a row, so only the seeded 'I' remains.
        Assert.Equal("1", Valor("SELECT COUNT(*) FROM NotaQualitativa"))

        Sessao("Administrador,INOVAR")
        Clica(Painel(), "btDisciplinasOficiais")
        Clica(Janela(Of JAdicionaDiscOficiais)(), "BtGravar")
        ' Saving with nothing checked only warns.
        Mensagem("Não indicou nenhuma disciplina.")
    End Sub

    <Fact>
    Public Sub UmaEscolhaEmBrancoTiraODiretorDaTurma()
        Ambiente.Novo() : Curso() : Sessao()
        Invoca(Ctl(Of SWF.TextBox)(Painel(), "txtDirectorCurso"), "OnClick", EventArgs.Empty)
        Dim j = Janela(Of JDiretoresDeCursoProfissional)()
        ' Value 0 is the blank choice. Saving it deletes the 2024 director rather than storing a
        ' row for professor 0.
        Ctl(Of SWF.ComboBox)(j, "cmbDirectorCurso1Ano").SelectedValue = 0
        Clica(j, "btGravar")
        Assert.Equal("0", Valor("SELECT COUNT(*) FROM DiretorCurso"))
        ' With no director left for any year, the rebuilt panel shows an empty text.
        Assert.Equal("", Ctl(Of SWF.TextBox)(Painel(), "txtDirectorCurso").Text)
    End Sub

    <Fact>
    Public Sub OContratoDoProprioCursoNoutrosAnosPrevaleceENaoECopiadoSemAutorizacao()
        Ambiente.Novo() : Curso() : Sessao()
        ' Course 4's own contract (2021–2023) and course 5's contract (2023–2025) both exist. The
        ' message names course 4 with 2021 to 2024, so the course's own contract from other years
        ' is the one offered.
        Sql("INSERT INTO ProfContratoCurso (FK_Curso, FK_Escola, Clausula, Titulo, Texto, AnoLectivoInicio, AnoLectivoFim) VALUES " &
            "(5, 1, '1.ª', 'Turismo', 'T', 2023, 2025), (4, 1, '1.ª', 'Informática', 'I', 2021, 2023)")
        Dim p = Painel()
        Clica(p, "BtContrato")
        ' Answering No copies nothing, and the editor opens with no clauses.
        Mensagem("Já existe um contrato feito para o curso 'Técnico de Informática' para o ano de 2021 a 2024.", MB.No)
        Assert.Equal(0, Ctl(Of SWF.DataGridView)(Janela(Of JEditarContratoCursoProfissional)(), "DGEditarContrato").Rows.Count)
        Janela(Of JEditarContratoCursoProfissional)().Close()
        Clica(p, "BtContrato")
        ' Only the end of the message text is given here; answering Yes copies the 2021 clause.
        Mensagem("'Técnico de Informática' para o ano de 2021 a 2024.", MB.Yes)
        Janela(Of JEditarContratoCursoProfissional)().Close()
        Clica(p, "BtContrato")
        ' The contract now exists for this course's current years, so opening it again shows no
        ' question.
        Assert.Empty(SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().Where(Function(m) m.Visible))
        Assert.Equal({"1.ª|Informática"}, Grelha(Janela(Of JEditarContratoCursoProfissional)(), "DGEditarContrato", 0, 1))
        ' Two rows: the original 2021–2023 clause and its copy.
        Assert.Equal("2", Valor("SELECT COUNT(*) FROM ProfContratoCurso WHERE FK_Curso = 4"))
    End Sub

    <Fact>
    Public Sub ODiretorDoCursoSoMexeNoContratoQuandoAEscolaDeixa()
        Ambiente.Novo() : Curso()
        ' Rui directs course 4 for 2026, the year of class 12, and logs in below with the
        ' professional course director role.
        Sql("INSERT INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (4, 2, 2026)")
        Sql("INSERT INTO ProfContratoCurso (FK_Curso, FK_Escola, Clausula, Titulo, Texto, AnoLectivoInicio, AnoLectivoFim) VALUES (4, 1, '1.ª', 'Objeto', 'O', 2024, 2026)")
        Sessao("Professor,DirectorCursoProfissional", "rui")
        Clica(Painel(), "BtContrato")
        Dim j = Janela(Of JEditarContratoCursoProfissional)()
        ' With the school's default configuration, a director may both save and delete clauses.
        Assert.True(Ctl(Of SWF.Button)(j, "BtGravar").Visible AndAlso Ctl(Of SWF.Button)(j, "BtApagar").Visible)
        Sql("UPDATE ConfiguracaoProfissional SET DCPodeMexerAreaAdministrativa = 0")
        ' Setting the flag to 0 hides the contract button on a newly built panel, with no new
        ' session needed.
        Assert.False(Ctl(Of SWF.Button)(Painel(), "BtContrato").Visible)
    End Sub

    <Fact>
    Public Sub UmaDisciplinaOficialQueOCursoJaTemNaoEAcrescentadaDeNovo()
        Ambiente.Novo() : Curso() : Sessao("Administrador,INOVAR")
        ' The course already has discipline 1 in its matrix before the dialog opens.
        Sql("INSERT INTO ProfMatrizCurricular (FK_Curso, FK_Disciplina, FK_ComponenteFormacao) VALUES (4, 1, 1)")
        Clica(Painel(), "btDisciplinasOficiais")
        Dim j = Janela(Of JAdicionaDiscOficiais)()
        Ctl(Of SWF.CheckBox)(j, "chkEMR").Checked = True
        Ctl(Of SWF.CheckBox)(j, "chkPLNM").Checked = True
        Clica(j, "BtGravar")
        Mensagem("Inserir disciplina(s) assinalada(s) ?", MB.Yes)
        ' SQLite sums the comparisons as 0 or 1: discipline 1 is still there once, not duplicated,
        ' and discipline 3 has been added once.
        Assert.Equal("1|1", Valor("SELECT SUM(FK_Disciplina = 1) || '|' || SUM(FK_Disciplina = 3) FROM ProfMatrizCurricular"))
    End Sub

    <Fact>
    Public Sub AtivarUmaNotaGravaLogoEApagarUmaNotaGravadaTiraADaBaseDeDados()
        Ambiente.Novo() : Curso() : Sessao()
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem) VALUES (1, 46, 'I', 'Insuficiente', 0, 1), (1, 46, 'S', 'Suficiente', 1, 2)")
        Clica(Painel(), "btConfigAvaQualitativa")
        Dim j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        ' Unticking the box and then clicking the cell saves the change at once, with no Save
        ' button, and reports it in the toast label.
        Edita(dg, 0, "dgtchkactivo", False)
        ClicaCelula(dg, "dgtchkactivo", 0)
        Assert.Equal("(Nota desativada com sucesso)", Ctl(Of SWF.Label)(j, "lblToast").Text)
        ' The delete column on row 1 ('S') asks for confirmation and, on Yes, removes the stored
        ' row.
        ClicaCelula(dg, "dgtApagar", 1)
        Mensagem("Apagar nota selecionada?", MB.Yes)
        ' Only 'I' is left, with Activo 0 from the immediate deactivation.
        Assert.Equal("I|0", Valor("SELECT group_concat(Valor || '|' || Activo) FROM NotaQualitativa"))
    End Sub

    <Fact>
    Public Sub ADataDoContratoEEscritaPorExtenso()
        Dim u As New InovarProfissionalDAL.DAL.UtilService
        ' Portuguese number words with "e" before the last group: 2100 becomes "dois mil e cem"
        ' and 1990 becomes "mil novecentos e noventa".
        Assert.Equal({"um", "vinte e um", "cem", "cento e um", "mil novecentos e noventa", "dois mil", "dois mil e cem", "dois mil e vinte e quatro"},
                     {1, 21, 100, 101, 1990, 2000, 2100, 2024}.Select(Function(n) u.PorExtenso2(n)))
    End Sub

    <Fact>
    Public Sub UmCodigoMISIEscolhidoNumaTurmaPassaAsOutrasTurmasDoAnoEOsAlunosTemOSeuParametro()
        Ambiente.Novo() : Sessao()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (7, 1, 5, 'Ciências e Tecnologias')")
        ' Two classes of the same year and course, so a code chosen in one can be offered to the
        ' other.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (20, 1, 7, 2026, 10, 'A'), (21, 1, 7, 2026, 10, 'B')")
        Sql("INSERT INTO MISIDisciplina (CodDisc, Disciplina) VALUES ('22101', 'Português'), ('22213', 'Inglês')")
        ' Both classes have Português and Inglês with no MISI code yet. Inglês belongs to option
        ' group 22, which is why its name is shown with "(LE1)".
        Sql("INSERT INTO MISIDisciplinaTurma (FK_Turma, FK_Disciplina, NomeExtenso, FK_GrupoOpcaoDisciplinar) VALUES (20, 1, 'Português', 0), (20, 2, 'Inglês', 22), (21, 1, 'Português', 0), (21, 2, 'Inglês', 22)")
        Matricula(20, 2)
        ' The dialog is given both classes and told it was opened from the classes screen;
        ' GravouDados is counted to check when the opener is notified.
        Dim j As New JEquivalenciasProfissional_MISI With {.ListaTurmas = New Dictionary(Of Integer, String) From {{20, "10.º A"}, {21, "10.º B"}}, .VeioDasTurmas = True, .MostraTodasAsDisciplinas = True}
        Dim gravou = 0
        AddHandler j.GravouDados, Sub() gravou += 1
        j.PopulateForm() : j.ShowDialog()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGEquivalenciasMISI")
        Assert.Equal({"Português|0", "Inglês (LE1)|0"}, Grelha(j, "DGEquivalenciasMISI", 0, 1))
        ClicaCelula(dg, "colPesquisaDisciplinaMISI", 0)
        Dim p = Janela(Of JPesquisar)()
        Dim caixa = Procura(Of SWF.TextBox)(p)
        ' The search is typed without the accent and still leaves exactly one visible row,
        ' Português, which Single requires.
        caixa.Text = "portugues"
        Invoca(caixa, "OnKeyDown", New SWF.KeyEventArgs(SWF.Keys.Enter))
        Dim visivel = Ctl(Of SWF.DataGridView)(p, "DG").Rows.Cast(Of SWF.DataGridViewRow).Single(Function(r) r.Visible)
        ' Double-clicking column 1 of the visible row picks that subject for row 0, shown as name
        ' plus code.
        Invoca(Ctl(Of SWF.DataGridView)(p, "DG"), "OnCellDoubleClick", New SWF.DataGridViewCellEventArgs(1, visivel.Index))
        Assert.Equal("Português (22101)", dg.Rows(0).Cells("dgcmbDisciplinasMISI").FormattedValue)
        Clica(j, "btGravar")
        ' Nothing is reported to the opener while the question about the other classes is still
        ' unanswered.
        Assert.Equal(0, gravou)
        Mensagem("Pretente aplicar a mesma correspondência destas disciplinas às restantes turmas" & vbNewLine & vbNewLine & " » Português", MB.Yes)
        Assert.Equal(1, gravou)
        ' Ordered by discipline and then class: Português gets 22101 in both classes, and Inglês
        ' stays 0 in both.
        Assert.Equal("22101|22101|0|0", Valor("SELECT group_concat(Cod_Misi, '|') FROM (SELECT Cod_Misi FROM MISIDisciplinaTurma ORDER BY FK_Disciplina, FK_Turma)"))

        Ctl(Of SWF.ComboBox)(j, "cmbTurma").SelectedValue = 20
        ' Double-clicking the parameter cell of row 0 opens the per-student parameter dialog for
        ' class 20.
        Invoca(dg, "OnCellDoubleClick", New SWF.DataGridViewCellEventArgs(dg.Columns("dgtParametro").Index, 0))
        Dim a = Janela(Of JParametroMISIPorAlunoGenerico)()
        Edita(Ctl(Of SWF.DataGridView)(a, "DGAlunos"), 0, "dgtParametro", "Geral")
        Clica(a, "BtGravar")
        Assert.Equal("Geral", dg.Rows(0).Cells("dgtParametro").Value)
        ' Both stored student parameter rows hold 'Geral'.
        Assert.Equal("Geral|Geral", Valor("SELECT group_concat(Parametro, '|') FROM MISIDisciplinaTurmaAluno"))
    End Sub

    <Fact>
    Public Sub AoMudarDeTurmaOCursoArtisticoAAreaVocacionalEAExportacaoSaoOsDaTurmaEscolhidaEGravarAvisaQuemAbriu()
        Ambiente.Novo() : Sessao()
        ' Class B's course 8 is artistic (internal code 900). It has artistic course 1 ('Dança')
        ' and vocational area 3 linked below.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, Codigo_Interno) VALUES (7, 1, 5, 'Ciências e Tecnologias', 0), (8, 1, 31, 'Artes do Espetáculo', 900)")
        Sql("INSERT INTO CursoArtistico VALUES (900)")
        Sql("INSERT INTO MISICursoArtistico (CodCurso, Curso) VALUES (1, 'Dança')")
        Sql("INSERT INTO AreaFormacaoVocSec VALUES (3, 'Artes')")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (20, 1, 7, 2026, 10, 'A'), (21, 1, 8, 2026, 10, 'B')")
        Sql("INSERT INTO MISIDisciplina (CodDisc, Disciplina) VALUES ('22101', 'Português')")
        ' Class B has Português flagged for export and Inglês not flagged. Class A's Português
        ' already has code 22101.
        Sql("INSERT INTO MISIDisciplinaTurma (FK_Turma, FK_Disciplina, NomeExtenso, Cod_Misi, Exportar) VALUES (20, 1, 'Português', 22101, 0), (21, 1, 'Português', 0, 1), (21, 2, 'Inglês', 0, 0)")
        Sql("INSERT INTO MISICursoArtisticoTurma (FK_Turma, CodCurso) VALUES (21, 1)")
        Sql("INSERT INTO TurmaAreaFormacaoVocSec (FK_Turma, FK_Area) VALUES (21, 3)")
        Matricula(21, 1)
        Dim j As New JEquivalenciasProfissional_MISI With {.ListaTurmas = New Dictionary(Of Integer, String) From {{20, "10.º A"}, {21, "10.º B"}}, .VeioDasTurmas = True, .MostraTodasAsDisciplinas = True}
        Dim gravou = 0
        AddHandler j.GravouDados, Sub() gravou += 1
        j.PopulateForm() : j.ShowDialog()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGEquivalenciasMISI")
        Ctl(Of SWF.ComboBox)(j, "cmbTurma").SelectedValue = 21
        ' Column 4 shows the export flag of the class chosen in the combo, not of class A.
        Assert.Equal({"Português|True", "Inglês|False"}, Grelha(j, "DGEquivalenciasMISI", 0, 4))
        ' A double-click on a header does nothing (handed to the window's handler: Mono's grid takes none on a header).
        dg.CurrentCell = dg.Rows(0).Cells(0)
        Invoca(j, "DGEquivalenciasMISI_CellDoubleClick", dg, New Gizmox.WebGUI.Forms.DataGridViewCellEventArgs(dg.Columns("dgtParametro").Index, -1))
        ' The window's own handler was called directly with row -1, and no other window opened.
        Assert.Equal({"JEquivalenciasProfissional_MISI"}, SWF.Application.OpenForms.Cast(Of SWF.Form)().Where(Function(f) f.Visible).Select(Function(f) f.GetType().Name))
        Clica(j, "btGravar")
        ' Class B's artistic course stays 1, not deleted (Apagado 0), and its area stays 3 after
        ' saving.
        Assert.Equal("1|0|3", Valor("SELECT CodCurso || '|' || Apagado || '|' || (SELECT FK_Area FROM TurmaAreaFormacaoVocSec) FROM MISICursoArtisticoTurma"))
        ' Only class B is left without codes: saving it again closes the window, and the opener is told.
        Ctl(Of SWF.ComboBox)(j, "cmbTurma").SelectedValue = 21
        Clica(j, "btGravar")
        ' Two saves, two notifications: the closing save was also reported to the opener.
        Assert.Equal(2, gravou)
        Assert.False(Aberta(Of JEquivalenciasProfissional_MISI)())
    End Sub

    <Fact>
    Public Sub AsDisciplinasProfissionaisTemOCodigoMISIEOsAlunosDeCadaTurmaOSeuParametro()
        Ambiente.Novo() : Curso() : Sessao()
        Sql("INSERT INTO MISIDisciplina (CodDisc, Disciplina, Profissional) VALUES ('22101', 'Português', 1), ('39901', 'Formação em Contexto de Trabalho', 1)")
        ' Discipline 578 already maps to 22101. Discipline 323 (FCT) has no mapping yet and is
        ' shown with code 0.
        Sql("INSERT INTO ProfDisciplinaMISI (FK_Disciplina, Cod_ME) VALUES (578, '22101')")
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 12, 1)")
        Matricula(12, 1)
        Dim j As New JEquivalenciasProfissional_MISIMesmoDoProfissional With {.MostraTodasAsDisciplinas = True}
        j.PopulateForm() : j.ShowDialog()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGEquivalenciasMISI")
        Assert.Equal({"Formação em Contexto de Trabalho|0", "Português|22101"}, Grelha(j, "DGEquivalenciasMISI", 0, 1))
        dg.CurrentCell = dg.Rows(1).Cells("dgtParametro")
        ' Row 1 (Português) is chosen; its parameter dialog opens for the professional course's
        ' classes.
        Invoca(dg, "OnCellDoubleClick", New SWF.DataGridViewCellEventArgs(dg.Columns("dgtParametro").Index, 1))
        Dim a = Janela(Of JParametroMISIPorAlunoProfissional)()
        ' The class combo must be set before the student grid has rows to edit.
        Ctl(Of SWF.ComboBox)(a, "cmbTurma").SelectedIndex = 0
        Edita(Ctl(Of SWF.DataGridView)(a, "DGAlunos"), 0, "dgtParametro", "Geral")
        Clica(a, "BtGravar")
        a.Close()
        Assert.Equal("Geral", dg.Rows(1).Cells("dgtParametro").Value)
        ' FCT's code is set on the combo by its value, 39901.
        Edita(dg, 0, "dgcmbDisciplinasMISI", "39901")
        Clica(j, "btGravar")
        ' '323 39901 ' ends with a space because FCT's parameter is stored as an empty string. A
        ' NULL would make SQLite's || give NULL, and group_concat would drop that row. '1 Geral'
        ' is student 1's own parameter.
        Assert.Equal("1 Geral|323 39901 |578 22101 Geral", Valor("SELECT group_concat(x, '|') FROM (SELECT FK_Disciplina || ' ' || Cod_ME || ' ' || Parametro AS x FROM ProfDisciplinaMISI UNION ALL SELECT FK_Aluno || ' ' || Parametro FROM ProfMISIAluno ORDER BY 1)"))
    End Sub

    <Fact>
    Public Sub OInstrumentoDeCadaAlunoEADisciplinaDoIGeFEEmQueEExportadoSaoGravados()
        Ambiente.Novo() : Sessao()
        Dim catalogo = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "igefe-disciplinas.csv")
        ' The catalogue is written next to the test binaries and deleted in Finally, so a failing
        ' assertion does not leave it behind.
        IO.File.WriteAllText(catalogo, "codigo;descricao;ano;modalidade;tipo" & vbLf & "900;Instrumento - Piano;10;Artes;Secundário" & vbLf & "901;Instrumento - Violino;10;Artes;Secundário" & vbLf)
        Try
            Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (7, 1, 5, 'Instrumento')")
            Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (20, 1, 7, 2026, 10, 'A')")
            Sql("INSERT INTO MISIDisciplinaTurma (PK_DisciplinaTurmaMISI, FK_Turma, FK_Disciplina, NomeExtenso, Cod_Misi) VALUES (5, 20, 1, 'Instrumento', 21201)")
            Matricula(20, 1)
            ' The dialog is given the class-discipline record 5, its class and discipline.
            Dim j As New JParametroMISIInstrumentos With {.FkTurmaDisciplinaMISI = 5, .FkTurma = 20, .FkDisciplina = 1, .NomeDisciplina = "Instrumento"}
            j.PopulateForm() : j.ShowDialog()
            Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAlunos")
            ' Choosing Violino limits the catalogue list: Piano is not offered below.
            Edita(dg, 0, "dgcmbParametro", "Violino")
            ClicaCelula(dg, "dgtIgefe", 0)
            Dim i = Janela(Of JDisciplinaIgefe)()
            ' Rows 0 and 1 are fixed choices: blank and "Disciplina por módulos". Catalogue rows
            ' show code, then description, year, modality and type joined by " / ".
            Assert.Equal({"|", "|Disciplina por módulos", "901|Instrumento - Violino / 10 / Artes / Secundário"}, Grelha(i, "DG", 0, 1))
            ' Double-clicking row 2 picks the Violino entry 901 for the student.
            Invoca(Ctl(Of SWF.DataGridView)(i, "DG"), "OnCellDoubleClick", New SWF.DataGridViewCellEventArgs(0, 2))
            Clica(j, "BtGravar")

            ' Reopened without NomeDisciplina, the dialog still reads back the stored instrument
            ' and IGeFE discipline.
            j = New JParametroMISIInstrumentos With {.FkTurmaDisciplinaMISI = 5, .FkTurma = 20, .FkDisciplina = 1}
            j.PopulateForm() : j.ShowDialog()
            ' The saved choice is shown as description plus code in parentheses.
            Assert.Equal({"Aluno 1|Violino|Instrumento - Violino (901)"}, Grelha(j, "DGAlunos", 1, 2, 3))
        Finally
            IO.File.Delete(catalogo)
        End Try
    End Sub

End Class
