Imports EnsinoBasico
Imports SWF = System.Windows.Forms

''' <summary>What the curriculum tests do on the screens: find controls, dialogs and message boxes, click.</summary>
Friend Module Ecras
    ''' <summary>The control of that name inside the screen.</summary>
    Public Function Ctl(Of T As SWF.Control)(pai As SWF.Control, nome As String) As T
        Return pai.Controls.Find(nome, True).OfType(Of T)().First()
    End Function

    ''' <summary>Calls a member of the object (or of its bases), public or not.</summary>
    Public Sub Invoca(o As Object, metodo As String, ParamArray args As Object())
        Dim t = o.GetType()
        Dim m As Reflection.MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        m.Invoke(o, args)
    End Sub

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
        ' MessageBoxForm instances stay in OpenForms until someone answers them. So this lists
        ' exactly the messages that the code under test raised and that nobody has pressed yet, in
        ' OpenForms order.
        Return SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().Select(Function(m) m.Message).ToList()
    End Function

    ''' <summary>The last open message that says this, answered; its whole text is returned.</summary>
    Public Function Mensagem(texto As String, Optional resposta As Gizmox.WebGUI.Forms.DialogResult = Gizmox.WebGUI.Forms.DialogResult.OK) As String
        ' Matches on a substring, so a caller can give only the stable part of a longer message.
        ' When several open messages match, the newest one is answered.
        Dim m = SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().LastOrDefault(Function(x) x.Message.Contains(texto))
        ' When nothing matches, the assertion text lists every open message joined by " | ", so
        ' the test output shows what was asked instead.
        Assert.True(m IsNot Nothing, "Falta a mensagem '" & texto & "'; há: " & String.Join(" | ", Mensagens()))
        m.Press(resposta)
        Return m.Message
    End Function

    ''' <summary>
    ''' ToList takes a copy first because Press closes each message box and removes it from
    ''' OpenForms while the loop is still running.
    ''' </summary>
    Public Sub FechaMensagens()
        For Each m In SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().ToList()
            m.Press(Gizmox.WebGUI.Forms.DialogResult.OK)
        Next
    End Sub

    ''' <summary>
    ''' DoEvents after PerformClick lets any dialog or message box raised by the click handler
    ''' appear before the test looks for it with Janela or Mensagens.
    ''' </summary>
    Public Sub Clica(pai As SWF.Control, nomeBotao As String)
        Ctl(Of SWF.Button)(pai, nomeBotao).PerformClick()
        SWF.Application.DoEvents()
    End Sub

    ''' <summary>A click on a grid's cell (the cell becomes the current one first).</summary>
    Public Sub ClicaCelula(dg As SWF.DataGridView, coluna As String, linha As Integer, Optional duplo As Boolean = False)
        ' Handlers commonly read CurrentCell as well as the event arguments, so the cell is made
        ' current first. Then the protected OnCellClick or OnCellDoubleClick is invoked through
        ' reflection with the same column and row indexes.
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
        ' For a text cell whose edit starts and yields an editing control, the text goes through
        ' the editor and EndEdit. The grid's own parsing and validation therefore run as for a
        ' typed value, so a refused value shows a message box instead of being stored.
        If TypeOf dg(c, linha) Is SWF.DataGridViewTextBoxCell AndAlso dg.BeginEdit(False) AndAlso dg.EditingControl IsNot Nothing Then
            dg.EditingControl.Text = CStr(valor)
            dg.EndEdit()
        Else
            ' Other cells, such as check boxes, or an edit that could not start: the value is set
            ' straight on the cell. OnCellEndEdit is then raised by hand so the end-of-edit
            ' handlers still react to the change.
            dg(c, linha).Value = valor
            GetType(SWF.DataGridView).GetMethod("OnCellEndEdit", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dg, {New Gizmox.WebGUI.Forms.DataGridViewCellEventArgs(c, linha)})
        End If
        SWF.Application.DoEvents()
    End Sub

    ''' <summary>Chooses an item in a grid's combo cell as the user does: its editor opens, the item is picked, the edit ends.</summary>
    Public Sub Escolhe(dg As SWF.DataGridView, coluna As String, linha As Integer, texto As String)
        ' Focus and BeginEdit(True) mirror a user opening the cell, so that the grid supplies its
        ' combo editor when the cell has one.
        dg.Focus()
        dg.CurrentCell = dg(dg.Columns(coluna).Index, linha)
        dg.BeginEdit(True)
        Dim combo = TryCast(dg.EditingControl, SWF.ComboBox)
        If combo IsNot Nothing Then
            ' FindStringExact returns -1 when no item has exactly that text, which leaves nothing
            ' selected. NotifyCurrentCellDirty marks the cell as changed so that EndEdit commits
            ' the selection.
            combo.SelectedIndex = combo.FindStringExact(texto)
            dg.NotifyCurrentCellDirty(True)
            dg.EndEdit()
        Else
            ' Without a combo editor, the cell itself converts the display text into its stored
            ' value, using its inherited style, as a commit of that text would.
            dg.CurrentCell.Value = dg.CurrentCell.ParseFormattedValue(texto, dg.CurrentCell.InheritedStyle, Nothing, Nothing)
        End If
        SWF.Application.DoEvents()
    End Sub

    ''' <summary>A text box's text handed on with Enter, as the user does.</summary>
    Public Sub Enter(t As SWF.Control, texto As String)
        ' The text is set before the key event so the Enter handler reads the new value. OnKeyDown
        ' is protected, so it is reached through Invoca.
        t.Text = texto
        Invoca(t, "OnKeyDown", New SWF.KeyEventArgs(SWF.Keys.Enter))
    End Sub

    ''' <summary>A grid's rows as text: the values of the columns (by index) joined by "|".</summary>
    Public Function Grelha(f As SWF.Control, nome As String, ParamArray colunas As Integer()) As List(Of String)
        ' Columns are picked by index, and a null cell becomes "". For example, a row holding "A"
        ' and Nothing in the chosen columns gives "A|".
        Return Ctl(Of SWF.DataGridView)(f, nome).Rows.Cast(Of SWF.DataGridViewRow).
            Select(Function(r) String.Join("|", colunas.Select(Function(c) CStr(If(r.Cells(c).Value, ""))))).ToList()
    End Function

    ''' <summary>The first value the query reads, as text ("" for none).</summary>
    Public Function Valor(sql As String, ParamArray p As Object()) As String
        ' Convert.ToString turns a null or DBNull result into "", so a query that finds no row and
        ' one that reads an empty value compare the same.
        Return Convert.ToString(BaseDados.Escalar(sql, p))
    End Function

    ''' <summary>The grid's rows as text: the given columns' values joined by "|".</summary>
    Public Function Linhas(dg As SWF.DataGridView, ParamArray colunas As String()) As List(Of String)
        ' Columns are picked by name and each value goes through Convert.ToString. Null cells
        ' therefore show as "" and Booleans as "True"/"False", the shape the tests' expected
        ' strings are written in.
        Return dg.Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) String.Join("|", colunas.Select(Function(c) Convert.ToString(r.Cells(c).Value)))).ToList()
    End Function

    ''' <summary>The course screen with the course of that row selected; its panel ("Currículo" tab) is shown.</summary>
    Public Function EscolheCurso(ecra As MenuCursos, nome As String) As SWF.Control
        ' Takes the first row of the course list whose first cell starts with the given text. The
        ' licence test passes its DecretoLei text rather than its Nome. Setting CurrentCell fires
        ' the selection change that loads that course's panel, and DoEvents lets it finish.
        Dim linha = ecra.dgCursos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).StartsWith(nome))
        ecra.dgCursos.CurrentCell = linha.Cells(0)
        SWF.Application.DoEvents()
        ' The panel is the first control of the tab titled "Currículo". Its type depends on the
        ' kind of course, as the vocational test checks.
        Return ecra.tabSeparadores.TabPages.Cast(Of SWF.TabPage).First(Function(p) p.Text = "Currículo").Controls(0)
    End Function

    ''' <summary>Closes what a test left open (dialogs, message boxes).</summary>
    Public Sub FechaTudo()
        ' Reverse closes the newest forms first, and the ToList copy keeps the loop stable while
        ' closed forms leave OpenForms. Open message boxes are answered with Cancel rather than
        ' closed.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).Reverse().ToList()
            If TypeOf f Is Gizmox.WebGUI.Forms.MessageBoxForm Then DirectCast(f, Gizmox.WebGUI.Forms.MessageBoxForm).Press(Gizmox.WebGUI.Forms.DialogResult.Cancel) Else f.Close()
        Next
    End Sub
