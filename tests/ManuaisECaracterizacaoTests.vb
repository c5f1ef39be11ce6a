Imports EnsinoBasico

Public Class ManuaisECaracterizacaoTests

    ''' <summary>
    ''' Reads the text in column 1 of every row, top to bottom, so a test compares the order of the
    ''' lines as well as their content.
    ''' </summary>
    Private Function Linhas(dg As System.Windows.Forms.DataGridView) As List(Of String)
        Return dg.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
    End Function

    ''' <summary>
    ''' Builds a new MenuCursos on each call and moves to the "Caracterização Turma" tab. A second
    ''' call therefore shows what was saved, not the grid that was edited before it.
    ''' </summary>
    Private Function AbreCaracterizacao() As System.Windows.Forms.Control
        Dim ecra = Mostra(New MenuCursos())
        Separador(ecra, "Caracterização Turma")
        Return Procura(Of GUICaracterizacao.ListarLinhasConfiguracao)(ecra)
    End Function

    <Fact>
    Public Sub CaracterizacaoTurma_LinhasAdicionadasEditadasERemovidasFicamGravadas()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 5, 'Ciências', 'DL 55 - Ciências')")
        Sessao()
        Dim lista = AbreCaracterizacao()
        Dim dg = Procura(Of System.Windows.Forms.DataGridView)(lista)
        ' Each click of Adicionar appends a row, so the text goes into the last row.
        For Each texto In {"Alunos com NEE", "Alunos repetentes", "Alunos transferidos"}
            Botao(lista, "Adicionar").PerformClick()
            dg.Rows(dg.Rows.Count - 1).Cells(1).Value = texto
        Next
        Botao(lista, "Gravar").PerformClick()
        ' Trace: after the first save the rows are NEE, repetentes, transferidos. Renaming row 0,
        ' removing row 1 and moving the new row 1 up leaves transferidos above necessidades
        ' específicas, which is the order asserted after reopening.
        dg.Rows(0).Cells(1).Value = "Alunos com necessidades específicas"
        ' Remover and Subir act on the row of the current cell, so the current cell is set before
        ' each click. After the removal, index 1 holds 'Alunos transferidos'.
        dg.CurrentCell = dg.Rows(1).Cells(1)
        Botao(lista, "Remover").PerformClick()
        dg.CurrentCell = dg.Rows(1).Cells(1)
        Botao(lista, "Subir").PerformClick()
        Botao(lista, "Gravar").PerformClick()

        Dim depois = Procura(Of System.Windows.Forms.DataGridView)(AbreCaracterizacao())
        Assert.Equal({"Alunos transferidos", "Alunos com necessidades específicas"}, Linhas(depois))
    End Sub

    <Fact>
    Public Sub CaracterizacaoTurma_RecusaLinhasEmBranco()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 5, 'Ciências', 'DL 55 - Ciências')")
        Sessao()
        Dim lista = AbreCaracterizacao()
        Botao(lista, "Adicionar").PerformClick()
        ' The added row has no text, so the save is refused with a message that Responde answers
        ' with OK. Reopening shows an empty list, so the blank row never reached the database.
        Botao(lista, "Gravar").PerformClick()
        Assert.Equal("Existem registos em branco.", Responde(Gizmox.WebGUI.Forms.DialogResult.OK))
        Assert.Empty(Linhas(Procura(Of System.Windows.Forms.DataGridView)(AbreCaracterizacao())))
    End Sub

    ''' <summary>
    ''' Inglês is in the matrix with Activo 0. The subject combo asserted below lists only Português
    ''' and Matemática A, in matrix order.
    ''' </summary>
    Private Sub CursoComDisciplinas()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 5, 'Ciências', 'DL 55 - Ciências')")
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (10, 'Português', 1), (11, 'Matemática A', 1), (12, 'Inglês', 1)")
        Sql("INSERT INTO MatrizCurricular (FK_Curso, FK_Disciplina, Ordem, Activo) VALUES (1, 10, 1, 1), (1, 11, 2, 1), (1, 12, 3, 0)")
        Sessao()
    End Sub

    Private Function AbreManuais() As System.Windows.Forms.Control
        Dim ecra = Mostra(New MenuCursos())
        Separador(ecra, "Manuais")
        Return Procura(Of ManuaisEscolares.TabManuaisEscolares)(ecra)
    End Function

    <Fact>
    Public Sub Manuais_OsManuaisDasDisciplinasDoCursoSaoAcrescentadosEditadosERemovidos()
        CursoComDisciplinas()
        Dim tab = AbreManuais()
        Dim dg = Procura(Of System.Windows.Forms.DataGridView)(tab)
        ' Column 0 is a combo column bound to a DataTable whose Value column holds the subject
        ' names.
        Dim disciplinas = DirectCast(dg.Columns(0), Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn)
        Assert.Equal({"Português", "Matemática A"}, DirectCast(disciplinas.DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("Value"))))
        ' Each entry holds a subject key, a title and a publisher, written to cells 0, 1 and 3.
        ' Cell 2 is left untouched.
        For Each m In {({10, "Com Todas as Letras 10", "Porto Editora"}), ({11, "Máximo 10", "Porto Editora"})}
            Botao(tab, "Adicionar").PerformClick()
            dg.Rows(dg.Rows.Count - 1).Cells(0).Value = m(0)
            dg.Rows(dg.Rows.Count - 1).Cells(1).Value = m(1)
            dg.Rows(dg.Rows.Count - 1).Cells(3).Value = m(2)
        Next
        Botao(tab, "Gravar").PerformClick()
        ' Trace: Matemática A's title becomes Novo Espaço 10 and the Português row is removed, so
        ' one manual, 11|Novo Espaço 10|Porto Editora, remains after reopening.
        dg.Rows(1).Cells(1).Value = "Novo Espaço 10"
        dg.CurrentCell = dg.Rows(0).Cells(1)
        Botao(tab, "Remover").PerformClick()
        Botao(tab, "Gravar").PerformClick()

        Dim depois = Procura(Of System.Windows.Forms.DataGridView)(AbreManuais())
        Assert.Equal({"11|Novo Espaço 10|Porto Editora"}, depois.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Select(Function(r) $"{r.Cells(0).Value}|{r.Cells(1).Value}|{r.Cells(3).Value}"))
    End Sub

    <Fact>
    Public Sub Manuais_RecusaUmManualSemDisciplinaOuTitulo()
        CursoComDisciplinas()
        Dim tab = AbreManuais()
        Dim dg = Procura(Of System.Windows.Forms.DataGridView)(tab)
        Botao(tab, "Adicionar").PerformClick()
        ' Only the title is filled and column 0 stays empty. That is enough for the save to be
        ' refused and for ManualEscolar to keep zero rows.
        dg.Rows(0).Cells(1).Value = "Sem disciplina"
        Botao(tab, "Gravar").PerformClick()
        Assert.Equal("Existem registos em branco.", Responde(Gizmox.WebGUI.Forms.DialogResult.OK))
        Assert.Equal(0L, BaseDados.Escalar("SELECT COUNT(*) FROM ManualEscolar"))
    End Sub

End Class
