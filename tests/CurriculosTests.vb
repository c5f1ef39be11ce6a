Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>What the curriculum tests do on the screens: find controls, dialogs and message boxes, click.</summary>
Friend Module Ecras
    ''' <summary>The control of that name inside the screen.</summary>
    Public Function Ctl(Of T As SWF.Control)(pai As SWF.Control, nome As String) As T
        Return pai.Controls.Find(nome, True).OfType(Of T)().First()
    End Function

    ''' <summary>The open dialog of that class (the last one opened).</summary>
    Public Function Janela(Of T As SWF.Form)() As T
        SWF.Application.DoEvents()
        Return SWF.Application.OpenForms.OfType(Of T)().Last()
    End Function

    Public Function Aberta(Of T As SWF.Form)() As Boolean
        Return SWF.Application.OpenForms.OfType(Of T)().Any()
    End Function

    ''' <summary>The messages shown (and still open), oldest first.</summary>
    Public Function Mensagens() As List(Of String)
        Return SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().Select(Function(m) m.Message).ToList()
    End Function

    ''' <summary>Answers the last message box (Yes by default) and closes the others.</summary>
    Public Sub Responde(Optional resposta As Gizmox.WebGUI.Forms.DialogResult = Gizmox.WebGUI.Forms.DialogResult.Yes)
        Dim caixas = SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().ToList()
        caixas.Last().Press(resposta)
    End Sub

    Public Sub FechaMensagens()
        For Each m In SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().ToList()
            m.Press(Gizmox.WebGUI.Forms.DialogResult.OK)
        Next
    End Sub

    Public Sub Clica(pai As SWF.Control, nomeBotao As String)
        Ctl(Of SWF.Button)(pai, nomeBotao).PerformClick()
        SWF.Application.DoEvents()
    End Sub

    ''' <summary>A click on a grid's cell (the cell becomes the current one first).</summary>
    Public Sub ClicaCelula(dg As SWF.DataGridView, coluna As String, linha As Integer, Optional duplo As Boolean = False)
        Dim c = dg.Columns(coluna).Index
        dg.CurrentCell = dg(c, linha)
        Dim e As New Gizmox.WebGUI.Forms.DataGridViewCellEventArgs(c, linha)
        Dim metodo = GetType(SWF.DataGridView).GetMethod(If(duplo, "OnCellDoubleClick", "OnCellClick"), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        metodo.Invoke(dg, {e})
        SWF.Application.DoEvents()
    End Sub

    ''' <summary>Types a value in a grid's cell as the user does: edit, value, end of edit.</summary>
    Public Sub Escreve(dg As SWF.DataGridView, coluna As String, linha As Integer, valor As Object)
        Dim c = dg.Columns(coluna).Index
        dg.CurrentCell = dg(c, linha)
        If TypeOf dg(c, linha) Is SWF.DataGridViewTextBoxCell AndAlso dg.BeginEdit(False) AndAlso dg.EditingControl IsNot Nothing Then
            dg.EditingControl.Text = CStr(valor)
            dg.EndEdit()
        Else
            dg(c, linha).Value = valor
            GetType(SWF.DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dg, {New Gizmox.WebGUI.Forms.DataGridViewCellEventArgs(c, linha)})
        End If
        SWF.Application.DoEvents()
    End Sub

    ''' <summary>The grid's rows as text: the given columns' values joined by "|".</summary>
    Public Function Linhas(dg As SWF.DataGridView, ParamArray colunas As String()) As List(Of String)
        Return dg.Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) String.Join("|", colunas.Select(Function(c) Convert.ToString(r.Cells(c).Value)))).ToList()
    End Function

    ''' <summary>The course screen with the course of that row selected; its panel ("Currículo" tab) is shown.</summary>
    Public Function EscolheCurso(ecra As MenuCursos, nome As String) As SWF.Control
        Dim linha = ecra.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).StartsWith(nome))
        ecra.dgCursos.CurrentCell = linha.Cells(0)
        SWF.Application.DoEvents()
        Return ecra.tabSeparadores.TabPages.Cast(Of SWF.TabPage).First(Function(p) p.Text = "Currículo").Controls(0)
    End Function

    ''' <summary>Closes what a test left open (dialogs, message boxes).</summary>
    Public Sub FechaTudo()
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            If TypeOf f Is Gizmox.WebGUI.Forms.MessageBoxForm Then DirectCast(f, Gizmox.WebGUI.Forms.MessageBoxForm).Press(Gizmox.WebGUI.Forms.DialogResult.Cancel) Else f.Close()
        Next
    End Sub
End Module

Public Class CurriculosTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>
    ''' Subjects (1 to 4 official, 5 of the school), an official CEF course and the school's CEF course 'Cozinha'
    ''' (level 16, years 21 and 22) in UFCDs with Português (96 + 96 h, 192 h in all), Matemática (60 + 40 h)
    ''' and Cozinha e Pastelaria, whose module UFCD 1 has 50 + 25 h; and a class of it with 2 students.
    ''' </summary>
    Private Sub CursoCEF()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, NomeReduzido, Sigla, Oficial) VALUES (1, 'Português', 'Port', 'PT', 1), (2, 'Matemática', 'Mat', 'MAT', 1), " &
            "(3, 'Cozinha e Pastelaria', 'CozPas', 'CP', 1), (4, 'Inglês Técnico', 'IngT', 'INGT', 1)")
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, NomeReduzido, Sigla, FK_Escola) VALUES (5, 'Oficina de Artes', 'OfArt', 'OA', 1)")
        Sql("INSERT INTO CursoOficial (PK_CursoOficial, FK_NivelEnsino, Nome, Codigo_Interno, UsaUFCDs) VALUES (1, 16, 'Cozinha', 700, 1)")
        Sql("INSERT INTO MatrizCursoOficial (FK_CursoOficial, FK_Disciplina, Ordem) VALUES (1, 1, 3), (1, 2, 1), (1, 3, 2)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, Codigo_Interno, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, 16, 'Cozinha', 700, 2025, 2026)")
        Sql("INSERT INTO CursoCurriculo (FK_Curso, FK_CursoOficial, UsaUFCDs) VALUES (1, 1, 1)")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem, Categoria, CargaHorariaTotal) VALUES (10, 1, 1, 1, 'Sociocultural', 192), " &
            "(11, 1, 2, 2, 'Científica', 100), (12, 1, 3, 3, 'Tecnológica', 0)")
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (10, 21, 96), (10, 22, 96), (11, 21, 60), (11, 22, 40), (12, 21, 0), (12, 22, 0)")
        Sql("INSERT INTO MatrizModuloVocacional (PK_MatrizModuloVocacional, FK_MatrizCurricular, Cod, Descricao, OrdemModulo) VALUES (100, 12, '8260', 'Higiene e segurança', 1)")
        Sql("INSERT INTO DistribuicaoModulo (FK_MatrizModuloVocacional, FK_NomeAnoEscolar, CargaHoraria) VALUES (100, 21, 50), (100, 22, 25)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (1, 1, 1, 2026, 1, 'CEF1')")
        Matricula(1, 2)
    End Sub

    Private Function PainelCEF() As SWF.Control
        Return EscolheCurso(Mostra(New MenuCursos()), "Cozinha")
    End Function

    <Fact>
    Public Sub UmCursoCEFMostraAsDisciplinasComAsHorasPorAno()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim painel = PainelCEF()
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        Assert.Equal({"Português|96|115.2|96|115.2|192", "Matemática|60|72|40|48|100", "Cozinha e Pastelaria|50|60|25|30|75"},
                     Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtTempos_Ano1", "dgtHoras_Ano2", "dgtTempos_Ano2", "dgtTotalHoras").Select(Function(s) s.Replace(",", ".")))
        Assert.Equal("206", Ctl(Of SWF.Label)(painel, "lblHorasAno1").Text)
        Assert.Equal("50 m/tempo", Ctl(Of SWF.Label)(painel, "lblMinutosPorTempo").Text)
    End Sub

    ''' <summary>Ticks the subject of that name in the subjects dialog's list (a click: it is selected too).</summary>
    Private Sub Marca(lista As SWF.CheckedListBox, nome As String)
        For i = 0 To lista.Items.Count - 1
            If lista.GetItemText(lista.Items(i)) = nome Then
                lista.SelectedIndex = i
                lista.SetItemChecked(i, True)
            End If
        Next
    End Sub

    <Fact>
    Public Sub UmCursoCEFRecebeDisciplinasExistentesENovas()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim painel = PainelCEF()
        Clica(painel, "btNovaDisciplina")
        Dim j = Janela(Of JInsereDisciplinas)()
        Dim lista = Ctl(Of SWF.CheckedListBox)(j, "lstDisciplinas")
        Dim nomes = lista.Items.Cast(Of Object).Select(Function(x) lista.GetItemText(x)).ToList()
        Assert.Contains("Oficina de Artes", nomes)
        Assert.DoesNotContain("Cozinha e Pastelaria", nomes)

        Clica(j, "btnAddDisciplina")
        Dim nova = Janela(Of JInsereNovaDisciplina)()
        Ctl(Of SWF.TextBox)(nova, "txtNomeExtenso").Text = "Gastronomia Regional"
        Ctl(Of SWF.TextBox)(nova, "txtNomeReduzido").Text = "GastReg"
        Ctl(Of SWF.TextBox)(nova, "txtSigla").Text = "GR"
        Clica(nova, "BtGravar")
        Marca(lista, "Inglês Técnico")
        Marca(lista, "Gastronomia Regional")
        Ctl(Of SWF.ComboBox)(j, "cmbCategoria").Text = "Tecnológica"
        Clica(j, "BtGravar")

        Assert.False(Aberta(Of JInsereDisciplinas)())
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        Assert.Equal({"Português", "Matemática", "Cozinha e Pastelaria", "Gastronomia Regional", "Inglês Técnico"}, Linhas(dg, "dgtDisciplinas"))
        Assert.Equal({"Tecnológica|0|0", "Tecnológica|0|0"}, BaseDados.Consulta("SELECT m.Categoria, COUNT(dc.PK_DistribuicaoCurricular) - 2, SUM(dc.CargaHoraria) FROM MatrizCurricular m JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                                                          "WHERE m.FK_Curso = 1 AND m.PK_MatrizCurricular > 12 GROUP BY m.PK_MatrizCurricular").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub AOrdemEAsMarcasDaPautaSaoGravadasNoCurso()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        Escreve(dg, "dgtOrdem", 0, "5")
        Escreve(dg, "dgtchkMostraDisciplina", 1, False)
        Escreve(dg, "dgtHoras_Ano1", 1, "66")
        Clica(dg.Parent, "btGravar")
        Dim opcoes = Janela(Of JGravarOpcoesDisciplinasCursos)()
        Assert.True(Ctl(Of SWF.RadioButton)(opcoes, "rbtnOpUm").Checked)
        Clica(opcoes, "btnSave")

        Assert.False(Aberta(Of JGravarOpcoesDisciplinasCursos)())
        Dim dg2 = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        Assert.Equal({"Matemática|2|False|66", "Cozinha e Pastelaria|3|True|50", "Português|5|True|96"}, Linhas(dg2, "dgtDisciplinas", "dgtOrdem", "dgtchkMostraDisciplina", "dgtHoras_Ano1"))
    End Sub

    <Fact>
    Public Sub AOrdemDoCursoOficialERepostaPeloMenuDeContexto()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        Dim item = dg.ContextMenu.MenuItems.Cast(Of SWF.MenuItem).Single()
        Assert.Equal("Retificar Ordenação", item.Text)
        item.PerformClick()
        Assert.Equal({"Matemática|1", "Cozinha e Pastelaria|2", "Português|3"}, Linhas(dg, "dgtDisciplinas", "dgtOrdem"))
    End Sub

    <Fact>
    Public Sub AsUFCDsDeUmaDisciplinaSaoAcrescentadasERetiradasComAsSuasHoras()
        Ambiente.Novo()
        CursoCEF()
        Sql("INSERT INTO CatalogoUFCD (Codigo, Nome, CargaHoraria, PontosDeCredito) VALUES ('8261', 'Técnicas base de cozinha', 25, 2.25), ('8262', 'Pastelaria', 50, 4.5)")
        Sessao()
        Dim painel = PainelCEF()
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        ClicaCelula(dg, "dgtEditModulos", 2)
        Dim popup = Janela(Of MyPopUp)()
        Assert.Equal("Registo de UFCD/Módulos", popup.Text)
        Dim modulos = Ctl(Of SWF.DataGridView)(popup, "dg")
        Assert.Equal({"8260|Higiene e segurança|50|25"}, Linhas(modulos, "dgtNumero", "dgtModulo", "dgtHoras1Ano", "dgtHoras2Ano"))

        Clica(popup, "btnAdd")
        Dim escolhe = Janela(Of JEscolheUFCD_MISI)()
        Ctl(Of SWF.TextBox)(escolhe, "txtPesquisa").Text = "8261"
        Clica(escolhe, "btnPesquisa")
        Clica(escolhe, "btnConfirmar")
        escolhe.Close()
        Escreve(modulos, "dgtHoras1Ano", 1, "25")
        Clica(popup, "BtGravar")
        Assert.Equal({"Dados guardados."}, Mensagens())
        FechaMensagens()
        Assert.Equal("Cozinha e Pastelaria|75|25|100", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtTotalHoras")(2))

        modulos.CurrentCell = modulos(0, modulos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells("dgtNumero").Value) = "8260").Index)
        Clica(popup, "btnDel")
        Assert.Equal({"Eliminar UFCD?"}, Mensagens())
        Responde()
        popup.Close()
        SWF.Application.DoEvents()
        Assert.Equal("Cozinha e Pastelaria|25|0|25", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtTotalHoras")(2))
        Assert.Equal({"8261|25|0"}, BaseDados.Consulta("SELECT m.Cod, d.CargaHoraria, d2.CargaHoraria FROM MatrizModuloVocacional m JOIN DistribuicaoModulo d ON d.FK_MatrizModuloVocacional = m.PK_MatrizModuloVocacional AND d.FK_NomeAnoEscolar = 21 " &
                                                       "JOIN DistribuicaoModulo d2 ON d2.FK_MatrizModuloVocacional = m.PK_MatrizModuloVocacional AND d2.FK_NomeAnoEscolar = 22").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub OTotalDeHorasDeUmaDisciplinaSemModulosEAlterado()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        ClicaCelula(dg, "dgtTotalHoras", 0, duplo:=True)
        Dim j = Janela(Of JAlteraTotalHoras)()
        Assert.Equal("Português", Ctl(Of SWF.Label)(j, "lbldiscp").Text)
        Ctl(Of SWF.TextBox)(j, "txtcarga").Text = "200"
        Clica(j, "BtGravar")
        Assert.Equal("Português|200", Linhas(dg, "dgtDisciplinas", "dgtTotalHoras")(0))
        Assert.Equal("Português|200", Linhas(Ctl(Of SWF.DataGridView)(PainelCEF(), "dg"), "dgtDisciplinas", "dgtTotalHoras")(0))
    End Sub

    ''' <summary>
    ''' The vocational course 'Informática' (level 31, years 26 to 28) with Português (Formação Geral, 40 + 40 + 0 h),
    ''' Programação (Formação Vocacional) whose module M1 has 30 h in the first year, and a training placement (EF)
    ''' of 0 h; Inglês may still be added.
    ''' </summary>
    Private Sub CursoVocacional()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Português', 1), (2, 'Programação', 1), (3, 'Estágio Formativo', 1), (4, 'Inglês Técnico', 1)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (2, 1, 31, 'Informática', 2025, 2027)")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem, Categoria) VALUES (20, 2, 1, 1, 'Formação Geral'), (21, 2, 2, 2, 'Formação Vocacional'), (22, 2, 3, 3, 'Estágio Formativo (EF)')")
        Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (20, 26, 40), (20, 27, 40), (20, 28, 0), (21, 26, 0), (21, 27, 0), (21, 28, 0), (22, 26, 0), (22, 27, 0), (22, 28, 0)")
        Sql("INSERT INTO MatrizModuloVocacional (PK_MatrizModuloVocacional, FK_MatrizCurricular, Numero, Descricao, OrdemModulo) VALUES (200, 21, 1, 'Algoritmia', 1)")
        Sql("INSERT INTO DistribuicaoModulo (FK_MatrizModuloVocacional, FK_NomeAnoEscolar, CargaHoraria) VALUES (200, 26, 30), (200, 27, 0), (200, 28, 0)")
    End Sub

    Private Function PainelVocacional() As SWF.Control
        Return EscolheCurso(Mostra(New MenuCursos()), "Informática")
    End Function

    <Fact>
    Public Sub UmCursoVocacionalMostraERecebeDisciplinas()
        Ambiente.Novo()
        CursoVocacional()
        Sessao()
        Dim painel = PainelVocacional()
        Assert.IsType(Of DisciplinasVocacional)(painel)
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "DG")
        Assert.Equal({"Português|40|40|0|80", "Programação|30|0|0|30", "Estágio Formativo|0|0|0|0"}, Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtHoras_Ano3", "dgtTotalHoras"))

        Clica(painel, "btnAdd")
        Dim j = Janela(Of JInsereDisciplinasCursoVocacional)()
        Dim lista = Ctl(Of SWF.CheckedListBox)(j, "lstDisciplinas")
        Dim nomes = lista.Items.Cast(Of Object).Select(Function(x) lista.GetItemText(x)).ToList()
        Assert.Contains("Inglês Técnico", nomes)
        Assert.DoesNotContain("Programação", nomes)
        Marca(lista, "Inglês Técnico")
        Ctl(Of SWF.ComboBox)(j, "cmbComp").Text = "Formação Geral"
        Clica(j, "btnSave")
        Assert.Equal("Inglês Técnico|0", Linhas(dg, "dgtDisciplinas", "dgtTotalHoras")(3))
        Assert.Equal("Formação Geral", BaseDados.Escalar("SELECT Categoria FROM MatrizCurricular WHERE FK_Disciplina = 4"))
    End Sub

    <Fact>
    Public Sub OsModulosDeUmaDisciplinaVocacionalSaoGravadosComASuaComponente()
        Ambiente.Novo()
        CursoVocacional()
        Sessao()
        Dim painel = PainelVocacional()
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "DG")
        ClicaCelula(dg, "dgtEdit", 1)
        Dim popup = Janela(Of MyPopUp)()
        Dim modulos = Ctl(Of SWF.DataGridView)(popup, "dg")
        Assert.Equal({"1|Algoritmia|30"}, Linhas(modulos, "dgtNumero", "dgtModulo", "dgtHoras1Ano"))
        Assert.Equal("Formação Vocacional", Ctl(Of SWF.ComboBox)(popup, "cmbComp").Text)
        Clica(popup, "btnAdd")
        Escreve(modulos, "dgtNumero", 1, "2")
        Escreve(modulos, "dgtModulo", 1, "Bases de dados")
        Escreve(modulos, "dgtHoras2Ano", 1, "45")
        Ctl(Of SWF.ComboBox)(popup, "cmbSubComp").Text = "Prática Simulada"
        Clica(popup, "BtGravar")

        Assert.False(Aberta(Of MyPopUp)())
        Assert.Equal("Programação|30|45|0|75", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtHoras_Ano3", "dgtTotalHoras")(1))
        Assert.Equal("Formação Vocacional|Prática Simulada", String.Join("|", BaseDados.Consulta("SELECT Categoria, SubCategoria FROM MatrizCurricular WHERE PK_MatrizCurricular = 21").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub AsHorasDoEstagioSaoGravadasPorAno()
        Ambiente.Novo()
        CursoVocacional()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelVocacional(), "DG")
        ClicaCelula(dg, "dgtEdit", 2)
        Dim popup = Janela(Of MyPopUp)()
        Assert.Equal("Carga horária", popup.Text)
        Ctl(Of SWF.TextBox)(popup, "txtHoras2").Text = "210"
        Assert.Equal("252", Ctl(Of SWF.Label)(popup, "lblTempos2").Text)
        Clica(popup, "BtGravar")
        Assert.False(Aberta(Of MyPopUp)())
        Assert.Equal("Estágio Formativo|0|210|0|210", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtHoras_Ano3", "dgtTotalHoras")(2))
    End Sub

    <Fact>
    Public Sub UmCursoDeLicenciaturaGravaOTipoDeAvaliacaoDeCadaDisciplina()
        Ambiente.Novo()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Álgebra Linear', 1), (2, 'Seminário', 1)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (3, 1, 43, 'Gestão', 'Licenciatura em Gestão')")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (30, 3, 1, 1), (31, 3, 2, 2)")
        Sql("INSERT INTO DistribuicaoCurricular (PK_DistribuicaoCurricular, FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria, Semestre, ECTS, Tipo, Caracteristicas, FK_TipoAvaliacao) VALUES " &
            "(300, 30, 40, 60, 1, 6, 'Obrigatória', 'Teórico-prática', 2), (301, 31, 41, 30, 2, 3, 'Opcional', 'Seminário', 0)")
        Sessao()
        Dim painel = EscolheCurso(Mostra(New MenuCursos()), "Licenciatura em Gestão")
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        Assert.Equal({"Álgebra Linear|1.º Ano|1|6|2", "Seminário|2.º Ano|2|3|0"}, Linhas(dg, "dgtDisciplina", "dgtAno", "dgtSemestre", "dgtECTS", "dgtcmbAvaliacao"))
        Dim tipos = DirectCast(DirectCast(dg.Columns("dgtcmbAvaliacao"), Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn).DataSource, DataTable)
        Assert.Equal({"0|S/ Avaliação", "2|Quantitativa (0 a 20 valores)", "5|Apto / Não apto"}, tipos.Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}"))
        Escreve(dg, "dgtcmbAvaliacao", 1, 5)
        Clica(painel, "btGravar")
        Assert.Equal({2L, 5L}, BaseDados.Consulta("SELECT FK_TipoAvaliacao FROM DistribuicaoCurricular ORDER BY PK_DistribuicaoCurricular").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub AsNotasQualitativasDoNivelSaoAcrescentadasEditadasEDesativadas()
        Ambiente.Novo()
        CursoCEF()
        Sql("INSERT INTO NotaQualitativa (PK_NotaQualitativa, FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem) VALUES (1, 1, 16, 'S', 'Suficiente', 1, 1)")
        Sessao()
        Dim painel = PainelCEF()
        Clica(painel, "btConfigurarAvaliacaoQualitativa")
        Dim j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        Clica(j, "btnAdd")
        Escreve(dg, "dgtAbreviatura", 1, "MB")
        Escreve(dg, "dgtDescricao", 1, "Muito Bom")
        Escreve(dg, "dgtChkPositiva", 1, True)
        Escreve(dg, "dgtDescricao", 0, "Suficiente (3)")
        Clica(j, "btnSave")
        Assert.False(Aberta(Of JConfigurarAvaliacaoQualitativa)())

        Clica(painel, "btConfigurarAvaliacaoQualitativa")
        j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        Assert.Equal({"S|Suficiente (3)|True|1|True", "MB|Muito Bom|True|2|True"}, Linhas(dg, "dgtAbreviatura", "dgtDescricao", "dgtChkPositiva", "dgtOrdem", "dgtchkactivo"))
        dg(dg.Columns("dgtchkactivo").Index, 0).Value = False
        ClicaCelula(dg, "dgtchkactivo", 0)
        Assert.Equal("(Nota desativada com sucesso)", Ctl(Of SWF.Label)(j, "lblToast").Text)
        j.Close()
        Assert.Equal({"S|0", "MB|1"}, BaseDados.Consulta("SELECT Valor, Activo FROM NotaQualitativa WHERE FK_NivelEnsino = 16 ORDER BY Ordem").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}"))
    End Sub

    <Fact>
    Public Sub AsDefinicoesDasDisciplinasDoCurriculoSaoGravadas()
        Ambiente.Novo()
        CursoCEF()
        Sessao("Administrador,INOVAR")
        Dim painel = PainelCEF()
        Clica(painel, "btnConfDiscp")
        Dim j = Janela(Of JConfigurarDisciplinasCurriculo)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGConfigCurriculos")
        Assert.Equal({"Português|Port|PT|True|1", "Matemática|Mat|MAT|True|2", "Cozinha e Pastelaria|CozPas|CP|True|3"}, Linhas(dg, "dgtDisciplina", "dgtReduzido", "dgtSigla", "dgtDiscActiva", "dgtOrdem"))
        Escreve(dg, "dgtDiscActiva", 1, False)
        Escreve(dg, "dgtReduzido", 1, "Matem")
        Escreve(dg, "dgtSigla", 1, "MT")
        Escreve(dg, "dgtOrdem", 1, "9")
        Clica(j, "BtGravar")
        Assert.False(Aberta(Of JConfigurarDisciplinasCurriculo)())
        Assert.Equal("Matemática|9", Linhas(Ctl(Of SWF.DataGridView)(painel, "dg"), "dgtDisciplinas", "dgtOrdem")(2))
        Assert.Equal("0|Matem|MT|9", String.Join("|", BaseDados.Consulta("SELECT Activo, NomeReduzido, Sigla, Ordem FROM MatrizCurricular WHERE PK_MatrizCurricular = 11").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub UmaDisciplinaNovaSemNomeNaoEGravada()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Clica(PainelCEF(), "btNovaDisciplina")
        Clica(Janela(Of JInsereDisciplinas)(), "btnAddDisciplina")
        Dim nova = Janela(Of JInsereNovaDisciplina)()
        Ctl(Of SWF.TextBox)(nova, "txtNomeExtenso").Text = "  "
        Ctl(Of SWF.TextBox)(nova, "txtNomeReduzido").Text = "Port"
        Clica(nova, "BtGravar")
        Assert.Equal({"Nome extenso inválido." & vbCrLf & "Sigla inválida."}, Mensagens())
        Assert.True(Aberta(Of JInsereNovaDisciplina)())
        Assert.Equal(0L, BaseDados.Escalar("SELECT COUNT(*) FROM Disciplina WHERE FK_Escola = 1 AND PK_Disciplina <> 5"))
    End Sub

End Class