End Module

Public Class CurriculosTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each Fact and disposes it afterwards. Closing everything
    ''' here keeps one test's forms from being picked up by Janela or Mensagens in the next test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>
    ''' Subjects (1 to 4 official, 5 of the school), an official CEF course and the school's CEF course 'Cozinha'
    ''' (level 16, years 21 and 22) in UFCDs with Português (96 + 96 h, 192 h in all), Matemática (60 + 40 h)
    ''' and Cozinha e Pastelaria, whose module UFCD 1 has 50 + 25 h; and a class of it with 2 students.
    ''' </summary>
    Private Sub CursoCEF()
        ' Subject 3, Cozinha e Pastelaria, gets CargaHorariaTotal 0 and 0 hours per year in the
        ' matrix below, so any hours the panel shows for it come from its module (50 + 25).
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, NomeReduzido, Sigla, Oficial) VALUES (1, 'Português', 'Port', 'PT', 1), (2, 'Matemática', 'Mat', 'MAT', 1), " &
            "(3, 'Cozinha e Pastelaria', 'CozPas', 'CP', 1), (4, 'Inglês Técnico', 'IngT', 'INGT', 1)")
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, NomeReduzido, Sigla, FK_Escola) VALUES (5, 'Oficina de Artes', 'OfArt', 'OA', 1)")
        Sql("INSERT INTO CursoOficial (PK_CursoOficial, FK_NivelEnsino, Nome, Codigo_Interno, UsaUFCDs) VALUES (1, 16, 'Cozinha', 700, 1)")
        ' The official order is Matemática 1, Cozinha e Pastelaria 2, Português 3. The course's
        ' own Ordem puts Português, Matemática, Cozinha e Pastelaria as 1, 2, 3, and the
        ' context-menu test relies on this difference.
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
        ' Tempos are hours × 60 ÷ 50 at 50 minutes per tempo: 96 h gives 115.2, 60 h gives 72 and
        ' 40 h gives 48. Cozinha e Pastelaria shows its module's 50 and 25 h (60 and 30 tempos)
        ' and a total of 75. Commas become dots so the check doesn't depend on the culture's
        ' decimal separator.
        Assert.Equal({"Português|96|115.2|96|115.2|192", "Matemática|60|72|40|48|100", "Cozinha e Pastelaria|50|60|25|30|75"},
                     Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtTempos_Ano1", "dgtHoras_Ano2", "dgtTempos_Ano2", "dgtTotalHoras").Select(Function(s) s.Replace(",", ".")))
        ' 206 = 96 + 60 + 50, the year-one hours of the three subjects with the module's hours
        ' included.
        Assert.Equal("206", Ctl(Of SWF.Label)(painel, "lblHorasAno1").Text)
        ' These 50 minutes per tempo are the divisor behind the tempos checked above.
        Assert.Equal("50 m/tempo", Ctl(Of SWF.Label)(painel, "lblMinutosPorTempo").Text)
    End Sub

    ''' <summary>Ticks the subject of that name in the subjects dialog's list (a click: it is selected too).</summary>
    Private Sub Marca(lista As SWF.CheckedListBox, nome As String)
        ' Every item with that text is ticked, not only the first. SelectedIndex is set before the
        ' check, as a click on the item would do.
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
        ' The dialog offers the school's own subject 5 and leaves out Cozinha e Pastelaria, which
        ' is already in this curriculum.
        Assert.Contains("Oficina de Artes", nomes)
        Assert.DoesNotContain("Cozinha e Pastelaria", nomes)

        Clica(j, "btnAddDisciplina")
        Dim nova = Janela(Of JInsereNovaDisciplina)()
        Ctl(Of SWF.TextBox)(nova, "txtNomeExtenso").Text = "Gastronomia Regional"
        Ctl(Of SWF.TextBox)(nova, "txtNomeReduzido").Text = "GastReg"
        Ctl(Of SWF.TextBox)(nova, "txtSigla").Text = "GR"
        Clica(nova, "BtGravar")
        ' The subject just saved in the new-subject dialog can be ticked in the same list, so that
        ' list already holds it at this point.
        Marca(lista, "Inglês Técnico")
        Marca(lista, "Gastronomia Regional")
        Ctl(Of SWF.ComboBox)(j, "cmbCategoria").Text = "Tecnológica"
        Clica(j, "BtGravar")

        Assert.False(Aberta(Of JInsereDisciplinas)())
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        ' The two added subjects follow the three seeded ones.
        Assert.Equal({"Português", "Matemática", "Cozinha e Pastelaria", "Gastronomia Regional", "Inglês Técnico"}, Linhas(dg, "dgtDisciplinas"))
        ' The seeded matrix rows are 10 to 12, so PK > 12 keeps only the added subjects. COUNT − 2
        ' = 0 means each got exactly two distribution rows, one per year, and SUM 0 that both are
        ' empty. Both rows carry the category chosen in the dialog.
        Assert.Equal({"Tecnológica|0|0", "Tecnológica|0|0"}, BaseDados.Consulta("SELECT m.Categoria, COUNT(dc.PK_DistribuicaoCurricular) - 2, SUM(dc.CargaHoraria) FROM MatrizCurricular m JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                                                          "WHERE m.FK_Curso = 1 AND m.PK_MatrizCurricular > 12 GROUP BY m.PK_MatrizCurricular").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub AOrdemEAsMarcasDaPautaSaoGravadasNoCurso()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        ' Português goes from Ordem 1 to 5, and Matemática loses its show mark and gets 66
        ' year-one hours. All three edits are stored by a single save.
        Escreve(dg, "dgtOrdem", 0, "5")
        Escreve(dg, "dgtchkMostraDisciplina", 1, False)
        Escreve(dg, "dgtHoras_Ano1", 1, "66")
        Clica(dg.Parent, "btGravar")
        Dim opcoes = Janela(Of JGravarOpcoesDisciplinasCursos)()
        ' The first save option is preselected when the dialog opens.
        Assert.True(Ctl(Of SWF.RadioButton)(opcoes, "rbtnOpUm").Checked)
        Clica(opcoes, "btnSave")

        Assert.False(Aberta(Of JGravarOpcoesDisciplinasCursos)())
        ' A freshly built panel reads back what was stored. Rows come sorted by Ordem, so
        ' Português (5) now comes last, and Cozinha e Pastelaria's 50 still comes from its module.
        Dim dg2 = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        Assert.Equal({"Matemática|2|False|66", "Cozinha e Pastelaria|3|True|50", "Português|5|True|96"}, Linhas(dg2, "dgtDisciplinas", "dgtOrdem", "dgtchkMostraDisciplina", "dgtHoras_Ano1"))
    End Sub

    <Fact>
    Public Sub AOrdemDoCursoOficialERepostaPeloMenuDeContexto()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        ' Single also asserts that the grid's context menu has exactly one item.
        Dim item = dg.ContextMenu.MenuItems.Cast(Of SWF.MenuItem).Single()
        Assert.Equal("Retificar Ordenação", item.Text)
        item.PerformClick()
        ' The official order from MatrizCursoOficial replaces the course's own (Matemática 1,
        ' Cozinha e Pastelaria 2, Português 3), and the rows are re-sorted by it.
        Assert.Equal({"Matemática|1", "Cozinha e Pastelaria|2", "Português|3"}, Linhas(dg, "dgtDisciplinas", "dgtOrdem"))
    End Sub

    <Fact>
    Public Sub AsUFCDsDeUmaDisciplinaSaoAcrescentadasERetiradasComAsSuasHoras()
        Ambiente.Novo()
        CursoCEF()
        ' Catalogue entries that the UFCD chooser searches; only 8261 is picked below.
        Sql("INSERT INTO CatalogoUFCD (Codigo, Nome, CargaHoraria, PontosDeCredito) VALUES ('8261', 'Técnicas base de cozinha', 25, 2.25), ('8262', 'Pastelaria', 50, 4.5)")
        Sessao()
        Dim painel = PainelCEF()
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        ' Row 2 is Cozinha e Pastelaria, the only subject with a module.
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
        ' The UFCD confirmed in the chooser became row 1 of the popup, after 8260, with no hours
        ' yet.
        Escreve(modulos, "dgtHoras1Ano", 1, "25")
        Clica(popup, "BtGravar")
        Assert.Equal({"Dados guardados."}, Mensagens())
        FechaMensagens()
        ' Year one becomes 50 + 25 = 75, year two 25 + 0 = 25, total 100. The main grid shows this
        ' as soon as the popup saves, without reopening the panel.
        Assert.Equal("Cozinha e Pastelaria|75|25|100", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtTotalHoras")(2))

        ' The row is found by its code, so the check doesn't depend on where the added row sits.
        modulos.CurrentCell = modulos(0, modulos.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells("dgtNumero").Value) = "8260").Index)
        Clica(popup, "btnDel")
        Assert.Equal({"Eliminar UFCD?"}, Mensagens())
        ' Responde answers the confirmation before the popup is closed.
        Responde()
        popup.Close()
        SWF.Application.DoEvents()
        ' Only 8261 remains: 25 hours in year one and 0 in year two.
        Assert.Equal("Cozinha e Pastelaria|25|0|25", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtTotalHoras")(2))
        ' Both year joins must match, so the added UFCD got a distribution row for year 22 as
        ' well, holding 0.
        Assert.Equal({"8261|25|0"}, BaseDados.Consulta("SELECT m.Cod, d.CargaHoraria, d2.CargaHoraria FROM MatrizModuloVocacional m JOIN DistribuicaoModulo d ON d.FK_MatrizModuloVocacional = m.PK_MatrizModuloVocacional AND d.FK_NomeAnoEscolar = 21 " &
                                                       "JOIN DistribuicaoModulo d2 ON d2.FK_MatrizModuloVocacional = m.PK_MatrizModuloVocacional AND d2.FK_NomeAnoEscolar = 22").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub OTotalDeHorasDeUmaDisciplinaSemModulosEAlterado()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelCEF(), "dg")
        ' Português has no modules, and a double click on its total opens the dialog that edits
        ' it.
        ClicaCelula(dg, "dgtTotalHoras", 0, duplo:=True)
        Dim j = Janela(Of JAlteraTotalHoras)()
        Assert.Equal("Português", Ctl(Of SWF.Label)(j, "lbldiscp").Text)
        Ctl(Of SWF.TextBox)(j, "txtcarga").Text = "200"
        Clica(j, "BtGravar")
        Assert.Equal("Português|200", Linhas(dg, "dgtDisciplinas", "dgtTotalHoras")(0))
        ' Checked twice, on the current grid and on a rebuilt panel, so the 200 is both shown and
        ' stored.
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
        ' This vocational module is identified by Numero rather than by Cod.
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
        ' A vocational course gets the DisciplinasVocacional panel, whose grid is named "DG".
        Assert.IsType(Of DisciplinasVocacional)(painel)
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "DG")
        ' Programação's 30 comes from module M1 alone. Português totals 40 + 40 + 0 = 80.
        Assert.Equal({"Português|40|40|0|80", "Programação|30|0|0|30", "Estágio Formativo|0|0|0|0"}, Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtHoras_Ano3", "dgtTotalHoras"))

        Clica(painel, "btnAdd")
        Dim j = Janela(Of JInsereDisciplinasCursoVocacional)()
        Dim lista = Ctl(Of SWF.CheckedListBox)(j, "lstDisciplinas")
        Dim nomes = lista.Items.Cast(Of Object).Select(Function(x) lista.GetItemText(x)).ToList()
        Assert.Contains("Inglês Técnico", nomes)
        ' Only subjects outside the curriculum are offered: Inglês Técnico is, Programação is not.
        Assert.DoesNotContain("Programação", nomes)
        Marca(lista, "Inglês Técnico")
        Ctl(Of SWF.ComboBox)(j, "cmbComp").Text = "Formação Geral"
        Clica(j, "btnSave")
        Assert.Equal("Inglês Técnico|0", Linhas(dg, "dgtDisciplinas", "dgtTotalHoras")(3))
        ' The component chosen in the dialog is stored as the Categoria of the new matrix row.
        Assert.Equal("Formação Geral", BaseDados.Escalar("SELECT Categoria FROM MatrizCurricular WHERE FK_Disciplina = 4"))
    End Sub

    <Fact>
    Public Sub OsModulosDeUmaDisciplinaVocacionalSaoGravadosComASuaComponente()
        Ambiente.Novo()
        CursoVocacional()
        Sessao()
        Dim painel = PainelVocacional()
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "DG")
        ' Row 1 is Programação, the subject with module M1.
        ClicaCelula(dg, "dgtEdit", 1)
        Dim popup = Janela(Of MyPopUp)()
        Dim modulos = Ctl(Of SWF.DataGridView)(popup, "dg")
        Assert.Equal({"1|Algoritmia|30"}, Linhas(modulos, "dgtNumero", "dgtModulo", "dgtHoras1Ano"))
        ' The popup's component is taken from the subject's Categoria.
        Assert.Equal("Formação Vocacional", Ctl(Of SWF.ComboBox)(popup, "cmbComp").Text)
        Clica(popup, "btnAdd")
        ' btnAdd appended a blank row at index 1, which is filled here as a user would type it.
        Escreve(modulos, "dgtNumero", 1, "2")
        Escreve(modulos, "dgtModulo", 1, "Bases de dados")
        Escreve(modulos, "dgtHoras2Ano", 1, "45")
        Ctl(Of SWF.ComboBox)(popup, "cmbSubComp").Text = "Prática Simulada"
        Clica(popup, "BtGravar")

        Assert.False(Aberta(Of MyPopUp)())
        ' 30 + 45 = 75: the new module's year-two hours reach the subject's row after the popup
        ' saves and closes.
        Assert.Equal("Programação|30|45|0|75", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtHoras_Ano3", "dgtTotalHoras")(1))
        ' The sub-component chosen in the popup is stored on the subject's matrix row, next to its
        ' category.
        Assert.Equal("Formação Vocacional|Prática Simulada", String.Join("|", BaseDados.Consulta("SELECT Categoria, SubCategoria FROM MatrizCurricular WHERE PK_MatrizCurricular = 21").Rows(0).ItemArray))
    End Sub

    <Fact>
    Public Sub AsHorasDoEstagioSaoGravadasPorAno()
        Ambiente.Novo()
        CursoVocacional()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(PainelVocacional(), "DG")
        ' Row 2 is the training placement, which opens an hours popup rather than a modules one.
        ClicaCelula(dg, "dgtEdit", 2)
        Dim popup = Janela(Of MyPopUp)()
        Assert.Equal("Carga horária", popup.Text)
        Ctl(Of SWF.TextBox)(popup, "txtHoras2").Text = "210"
        ' The label follows the typed hours at once: 210 × 60 ÷ 50 = 252 tempos.
        Assert.Equal("252", Ctl(Of SWF.Label)(popup, "lblTempos2").Text)
        Clica(popup, "BtGravar")
        Assert.False(Aberta(Of MyPopUp)())
        Assert.Equal("Estágio Formativo|0|210|0|210", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtHoras_Ano3", "dgtTotalHoras")(2))
    End Sub

    <Fact>
    Public Sub UmCursoDeLicenciaturaGravaOTipoDeAvaliacaoDeCadaDisciplina()
        Ambiente.Novo()
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Álgebra Linear', 1), (2, 'Seminário', 1)")
        ' A level-43 course with DecretoLei set. The course list shows that text, which is why
        ' EscolheCurso is given it below.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (3, 1, 43, 'Gestão', 'Licenciatura em Gestão')")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (30, 3, 1, 1), (31, 3, 2, 2)")
        Sql("INSERT INTO DistribuicaoCurricular (PK_DistribuicaoCurricular, FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria, Semestre, ECTS, Tipo, Caracteristicas, FK_TipoAvaliacao) VALUES " &
            "(300, 30, 40, 60, 1, 6, 'Obrigatória', 'Teórico-prática', 2), (301, 31, 41, 30, 2, 3, 'Opcional', 'Seminário', 0)")
        Sessao()
        Dim painel = EscolheCurso(Mostra(New MenuCursos()), "Licenciatura em Gestão")
        Dim dg = Ctl(Of SWF.DataGridView)(painel, "dg")
        ' Years 40 and 41 show as "1.º Ano" and "2.º Ano". FormattedValue gives the combo's text
        ' for FK_TipoAvaliacao 2 and 0.
        Assert.Equal({"Álgebra Linear|1.º Ano|1|6|Quantitativa (0 a 20 valores)", "Seminário|2.º Ano|2|3|S/ Avaliação"},
                     dg.Rows.Cast(Of SWF.DataGridViewRow).Select(Function(r) $"{r.Cells("dgtDisciplina").Value}|{r.Cells("dgtAno").Value}|{r.Cells("dgtSemestre").Value}|{r.Cells("dgtECTS").Value}|{r.Cells("dgtcmbAvaliacao").FormattedValue}"))
        ' The combo column's DataSource is a DataTable of key and description, with keys 0, 2 and
        ' 5.
        Dim tipos = DirectCast(DirectCast(dg.Columns("dgtcmbAvaliacao"), Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn).DataSource, DataTable)
        Assert.Equal({"0|S/ Avaliação", "2|Quantitativa (0 a 20 valores)", "5|Apto / Não apto"}, tipos.Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}"))
        ' Row 1 (Seminário) changes from key 0 to key 5.
        Escolhe(dg, "dgtcmbAvaliacao", 1, "Apto / Não apto")
        ' After the combo edit, the course list in the last open form still has the licence course
        ' as its current row.
        Assert.Equal("Licenciatura em Gestão", CStr(Janela(Of SWF.Form)().Controls.OfType(Of MenuCursos)().Single().dgCursos.CurrentRow.Cells(0).Value))
        Clica(painel, "btGravar")
        ' The keys are read back as Long values: row 300 keeps 2 and row 301 now holds 5.
        Assert.Equal({2L, 5L}, BaseDados.Consulta("SELECT FK_TipoAvaliacao FROM DistribuicaoCurricular ORDER BY PK_DistribuicaoCurricular").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Sub

    <Fact>
    Public Sub AsNotasQualitativasDoNivelSaoAcrescentadasEditadasEDesativadas()
        Ambiente.Novo()
        CursoCEF()
        Sql("INSERT INTO NotaQualitativa (PK_TipoAvaliacao, FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem) VALUES (1, 1, 16, 'S', 'Suficiente', 1, 1)")
        Sessao()
        Dim painel = PainelCEF()
        Clica(painel, "btConfigurarAvaliacaoQualitativa")
        Dim j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        Clica(j, "btnAdd")
        ' The blank row added by btnAdd is index 1, after the seeded 'S' row.
        Escreve(dg, "dgtAbreviatura", 1, "MB")
        Escreve(dg, "dgtDescricao", 1, "Muito Bom")
        Escreve(dg, "dgtChkPositiva", 1, True)
        Escreve(dg, "dgtDescricao", 0, "Suficiente (3)")
        Clica(j, "btnSave")
        Assert.False(Aberta(Of JConfigurarAvaliacaoQualitativa)())

        Clica(painel, "btConfigurarAvaliacaoQualitativa")
        j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        ' After reopening, the new row got Ordem 2 and is active, and the edited description of
        ' 'S' was stored.
        Assert.Equal({"S|Suficiente (3)|True|1|True", "MB|Muito Bom|True|2|True"}, Linhas(dg, "dgtAbreviatura", "dgtDescricao", "dgtChkPositiva", "dgtOrdem", "dgtchkactivo"))
        ' The checkbox value is set first and then the cell is clicked. The click handler stores
        ' the state, as the toast and the database show, without btnSave.
        dg(dg.Columns("dgtchkactivo").Index, 0).Value = False
        ClicaCelula(dg, "dgtchkactivo", 0)
        Assert.Equal("(Nota desativada com sucesso)", Ctl(Of SWF.Label)(j, "lblToast").Text)
        j.Close()
        ' The state is stored at once in Activo: S has 0 and MB has 1.
        Assert.Equal({"S|0", "MB|1"}, BaseDados.Consulta("SELECT Valor, Activo FROM NotaQualitativa WHERE FK_NivelEnsino = 16 ORDER BY Ordem").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}"))
    End Sub

    <Fact>
    Public Sub AsOpcoesDosNiveisSaoGravadasEMostradasDeNovo()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim painel = PainelCEF()
        Clica(painel, "btConfigurarAvaliacaoQualitativa")
        Dim j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Ctl(Of SWF.TabControl)(j, "tab").SelectedTab = Ctl(Of SWF.TabPage)(j, "tabNiveis")
        ' Row 1 is the second level. The space after the comma is removed on save and the value
        ' comes back as "NS,Insuficiente".
        Escreve(Ctl(Of SWF.DataGridView)(j, "DGNiveis"), "dgtOpcoes", 1, "NS, Insuficiente")
        Clica(j, "btGuardarNiveis")
        j.Close()
        Clica(painel, "btConfigurarAvaliacaoQualitativa")
        ' One row for each level from 1 to 5; the levels not edited stay empty.
        Assert.Equal({"1|", "2|NS,Insuficiente", "3|", "4|", "5|"}, Linhas(Ctl(Of SWF.DataGridView)(Janela(Of JConfigurarAvaliacaoQualitativa)(), "DGNiveis"), "dgtNiveis", "dgtOpcoes"))
    End Sub

    ''' <summary>Each panel (course, grid, "+" button): an edit asks for a save; after "G" and the refill of "Configurar" it no longer does.</summary>
    <Fact>
    Public Sub DepoisDeGravarOsPaineisCEFEVocacionalJaNaoPedemParaGravar()
        ' Each element holds the course name, the grid's name as that panel spells it, and that
        ' panel's add button. Both courses run in one test, each after a fresh Ambiente.Novo.
        For Each p In {({"Cozinha", "dg", "btNovaDisciplina"}), ({"Informática", "DG", "btnAdd"})}
            Ambiente.Novo()
            If p(0) = "Cozinha" Then CursoCEF() Else CursoVocacional()
            Sessao()
            Dim painel = EscolheCurso(Mostra(New MenuCursos()), p(0))
            ' Any grid edit marks the panel as changed, so the add button asks to save instead of
            ' opening its dialog; Mensagem answers with OK.
            Escreve(Ctl(Of SWF.DataGridView)(painel, p(1)), "dgtOrdem", 0, "5")
            Clica(painel, p(2))
            Mensagem("Precisa gravar as alterações")
            Clica(painel, "btGravar")
            Clica(Janela(Of JGravarOpcoesDisciplinasCursos)(), "btnSave")
            ' The configuration dialog's save refills the panel, and after it the panel must not
            ' report pending changes.
            Clica(painel, "btnConfDiscp")
            Dim j = Janela(Of JConfigurarDisciplinasCurriculo)()
            Escreve(Ctl(Of SWF.DataGridView)(j, "DGConfigCurriculos"), "dgtSigla", 0, "LP")
            Clica(j, "BtGravar")
            Clica(painel, p(2))
            ' No message means both saves cleared the changed state, so this time the add button
            ' opened its dialog.
            Assert.Empty(Mensagens())
            ' Closes that dialog and everything else before the next course's Ambiente.Novo.
            FechaTudo()
        Next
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
        ' The configuration lists NomeReduzido and Sigla as seeded in Disciplina, with every
        ' subject active and ordered 1 to 3.
        Assert.Equal({"Português|Port|PT|True|1", "Matemática|Mat|MAT|True|2", "Cozinha e Pastelaria|CozPas|CP|True|3"}, Linhas(dg, "dgtDisciplina", "dgtReduzido", "dgtSigla", "dgtDiscActiva", "dgtOrdem"))
        Escreve(dg, "dgtDiscActiva", 1, False)
        Escreve(dg, "dgtReduzido", 1, "Matem")
        Escreve(dg, "dgtSigla", 1, "MT")
        Escreve(dg, "dgtOrdem", 1, "9")
        Clica(j, "BtGravar")
        Assert.False(Aberta(Of JConfigurarDisciplinasCurriculo)())
        ' With Ordem 9, Matemática moves to the last row (index 2) of the refilled panel.
        Assert.Equal("Matemática|9", Linhas(Ctl(Of SWF.DataGridView)(painel, "dg"), "dgtDisciplinas", "dgtOrdem")(2))
        ' The settings are stored on the course's matrix row 11: Activo 0, 'Matem', 'MT' and 9.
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
        ' A name of only spaces counts as no name, and Sigla is left empty.
        Ctl(Of SWF.TextBox)(nova, "txtNomeExtenso").Text = "  "
        Ctl(Of SWF.TextBox)(nova, "txtNomeReduzido").Text = "Port"
        Clica(nova, "BtGravar")
        ' Both errors come in one message, separated by a line break.
        Assert.Equal({"Nome extenso inválido." & vbCrLf & "Sigla inválida."}, Mensagens())
        Assert.True(Aberta(Of JInsereNovaDisciplina)())
        ' Subject 5 is seeded as a school subject, so any other school subject would be the one
        ' refused.
        Assert.Equal(0L, BaseDados.Escalar("SELECT COUNT(*) FROM Disciplina WHERE FK_Escola = 1 AND PK_Disciplina <> 5"))
    End Sub

End Class

''' <summary>The rules the curriculum panels rest on: removal of subjects and modules, hours, classes, rights.</summary>
Public Class CurriculosRegrasTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        FechaTudo()
    End Sub

    ''' <summary>The CEF course 1 ('Cozinha', level 16) with Português (60 + 40 h) and Matemática, and a class (year 1) with 2 students.</summary>
    Private Sub CursoCEF(Optional nivel As Integer = 16)
        Sql("INSERT INTO Disciplina (PK_Disciplina, NomeExtenso, Oficial) VALUES (1, 'Língua Portuguesa', 1), (2, 'Matemática Aplicada', 1)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (1, 1, @p0, 'Cozinha', 2026, 2027)", nivel)
        Sql("INSERT INTO CursoCurriculo (FK_Curso, UsaUFCDs) VALUES (1, 1)")
        Sql("INSERT INTO MatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (10, 1, 1, 1), (11, 1, 2, 2)")
        ' One distribution row per year of the level, in Ano order. Língua Portuguesa gets 40 in
        ' year 22 and 60 in any other year, and Matemática Aplicada gets 30 in each. At level 16
        ' that makes 60 + 40 and 30 + 30.
        For Each ano In BaseDados.Consulta("SELECT PK_NomeAnoEscolar FROM NomeAnoEscolar WHERE FK_NivelEnsino = @p0 ORDER BY Ano", nivel).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)))
            Sql("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (10, @p0, @p1), (11, @p0, 30)", ano, If(ano = 22, 40, 60))
        Next
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (1, 1, 1, 2026, 1, 'CEF1')")
        Matricula(1, 2)
    End Sub

    Private Function Painel() As SWF.Control
        Return EscolheCurso(Mostra(New MenuCursos()), "Cozinha")
    End Function

    <Fact>
    Public Sub UmaDisciplinaEmUsoNaoSaiDoCurriculoEUmaLivreSaiComAsSuasHorasEModulos()
        Ambiente.Novo()
        CursoCEF()
        ' Student 1 is enrolled in subject 1, which makes Língua Portuguesa in use.
        Sql("INSERT INTO MatriculaDisciplina (FK_Aluno, FK_Turma, FK_Disciplina) VALUES (1, 1, 1)")
        Sql("INSERT INTO MatrizModuloVocacional (PK_MatrizModuloVocacional, FK_MatrizCurricular, Cod) VALUES (100, 11, 'M1')")
        Sql("INSERT INTO DistribuicaoModulo (FK_MatrizModuloVocacional, FK_NomeAnoEscolar, CargaHoraria) VALUES (100, 21, 30)")
        Sessao()
        Dim p = Painel()
        Dim dg = Ctl(Of SWF.DataGridView)(p, "dg")
        dg.CurrentCell = dg(0, 0)
        Clica(p, "btApagarDisciplina")
        Assert.Equal({"Não é possível eliminar esta disciplina deste Currículo."}, Mensagens())
        FechaMensagens()

        ' Absences on Matemática Aplicada's module also block its removal.
        Sql("INSERT INTO AvaliacaoModulo (FK_Aluno, FK_MatrizModuloVocacional, FK_NomeAnoEscolar, Faltas) VALUES (2, 100, 21, 3)")
        dg.CurrentCell = dg(0, 1)
        Clica(p, "btApagarDisciplina")
        Assert.Equal({"Não é possível eliminar esta disciplina deste Currículo."}, Mensagens())
        FechaMensagens()

        Sql("DELETE FROM AvaliacaoModulo")
        ' With the absences gone, Matemática Aplicada is still the current row and is asked about.
        Clica(p, "btApagarDisciplina")
        Assert.Equal({"Eliminar a Disciplina 'Matemática Aplicada' do currículo?"}, Mensagens())
        Responde()
        Assert.Equal({"Língua Portuguesa"}, Linhas(dg, "dgtDisciplinas"))
        ' Both of its distribution rows and its module's hours are removed with it.
        Assert.Equal(0L, BaseDados.Escalar("SELECT (SELECT COUNT(*) FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = 11) + (SELECT COUNT(*) FROM DistribuicaoModulo)"))
    End Sub

    <Fact>
    Public Sub AMatrizGravadaNasTurmasDaAsDisciplinasComAsHorasDoAnoEMatriculaOsAlunos()
        Ambiente.Novo()
        CursoCEF()
        ' CEF2 is a year-two class of 2026 and CEF0 a year-one class of 2025.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Ano, Nome) VALUES (2, 1, 1, 2026, 2, 'CEF2'), (3, 1, 1, 2025, 1, 'CEF0')")
        Sessao()
        Dim p = Painel()
        Escreve(Ctl(Of SWF.DataGridView)(p, "dg"), "dgtOrdem", 1, "3")
        Clica(p, "btGravar")
        Dim opcoes = Janela(Of JGravarOpcoesDisciplinasCursos)()
        Ctl(Of SWF.RadioButton)(opcoes, "rbtnOpDois").Checked = True
        Dim turmas = Ctl(Of SWF.DataGridView)(opcoes, "DG")
        ' Only the two 2026 classes are listed, both ticked; CEF0 from 2025 is not.
        Assert.Equal({"1.º Ano CEF1 / Escola|True", "2.º Ano CEF2 / Escola|True"}, Linhas(turmas, "dgtTurma", "dgtchk"))
        Clica(opcoes, "btnSave")
        Responde()
        ' Each class gets the hours of its own year: class 1 (year 1) gets 60 and 30, class 2
        ' (year 2) gets 40 and 30.
        Assert.Equal({"1|1|60", "1|2|30", "2|1|40", "2|2|30"}, BaseDados.Consulta("SELECT FK_Turma, FK_Disciplina, CargaHoraria FROM TurmaDisciplina ORDER BY 1, 2").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
        ' Four subject enrolments follow from the save.
        Assert.Equal(4L, BaseDados.Escalar("SELECT COUNT(*) FROM MatriculaDisciplina"))

        Escreve(Ctl(Of SWF.DataGridView)(p, "dg"), "dgtHoras_Ano1", 0, "70")
        Escreve(Ctl(Of SWF.DataGridView)(p, "dg"), "dgtHoras_Ano2", 0, "99")
        Clica(p, "btGravar")
        opcoes = Janela(Of JGravarOpcoesDisciplinasCursos)()
        ' Third option with the first class unticked: only class 2 is updated, to 99. Class 1
        ' keeps 60 even though year one was changed to 70.
        Ctl(Of SWF.RadioButton)(opcoes, "rbtnOpTres").Checked = True
        Ctl(Of SWF.DataGridView)(opcoes, "DG")(Ctl(Of SWF.DataGridView)(opcoes, "DG").Columns("dgtchk").Index, 0).Value = False
        Clica(opcoes, "btnSave")
        Responde()
        Assert.Equal({"1|1|60", "1|2|30", "2|1|99", "2|2|30"}, BaseDados.Consulta("SELECT FK_Turma, FK_Disciplina, CargaHoraria FROM TurmaDisciplina ORDER BY 1, 2").Rows.Cast(Of DataRow).Select(Function(r) $"{r(0)}|{r(1)}|{r(2)}"))
    End Sub

    <Fact>
    Public Sub OAnoDeUmCursoCEFDeUmAnoEstaNaSegundaColunaEEGravadoAi()
        Ambiente.Novo()
        CursoCEF(17)
        Sessao()
        Dim p = Painel()
        Dim dg = Ctl(Of SWF.DataGridView)(p, "dg")
        ' A one-year course at level 17 hides the year-one column and shows its single year in the
        ' second column, labelled "10.º Ano".
        Assert.False(dg.Columns("dgtHoras_Ano1").Visible)
        Assert.Equal("10.º Ano", Ctl(Of SWF.Label)(p, "lblAno2").Text)
        ' At 50 minutes per tempo, 60 h gives 72 tempos and 30 h gives 36.
        Assert.Equal({"Língua Portuguesa|60|72", "Matemática Aplicada|30|36"}, Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano2", "dgtTempos_Ano2"))
        Escreve(dg, "dgtHoras_Ano2", 1, "45")
        ' Tempos are recalculated on the edit: 45 × 60 ÷ 50 = 54.
        Assert.Equal("54", Convert.ToString(dg("dgtTempos_Ano2", 1).Value))
        Clica(p, "btGravar")
        Clica(Janela(Of JGravarOpcoesDisciplinasCursos)(), "btnSave")
        ' The stored hours are read back as a Double.
        Assert.Equal(45.0, BaseDados.Escalar("SELECT CargaHoraria FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = 11"))
    End Sub

    <Fact>
    Public Sub HorasQueNaoSaoNumeroOuSaoNegativasSaoRecusadas()
        Ambiente.Novo()
        CursoCEF()
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(Painel(), "dg")
        ' Text that isn't a number is refused, and the message quotes it.
        Escreve(dg, "dgtHoras_Ano1", 0, "muitas")
        Assert.Equal({"'muitas' não é um número."}, Mensagens())
        FechaMensagens()
        ' A negative value gets its own message; the first was closed, so only this one is open.
        ' Neither value is stored, so 60 and 40 remain.
        Escreve(dg, "dgtHoras_Ano2", 0, "-5")
        Assert.Equal({"Carga inválida."}, Mensagens())
        Assert.Equal("Língua Portuguesa|60|40", Linhas(dg, "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2")(0))
    End Sub

    <Fact>
    Public Sub UmModuloComNotasOuFaltasNaoEApagadoNemFicaSemHorasNesseAno()
        Ambiente.Novo()
        CursoCEF()
        ' Module 100 has hours only in year 21 and module 101 only in year 22.
        Sql("INSERT INTO MatrizModuloVocacional (PK_MatrizModuloVocacional, FK_MatrizCurricular, Cod, Descricao) VALUES (100, 11, '1', 'Números'), (101, 11, '2', 'Funções')")
        Sql("INSERT INTO DistribuicaoModulo (FK_MatrizModuloVocacional, FK_NomeAnoEscolar, CargaHoraria) VALUES (100, 21, 30), (100, 22, 0), (101, 21, 0), (101, 22, 20)")
        ' A grade on module 100 in year 21, then absences on module 101 in year 22.
        Sql("INSERT INTO AvaliacaoModulo (FK_Aluno, FK_MatrizModuloVocacional, FK_NomeAnoEscolar, Nota) VALUES (1, 100, 21, '14')")
        Sql("INSERT INTO AvaliacaoModulo (FK_Aluno, FK_MatrizModuloVocacional, FK_NomeAnoEscolar, Faltas) VALUES (1, 101, 22, 2)")
        Sessao()
        ClicaCelula(Ctl(Of SWF.DataGridView)(Painel(), "dg"), "dgtEditModulos", 1)
        Dim popup = Janela(Of MyPopUp)()
        Dim modulos = Ctl(Of SWF.DataGridView)(popup, "dg")
        modulos.CurrentCell = modulos(0, 0)
        ' Each refusal names its cause: a grade for the first row and absences for the second.
        Clica(popup, "btnDel")
        Assert.Equal({"Não pode eliminar a UFCD porque existem alunos avaliados."}, Mensagens())
        FechaMensagens()
        modulos.CurrentCell = modulos(0, 1)
        Clica(popup, "btnDel")
        Assert.Equal({"Não pode eliminar a UFCD porque existem alunos com faltas."}, Mensagens())
        FechaMensagens()
        Clica(popup, "btRemoveModulos")
        Escreve(modulos, "dgtHoras1Ano", 0, "0")
        Clica(popup, "BtGravar")
        ' Zeroing the year-one hours of Números, which has a grade in that year, is refused at
        ' save. The grid value is put back to 30 and the database keeps 30.
        Assert.Equal({"No módulo 'Números' há notas ou faltas, pelo qual não é possivel apagar a carga horária."}, Mensagens())
        Assert.Equal("30", Convert.ToString(modulos("dgtHoras1Ano", 0).Value))
        Assert.Equal(30.0, BaseDados.Escalar("SELECT CargaHoraria FROM DistribuicaoModulo WHERE FK_MatrizModuloVocacional = 100 AND FK_NomeAnoEscolar = 21"))
    End Sub

    <Fact>
    Public Sub OsModulosPorOmissaoDaDisciplinaSaoCriadosAoAbrirNumCursoDesde2017()
        Ambiente.Novo()
        CursoCEF()
        Sql("UPDATE MatrizCurricular SET Categoria = 'Sociocultural' WHERE PK_MatrizCurricular = 10")
        ' LP1 and LP2 share OrdemNivel 2 and ContemHoras2Ano 1. X1 differs in ContemHoras2Ano and
        ' Y1 in OrdemNivel, and neither of them is created.
        Sql("INSERT INTO ModuloCEFPorOmissao (FK_Disciplina, OrdemNivel, ContemHoras2Ano, Ordem, Codigo, Nome, Carga) VALUES (1, 2, 1, 1, 'LP1', 'Comunicar', 30), " &
            "(1, 2, 1, 2, 'LP2', 'Ler e escrever', 45), (1, 2, 0, 1, 'X1', 'Outra lista', 10), (1, 3, 1, 1, 'Y1', 'Outro nível', 10)")
        Sessao()
        Dim dg = Ctl(Of SWF.DataGridView)(Painel(), "dg")
        ClicaCelula(dg, "dgtEditModulos", 0)
        Dim popup = Janela(Of MyPopUp)()
        ' The created modules keep their Ordem, take their Carga in year one and get 0 in year
        ' two.
        Assert.Equal({"LP1|Comunicar|1|30|0", "LP2|Ler e escrever|2|45|0"}, Linhas(Ctl(Of SWF.DataGridView)(popup, "dg"), "dgtNumero", "dgtModulo", "dgtOrdem", "dgtHoras1Ano", "dgtHoras2Ano"))
        ' When default modules are present, the add button is hidden.
        Assert.False(Ctl(Of SWF.Button)(popup, "btnAdd").Visible)
        popup.Close()
        ' Língua Portuguesa becomes 30 + 45 = 75 in year one with 0 in year two, replacing the
        ' seeded 60 + 40.
        Assert.Equal("Língua Portuguesa|75|0|75", Linhas(Ctl(Of SWF.DataGridView)(Painel(), "dg"), "dgtDisciplinas", "dgtHoras_Ano1", "dgtHoras_Ano2", "dgtTotalHoras")(0))
    End Sub

    <Fact>
    Public Sub NotasQualitativasSemAbreviaturaRepetidasOuSemDescricaoNaoSaoGravadas()
        Ambiente.Novo()
        CursoCEF()
        Sql("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, Ordem) VALUES (1, 16, 'B', 'Bom', 1)")
        Sessao()
        Clica(Painel(), "btConfigurarAvaliacaoQualitativa")
        Dim j = Janela(Of JConfigurarAvaliacaoQualitativa)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGAvaliacaoQualitativa")
        Clica(j, "btnAdd")
        Escreve(dg, "dgtDescricao", 1, "Muito bom")
        ' "b" is refused against the existing "B", so abbreviations are compared without regard to
        ' case.
        For Each caso In {Tuple.Create("", "Não podem existir registos sem abreviatura"), Tuple.Create("b", "Não podem existir notas com a mesma abreviatura")}
            Escreve(dg, "dgtAbreviatura", 1, caso.Item1)
            Clica(j, "btnSave")
            ' Each refusal adds that the active states were still saved.
            Assert.Equal({caso.Item2 & " no entanto o estado (ativado, desativado) foi gravado com sucesso."}, Mensagens())
            FechaMensagens()
        Next
        Escreve(dg, "dgtAbreviatura", 1, "MB")
        Escreve(dg, "dgtDescricao", 1, "")
        Clica(j, "btnSave")
        Assert.Equal({"Não podem existir registos sem descrição no entanto o estado (ativado, desativado) foi gravado com sucesso."}, Mensagens())
        ' None of the refused rows reached the table; only the seeded 'B' is there.
        Assert.Equal(1L, BaseDados.Escalar("SELECT COUNT(*) FROM NotaQualitativa"))
    End Sub

    <Fact>
    Public Sub OsMinutosDoTempoLetivoSaoOsDoNivelEAnoDoCursoQuandoOsHa()
        Ambiente.Novo()
        CursoCEF()
        ' Three rows: level 16 for any year (NULL), level 16 for 2026, and another level for 2026.
        Sql("INSERT INTO TempoLectivo (FK_Escola, FK_NivelEnsino, AnoLectivo, Minutos) VALUES (1, 16, NULL, 45), (1, 16, 2026, 60), (1, 5, 2026, 90)")
        Sessao()
        Dim p = Painel()
        ' The row for the level and 2026 (60) wins over the yearless one. At 60 minutes, tempos
        ' equal hours.
        Assert.Equal("60 m/tempo", Ctl(Of SWF.Label)(p, "lblMinutosPorTempo").Text)
        Assert.Equal("Língua Portuguesa|60|60", Linhas(Ctl(Of SWF.DataGridView)(p, "dg"), "dgtDisciplinas", "dgtHoras_Ano1", "dgtTempos_Ano1")(0))
        Sql("DELETE FROM TempoLectivo WHERE AnoLectivo = 2026")
        ' Without the 2026 row, the yearless row's 45 is used. Painel builds the screen again, so
        ' the minutes are read afresh.
        Assert.Equal("45 m/tempo", Ctl(Of SWF.Label)(Painel(), "lblMinutosPorTempo").Text)
    End Sub

    <Fact>
    Public Sub OsBotoesSeguemOsDireitosDoUtilizadorEODiretorDoCursoPodeTudo()
        Ambiente.Novo()
        CursoCEF()
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (1, 'Ana', 'ana'), (2, 'Rui', 'rui')")
        ' The Executivo profile may create in the courses group, for any window ('*').
        Sql("INSERT INTO AcessoJanela (Perfil, Grupo, Janela, PCriar) VALUES ('Executivo', 'Área Administrativa - Cursos', '*', 1)")
        Sessao("Executivo", "rui")
        Dim p = EscolheCurso(Mostra(New MenuCursos()), "Cozinha")
        Assert.True(Ctl(Of SWF.Button)(p, "btNovaDisciplina").Visible)
        ' The right to create shows the add button but not the delete one.
        Assert.False(Ctl(Of SWF.Button)(p, "btApagarDisciplina").Visible)

        ' Ana (professor 1) directs course 1 in 2026.
        Sql("INSERT INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (1, 1, 2026)")
        Sessao("Professor,DirectorCurso", "ana")
        p = EscolheCurso(Mostra(New MenuCursos()), "Cozinha")
        ' As course director she gets an editable grid and the save and configuration buttons.
        Assert.False(Ctl(Of SWF.DataGridView)(p, "dg").ReadOnly)
        Assert.True(Ctl(Of SWF.Button)(p, "btGravar").Visible)
        Assert.True(Ctl(Of SWF.Button)(p, "btConfigurarAvaliacaoQualitativa").Visible)
    End Sub
End Class
