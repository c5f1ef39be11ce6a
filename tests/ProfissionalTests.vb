Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports InovarProfissionalDAL.DAL

''' <summary>The professional course panel and its modules and UFCD dialogs.</summary>
Public Class ProfissionalTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the instance is created, before the constructor switches to pt-PT, so Dispose
    ''' can restore whatever culture the thread had before these tests ran.
    ''' </summary>
    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    ''' <summary>The program runs in Portuguese (dates dd-mm-aaaa, decimal comma), as its start sets.</summary>
    Public Sub New()
        ' The thread culture controls how the forms parse and format typed values. The tests type
        ' "4,5" and "33,34" with a decimal comma and expect dates back as dd-mm-aaaa, so under
        ' another culture those inputs would be read or shown differently.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    ''' <summary>
    ''' A Dec.-Lei 91/2013 course (school version) with its three classes (2024 to 2026), directed by Ana in its first
    ''' two years and by Rui in the third; subjects Português (2 modules), Matemática (1), FCT (3 work-placement
    ''' modules) and the technological Sistemas Operativos; the UFCD catalogue has 0767 in two referentials and 0768.
    ''' </summary>
    Private Sub Curso(Optional ofertaUC As Boolean = False)
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (1, 'Ana Maria Silva', 'ana'), (2, 'Rui Costa', 'rui')")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (4, 1, 46, 'Técnico de Informática', 'Dec.-Lei 91/2013')")
        ' The same ofertaUC flag goes into ProfCurso.OfertaUC here and into every
        ' ProfUFCD.DoTipoUC below. A course seeded with True therefore shows UC wording and the
        ' credit-points field, as the UCE creation test checks.
        Sql("INSERT INTO ProfCurso (FK_Curso, CodigoReferencia, CodigoArea, Area, Referencial, OfertaUC) VALUES (4, '481', '481', 'Ciências informáticas', 'Técnico de Informática', @p0)", ofertaUC)
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        ' Three classes in consecutive school years 2024, 2025 and 2026, years 1 to 3. The panel's
        ' year columns come out as "24/25 25/26 26/27" from them.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        Sql("INSERT INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (4, 1, 2024), (4, 1, 2025), (4, 2, 2026)")
        Sql("INSERT INTO ProfDisciplina (PK_Disciplina, Nome, Sigla) VALUES (700, 'Sistemas Operativos', 'SO')")
        ' The fixed hours 320, 300, 600 and 200 are what the panel's hours column shows for each
        ' subject. Rows 3 and 4 share component 3, and those two subjects are exactly the ones the
        ' configuration dialog lists.
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (1, 4, 578, 1, 320), (2, 4, 461, 2, 300), (3, 4, 323, 3, 600), (4, 4, 700, 3, 200)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao, CargaHoraria) VALUES (1, 578, 1, 'P1', 'Português 1', 40), (2, 578, 2, 'P2', 'Português 2', 40), " &
            "(3, 461, 1, 'A1', 'Matemática A1', 36), (4, 323, 1, 'FCT1', 'FCT 1', 200), (5, 323, 2, 'FCT2', 'FCT 2', 200), (6, 323, 3, 'FCT3', 'FCT 3', 200)")
        ' Subject 323 gets three module links in order, so its dialog opens with rows FCT1, FCT2
        ' and FCT3.
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (1, 1, 1), (1, 2, 2), (2, 3, 1), (3, 4, 1), (3, 5, 2), (3, 6, 3)")
        ' Code 0767 appears under two reference codes, 481 and 341. Looking up 0767 by code offers
        ' two choices, while the course-level UFCD list shows 0767 and 0768 once each.
        Sql("INSERT INTO ProfUFCD (PK_UFCD, Codigo, Descricao, CargaHoraria, CodigoReferencia, CodigoArea, Area, Nivel, DoTipoUC) VALUES " &
            "(1, '0767', 'Internet - navegação', 25, '481', '481', 'Ciências informáticas', 'Nível 4', @p0), (2, '0768', 'Redes locais', 50, '481', '481', 'Ciências informáticas', 'Nível 4', @p0), " &
            "(3, '0767', 'Internet', 25, '341', '341', 'Comércio', 'Nível 4', @p0)", ofertaUC)
    End Sub

    ''' <summary>The course screen with the professional course selected: its panel.</summary>
    Private Shared Function Painel() As SelecaoDisciplinaAdicionarModuloProfissional
        ' Making the first cell current selects the only seeded course, and that selection fills
        ' the first tab with the panel.
        Dim ecra = Mostra(New MenuCursos())
        ecra.dgCursos.CurrentCell = ecra.dgCursos.Rows(0).Cells(0)
        ' Single fails unless exactly one panel sits on the first tab, so a missing or duplicated
        ' panel surfaces here rather than in a later lookup.
        Return ecra.tabSeparadores.TabPages(0).Controls.OfType(Of SelecaoDisciplinaAdicionarModuloProfissional)().Single()
    End Function

    ''' <summary>Clicks (or double-clicks) a subject's cell on the panel's matrix.</summary>
    Private Shared Sub Celula(p As SelecaoDisciplinaAdicionarModuloProfissional, disciplina As String, coluna As String, Optional duplo As Boolean = False)
        Dim dg = Ctl(Of SWF.DataGridView)(p, "DGSeleccaoDisciplinaAdicionarModulo")
        ' Rows are matched on the displayed subject name, and First throws if no row matches, so
        ' callers must pass names exactly as the grid shows them.
        Dim linha = dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells("dgtDisciplina").Value) = disciplina)
        dg.CurrentCell = linha.Cells(coluna)
        ' Setting CurrentCell raises no click by itself. The protected OnCellClick or
        ' OnCellDoubleClick is therefore invoked with the column and row indexes to run the
        ' handlers.
        Invoca(dg, If(duplo, "OnCellDoubleClick", "OnCellClick"), New SWF.DataGridViewCellEventArgs(dg.Columns(coluna).Index, linha.Index))
    End Sub

    Private Shared Sub Clica(f As SWF.Control, nome As String)
        Dim b = Ctl(Of SWF.Button)(f, nome)
        ' PerformClick silently does nothing on a button that cannot be selected, so availability
        ' is asserted first; a hidden or disabled button then fails with its name.
        Assert.True(b.Visible AndAlso b.Enabled, nome & " não está disponível")
        b.PerformClick()
    End Sub

    ''' <summary>Types a value into a grid cell, as the user does.</summary>
    Private Shared Sub Edita(dg As SWF.DataGridView, linha As Integer, coluna As String, valor As Object)
        ' Checkbox and combo cells have no text editor to type into, so their value is set
        ' directly. Every other cell goes through BeginEdit, the editing control and EndEdit, so
        ' the grid parses the text as if typed.
        If TypeOf dg.Rows(linha).Cells(coluna) Is SWF.DataGridViewCheckBoxCell OrElse TypeOf dg.Rows(linha).Cells(coluna) Is SWF.DataGridViewComboBoxCell Then
            dg.Rows(linha).Cells(coluna).Value = valor
            Return
        End If
        dg.CurrentCell = dg.Rows(linha).Cells(coluna)
        dg.BeginEdit(True)
        dg.EditingControl.Text = CStr(valor)
        dg.EndEdit()
        ' OnCellValidated is raised for the edited cell so the form's per-cell logic runs before
        ' the caller asserts. For example, tempos and yearly totals are checked right after an
        ' edit, without a save.
        Invoca(dg, "OnCellValidated", New SWF.DataGridViewCellEventArgs(dg.CurrentCell.ColumnIndex, linha))
    End Sub

    ''' <summary>A subject's modules, opened from the panel's "+" (the FCT dialog for subject 323).</summary>
    Private Shared Function Modulos(disciplina As String) As SWF.Form
        Celula(Painel(), disciplina, "DGVBModulos")
        ' Last returns the most recently opened module dialog of either kind, so an older dialog
        ' still open from an earlier call is not picked.
        Return SWF.Application.OpenForms.Cast(Of SWF.Form).Last(Function(f) TypeOf f Is JDisciplinaProfissional OrElse TypeOf f Is JDisciplinaProfissional_FCT)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        ' OpenForms shrinks as each form closes, so it is copied with ToList first. Closing every
        ' form stops a leftover dialog from being found by Janela or Modulos in the next test.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub OPainelMostraAMatrizDoCursoComOsDiretoresEAsCargas()
        Ambiente.Novo() : Curso() : Sessao()
        ' A matrix row for subject 1 with zero fixed hours. The grid assertion below still expects
        ' exactly four subjects, so this row must not be listed.
        Sql("INSERT INTO ProfMatrizCurricular (FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (4, 1, 1, 0)")
        Dim p = Painel()
        ' Each director appears once, by first and last name, joined by " | ", even though the
        ' first one is seeded for two school years.
        Assert.Equal("Técnico de Informática|Ana Silva | Rui Costa", Ctl(Of SWF.Label)(p, "LblNomeCurso").Text & "|" & Ctl(Of SWF.TextBox)(p, "txtDirectorCurso").Text)
        Dim dg = Ctl(Of SWF.DataGridView)(p, "DGSeleccaoDisciplinaAdicionarModulo")
        Assert.Equal("24/25 25/26 26/27", String.Join(" ", {4, 5, 6}.Select(Function(c) dg.Columns(c).HeaderText)))
        Assert.Equal({"Português|320", "Matemática|300", "Formação em Contexto de Trabalho|600", "Sistemas Operativos|200"}, Grelha(p, "DGSeleccaoDisciplinaAdicionarModulo", 1, 3))

        ' Zero hours are refused with a message and the dialog stays open, so the second value is
        ' typed into the same dialog and saved.
        Celula(p, "Matemática", "dgtHoras", duplo:=True)
        Dim j = Janela(Of JCargaCurricularProfissional)()
        Ctl(Of SWF.TextBox)(j, "txtCargaHoraria").Text = "0"
        Clica(j, "BtGravar")
        Mensagem("Carga horária inválida")
        Ctl(Of SWF.TextBox)(j, "txtCargaHoraria").Text = "350"
        Clica(j, "BtGravar")
        ' CurrentRow is still Matemática from the double-click, so the new 350 shows in the open
        ' panel without reloading.
        Assert.Equal("350", CStr(dg.CurrentRow.Cells("dgtHoras").Value))

        Celula(p, "Português", "DGVBModulos")
        Dim f = Janela(Of JDisciplinaProfissional)()
        ' P1 is put in year one and P2 in year three; each module carries 40 hours.
        Edita(Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos"), 0, "dgtOrdem1Ano", 1)
        Edita(Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos"), 1, "dgtOrdem3Ano", 1)
        Clica(f, "BtGravar")
        ' Columns 4 to 6 are the three years and column 7 the total: 40, 0 and 40 make 80, while
        ' the fixed 320 in column 3 is unchanged.
        Assert.Equal("Português|320|40|0|40|80", Grelha(p, "DGSeleccaoDisciplinaAdicionarModulo", 1, 3, 4, 5, 6, 7)(0))
        ' A freshly opened panel reads back 350, so the change was stored and not only displayed.
        Assert.Equal("Matemática|350", Grelha(Painel(), "DGSeleccaoDisciplinaAdicionarModulo", 1, 3)(1))
    End Sub

    <Fact>
    Public Sub OsModulosDeUmaDisciplinaSaoListadosEAsHorasGravadas()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Português")
        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos")
        Assert.Equal({"P1|Português 1|40", "P2|Português 2|40"}, Grelha(f, "DGRegistoModulos", 0, 1, 3))
        Edita(dg, 0, "dgtOrdem1Ano", 1)
        Edita(dg, 1, "dgtHoras2Ano", 30)
        ' Year-one tempos are filled as soon as the order is typed, before any save: 54 for the
        ' module's 40 hours.
        Assert.Equal("54", CStr(dg.Rows(0).Cells("dgtTempos1Ano").Value))
        ' The year-one total counts only P1's 40, because P2 was given hours in year two only.
        Assert.Equal("40", Ctl(Of SWF.Label)(f, "LblTotalHorasPrimeiroAno").Text)
        Clica(f, "BtGravar")

        ' After starting again with a new session, the reopened dialog must take its values from
        ' storage rather than from the closed form.
        ApplicationHelper.Inicia(1) : Sessao()
        f = Modulos("Português")
        ' P1 keeps order 1, 40 hours and 54 tempos in year one, and P2 keeps the 30 hours typed
        ' for year two.
        Assert.Equal({"P1|1|40|54|0|0", "P2|0|0|0|30|40"}, Grelha(f, "DGRegistoModulos", 0, 4, 5, 6, 8, 9))
    End Sub

    <Fact>
    Public Sub UmaUFCDEscolhidaPeloCodigoEntraNaFCTEDepoisSai()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Formação em Contexto de Trabalho")
        Clica(f, "btUFCD")
        Dim j = Janela(Of JCriarUFCDProfissional)()
        ' Because 0767 exists under two reference codes, the lookup on Enter opens a chooser
        ' instead of filling the fields directly.
        Enter(Ctl(Of SWF.TextBox)(j, "txtCodigoUFCD"), "0767")
        Dim escolher = Janela(Of JCriarUFCDProfissional_Escolher)()
        Assert.Equal({"0767|Internet - navegação", "0767|Internet"}, Grelha(escolher, "DGUfcd", 0, 1))
        ' Double-clicking row 0 picks the first listed 0767, whose 25 hours fill the hours box.
        Invoca(Ctl(Of SWF.DataGridView)(escolher, "DGUfcd"), "OnCellDoubleClick", New SWF.DataGridViewCellEventArgs(0, 0))
        Assert.Equal("25", Ctl(Of SWF.TextBox)(j, "txtCargaHoraria").Text)
        Clica(j, "BtGravar")
        Mensagem("Atribuir esta UFCD a Formação em Contexto de Trabalho?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        ' The UFCD is appended after the three FCT modules and is shown by its code.
        Assert.Equal({"FCT1", "FCT2", "FCT3", "0767"}, Grelha(f, "DGRegistoModulos", 0))
        ' Three distribution rows for UFCD modules, as many as the course has classes.
        Assert.Equal("3", Valor("SELECT COUNT(*) FROM ProfDistribuicaoModulo d JOIN ProfModulo m ON m.PK_Modulo = d.FK_Modulo WHERE m.Origem = -1"))

        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos")
        ' The remove button acts on the current row, so row 3, the UFCD, is made current first;
        ' the confirmation then names its code.
        dg.CurrentCell = dg.Rows(3).Cells(0)
        Clica(f, "btRemoverUfcdFCT")
        Mensagem("Remover UFCD assinalada (0767)?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        Assert.Equal(3, dg.Rows.Count)
        ' Reopening the dialog shows that the removal was stored and not only taken off the grid.
        Assert.Equal({"FCT1", "FCT2", "FCT3"}, Grelha(Modulos("Formação em Contexto de Trabalho"), "DGRegistoModulos", 0))
    End Sub

    <Fact>
    Public Sub ADisciplinaDeFCTTemOsPesosDosSeusModulos()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Formação em Contexto de Trabalho")
        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos")
        ' Each FCT module is placed in a different year.
        Edita(dg, 0, "dgtOrdem1Ano", 1) : Edita(dg, 1, "dgtOrdem2Ano", 1) : Edita(dg, 2, "dgtOrdem3Ano", 1)
        Ctl(Of SWF.CheckBox)(f, "chkPeso").Checked = True
        ' Turning weights on splits 100 over three modules of equal hours: 33,33 each, with the
        ' leftover 0,01 added to the first, giving 33,34.
        Assert.Equal({"FCT1|200|33,34", "FCT2|200|33,33", "FCT3|200|33,33"}, Grelha(f, "DGRegistoModulos", 0, 13, 14))
        Edita(dg, 0, "dgtPeso", 50)
        Clica(f, "BtGravar")
        ' With 50 on the first row the sum is 50 + 33,33 + 33,33 = 116,66, so saving is refused.
        ' Putting 33,34 back restores exactly 100.
        Mensagem("A soma dos pesos tem de ser 100%.")
        Edita(dg, 0, "dgtPeso", "33,34")
        Clica(f, "BtGravar")

        f = Modulos("Formação em Contexto de Trabalho")
        Assert.True(Ctl(Of SWF.CheckBox)(f, "chkPeso").Checked)
        Assert.Equal({"FCT1|200|33,34", "FCT2|200|33,33", "FCT3|200|33,33"}, Grelha(f, "DGRegistoModulos", 0, 13, 14))
    End Sub

    <Fact>
    Public Sub OsModulosConcluidosSaoAssinaladosComADataDeConclusao()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Português")
        ' Both Português modules get 40 hours in class 10 before the completed-modules dialog is
        ' opened.
        Sql("UPDATE ProfDistribuicaoModulo SET Horas = 40 WHERE FK_Modulo IN (1, 2) AND FK_OfertaCurricular IN (SELECT PK_OfertaCurricular FROM ProfOfertaCurricular WHERE FK_Turma = 10)")
        Clica(f, "btModulosConcluidos")
        Dim j = Janela(Of JModulosConcluidosProfissional)()
        Assert.Contains("Português", j.Text)
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGRegistoModulos")
        ' Eight typed digits are turned into a dashed dd-mm-aaaa date as soon as the edit ends.
        Edita(dg, 1, "dgtDataConclusao", "30062025")
        Assert.Equal("30-06-2025", CStr(dg.Rows(1).Cells("dgtDataConclusao").Value))
        ' Seven digits are left undashed: that row alone is left out, the others are saved.
        Edita(dg, 0, "dgtDataConclusao", "3062025")
        Clica(j, "BtGravar")
        ' The dialog closes on save even though the seven-digit row was dropped.
        Assert.False(Aberta(Of JModulosConcluidosProfissional)())

        Clica(Modulos("Português"), "btModulosConcluidos")
        Assert.Equal({"P1|", "P2|30-06-2025"}, Grelha(Janela(Of JModulosConcluidosProfissional)(), "DGRegistoModulos", 0, 2))
    End Sub

    <Fact>
    Public Sub OsModulosComExtensaoSaoAssinaladosDesdeOInicioDoCiclo()
        Ambiente.Novo() : Curso() : Sessao()
        ' A fifth matrix row whose two modules have no hours load; it is the subject opened below
        ' by name.
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (5, 4, 314, 2, 200)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao) VALUES (7, 314, 1, 'F1', 'Forças'), (8, 314, 2, 'F2', 'Energia')")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (5, 7, 1), (5, 8, 2)")
        Clica(Modulos("Física"), "btModulosExtensao")
        Dim j = Janela(Of JModulosExtensao)()
        Edita(Ctl(Of SWF.DataGridView)(j, "DGRegistoModulos"), 1, "dgcmbExtensao", True)
        Ctl(Of SWF.TextBox)(j, "txtAnoInicio").Text = "2016"
        Clica(j, "BtGravar")
        ' A start year of 2016 is refused with the limit stated in the message, and the dialog
        ' stays open for the next value.
        Mensagem("Ano inválido (só é aplicável a partir de 2017)")
        ' Enter recalculates the cycle label: start 2024 gives the end "/ 2027".
        Enter(Ctl(Of SWF.TextBox)(j, "txtAnoInicio"), "2024")
        Assert.Equal("/ 2027", Ctl(Of SWF.Label)(j, "lblTrienio").Text)
        Clica(j, "BtGravar")

        Clica(Modulos("Física"), "btModulosExtensao")
        j = Janela(Of JModulosExtensao)()
        Assert.Equal({"F1|False", "F2|True"}, Grelha(j, "DGRegistoModulos", 0, 2))
        Assert.Equal("2024", Ctl(Of SWF.TextBox)(j, "txtAnoInicio").Text)
    End Sub

    <Fact>
    Public Sub OsModulosQueContamParaAMediaDePLNMSaoEscolhidos()
        ' This session gets the roles passed here, and under it the save button is available. The
        ' plain session later sees the same dialog read-only.
        Ambiente.Novo() : Curso() : Sessao("Administrador,INOVAR")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (6, 4, 3, 1, 100)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao) VALUES (9, 3, 1, 'PL1', 'PLNM 1'), (10, 3, 2, 'PL2', 'PLNM 2')")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (6, 9, 1), (6, 10, 2)")
        Dim f = Modulos("Português Língua Não Materna")
        ' LinkLabel has no PerformClick, so its protected OnClick is invoked to open the dialog.
        Invoca(Ctl(Of SWF.LinkLabel)(f, "linkMedia"), "OnClick", EventArgs.Empty)
        Dim j = Janela(Of JModulosUsarMediaDiscProfissional)()
        ' Every module starts out checked as counting for the average.
        Assert.Equal({"PL1|True", "PL2|True"}, Grelha(j, "DGRegistoModulos", 0, 2))
        Edita(Ctl(Of SWF.DataGridView)(j, "DGRegistoModulos"), 0, "dgtChkMedia", False)
        Clica(j, "BtGravar")

        Sessao()
        Invoca(Ctl(Of SWF.LinkLabel)(Modulos("Português Língua Não Materna"), "linkMedia"), "OnClick", EventArgs.Empty)
        j = Janela(Of JModulosUsarMediaDiscProfissional)()
        Assert.Equal({"PL1|False", "PL2|True"}, Grelha(j, "DGRegistoModulos", 0, 2))
        ' The stored choice is shown, but the save button is hidden and the legend explains why.
        Assert.False(Ctl(Of SWF.Button)(j, "BtGravar").Visible)
        Assert.Equal("Alteração apenas disponível para cursos iniciados antes de 2023/24", Ctl(Of SWF.Label)(j, "lblLegendaBloqueio").Text)
    End Sub

    <Fact>
    Public Sub AAbreviaturaDeUmaDisciplinaEAlterada()
        Ambiente.Novo() : Curso() : Sessao()
        Celula(Painel(), "Sistemas Operativos", "dgtDisciplina", duplo:=True)
        Dim j = Janela(Of JEditarDisciplinaProfissional)()
        Dim sigla = Ctl(Of SWF.TextBox)(j, "txtSigla")
        Assert.Equal("Sistemas Operativos|SO", Ctl(Of SWF.TextBox)(j, "txtDisciplina").Text & "|" & sigla.Text)
        ' A blank abbreviation is refused before any duplicate check.
        sigla.Text = " "
        Clica(j, "BtGravar")
        Mensagem("Abreviatura inválida")
        ' An abbreviation already held by another subject is refused, and the message names that
        ' subject.
        sigla.Text = "mat"
        Clica(j, "BtGravar")
        Mensagem("Já existe a disciplina 'Matemática' com esta abreviatura")
        sigla.Text = "SOP"
        Clica(j, "BtGravar")
        Mensagem("Alterar abreviatura de 'SO' para 'SOP'", Gizmox.WebGUI.Forms.DialogResult.Yes)
        ' The new abbreviation is read back through the service, so the assertion checks what was
        ' stored, not the form.
        Assert.Equal("SOP", New CursoService().GetInfoDisciplina(700)._SiglaDisciplina)
    End Sub

    ''' <summary>The Dec.-Lei 91/2013 configuration of the course's classes, its subject Sistemas Operativos chosen.</summary>
    Private Shared Function Configuracao() As JConfigurarDisciplinaUFCDProfissional
        Clica(Painel(), "btConfigurarDisciplinasUFCDs")
        Dim j = Janela(Of JConfigurarDisciplinaUFCDProfissional)()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGDisciplina")
        ' Row 1 is Sistemas Operativos. Setting the cell and raising the click loads its fields
        ' and UFCD ticks into the editor.
        dg.CurrentCell = dg.Rows(1).Cells(0)
        Invoca(dg, "OnCellClick", New SWF.DataGridViewCellEventArgs(0, 1))
        Return j
    End Function

    <Fact>
    Public Sub AsDisciplinasEUFCDDeUmCursoDecLei91SaoConfiguradas()
        Ambiente.Novo() : Curso() : Sessao()
        Dim j = Configuracao()
        Assert.Equal({"Formação em Contexto de Trabalho", "Sistemas Operativos"}, Grelha(j, "DGDisciplina", 0))
        Assert.Equal({"0767|False", "0768|False"}, Grelha(j, "DGUfcd", 0, 2))
        ' The name is checked first and the hours next; each failing click leaves the dialog open
        ' for a correction.
        Clica(j, "BtValidar")
        Mensagem("Não indicou o nome da disciplina")
        Ctl(Of SWF.TextBox)(j, "txtDisciplina").Text = "Sistemas e Redes"
        Ctl(Of SWF.TextBox)(j, "txtSigla").Text = "SR"
        Ctl(Of SWF.TextBox)(j, "txtCargaHoraria").Text = "0"
        Clica(j, "BtValidar")
        Mensagem("Carga Horária inválida")
        Ctl(Of SWF.TextBox)(j, "txtCargaHoraria").Text = "150"
        ' Ticks 0768, the second UFCD row, for the edited subject.
        Edita(Ctl(Of SWF.DataGridView)(j, "DGUfcd"), 1, "dgtUsar", True)
        Clica(j, "BtValidar")
        Clica(j, "BtGravar")
        ' For a school course the save asks "Atualizar curso?". The official course below asks
        ' "Criar curso?" instead.
        Mensagem("Atualizar curso?", Gizmox.WebGUI.Forms.DialogResult.Yes)

        ApplicationHelper.Inicia(1) : Sessao()
        Dim f = Modulos("Sistemas e Redes")
        ' The renamed subject's module list holds only the ticked 0768 with its 50 hours.
        Assert.Equal({"0768|Redes locais|50"}, Grelha(f, "DGRegistoModulos", 0, 1, 3))
        j = Configuracao()
        Assert.Equal({"Formação em Contexto de Trabalho", "Sistemas e Redes"}, Grelha(j, "DGDisciplina", 0))
        Assert.Equal("SR|150", Ctl(Of SWF.TextBox)(j, "txtSigla").Text & "|" & Ctl(Of SWF.TextBox)(j, "txtCargaHoraria").Text)
        Assert.Equal({"0767|False", "0768|True"}, Grelha(j, "DGUfcd", 0, 2))
    End Sub

    <Fact>
    Public Sub UmCursoDecLei91OficialDaOrigemAoCursoDaEscolaComAsSuasTurmas()
        Ambiente.Novo() : Curso() : Sessao()
        ' Marking the course official makes saving the configuration create a new course instead
        ' of updating this one; CreateUFCDs runs before the dialog is filled.
        Sql("UPDATE Curso SET CursoOficial = 1 WHERE PK_Curso = 4")
        Call New CursoUFCDService().CreateUFCDs(4, "1")
        Dim j As New JConfigurarDisciplinaUFCDProfissional
        ' The dialog is filled directly with PopulateForm rather than from the panel, with 2026
        ' passed as the school year.
        j.PopulateForm(4, "Técnico de Informática", True, 2026, New List(Of Integer))
        j.ShowDialog()
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGDisciplina")
        dg.CurrentCell = dg.Rows(1).Cells(0)
        Invoca(dg, "OnCellClick", New SWF.DataGridViewCellEventArgs(0, 1))
        Ctl(Of SWF.TextBox)(j, "txtDisciplina").Text = "Redes"
        Edita(Ctl(Of SWF.DataGridView)(j, "DGUfcd"), 0, "dgtUsar", True)
        Clica(j, "BtValidar")
        Clica(j, "BtGravar")
        Mensagem("Criar curso?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        ' The new course is not official and points back to course 4. It holds classes TI1, TI2
        ' and TI3 from 2026 on, in year order.
        Assert.Equal("0|4|TI1,TI2,TI3", Valor("SELECT c.CursoOficial || '|' || p.FK_CursoOficial || '|' || (SELECT GROUP_CONCAT(Nome) FROM (SELECT Nome FROM Turma WHERE FK_Curso = c.PK_Curso AND AnoLectivo >= 2026 ORDER BY Ano)) FROM Curso c JOIN ProfCurso p ON p.FK_Curso = c.PK_Curso WHERE c.PK_Curso <> 4"))
        ' Its matrix copies the three untouched subjects and replaces the edited one with Redes.
        Assert.Equal("Português,Matemática,Formação em Contexto de Trabalho,Redes", Valor("SELECT GROUP_CONCAT(d.Nome) FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.FK_Curso <> 4"))
        Assert.Equal("3", Valor("SELECT COUNT(*) FROM ProfDistribuicaoModulo d JOIN ProfModulo m ON m.PK_Modulo = d.FK_Modulo WHERE m.Origem = -1"))
    End Sub

    <Fact>
    Public Sub UmaUCECriadaComCodigoDescricaoHorasEPontosDeCredito()
        Ambiente.Novo() : Curso(ofertaUC:=True) : Sessao()
        Dim j = Configuracao()
        Clica(j, "BtNovaUFCD")
        Dim c = Janela(Of JCriarUFCDProfissional)()
        ' The credit-points box is visible only because the course was seeded with ofertaUC True.
        Assert.True(Ctl(Of SWF.TextBox)(c, "txtPontosCredito").Visible)
        Ctl(Of SWF.TextBox)(c, "txtDescricaoUFCD").Text = "Linux"
        Clica(c, "BtGravar")
        Assert.Equal("Código UC inválido", Mensagem("Código UC inválido"))
        Ctl(Of SWF.TextBox)(c, "txtCodigoUFCD").Text = "0768"
        Clica(c, "BtGravar")
        ' 0768 is already a UC of this catalogue, so the code alone is enough to refuse it.
        Mensagem("Já existe uma UC com este código")
        Ctl(Of SWF.TextBox)(c, "txtCodigoUFCD").Text = "9001"
        Ctl(Of SWF.TextBox)(c, "txtDescricaoUFCD").Text = "Redes locais"
        Clica(c, "BtGravar")
        ' A new code is still refused when its description matches an existing UC.
        Mensagem("Já existe uma UC com estas propriedades")
        Ctl(Of SWF.TextBox)(c, "txtDescricaoUFCD").Text = "Linux"
        Ctl(Of SWF.TextBox)(c, "txtCargaHoraria").Text = "50"
        Ctl(Of SWF.TextBox)(c, "txtPontosCredito").Text = "4,5"
        Clica(c, "BtGravar")
        ' "4,5" is read with the pt-PT decimal comma and stored as 4.5. The row is flagged as
        ' created by hand and of UC type, and it takes the course's reference code 481.
        Assert.Equal("Linux|50.0|4.5|1|1", Valor("SELECT Descricao || '|' || CargaHoraria || '|' || PontosCredito || '|' || CriadaManualmente || '|' || DoTipoUC FROM ProfUFCD WHERE Codigo = '9001' AND CodigoReferencia = '481'"))
        Assert.Equal({"0767", "0768", "9001"}, Grelha(Janela(Of JConfigurarDisciplinaUFCDProfissional)(), "DGUfcd", 0))
    End Sub

    <Fact>
    Public Sub UmModuloNaoPrecedeASiProprioEUmCodigoDesconhecidoNaoEscolheUFCD()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Português")
        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos")
        ' Precedence value 1 is the row's own module, P1, so saving is refused.
        Edita(dg, 0, "cmbPrecedencia", 1)
        Clica(f, "BtGravar")
        Mensagem("Existem precedências inválidas.")

        f = Modulos("Formação em Contexto de Trabalho")
        Clica(f, "btUFCD")
        Dim j = Janela(Of JCriarUFCDProfissional)()
        ' 1234 matches no UFCD, so no chooser opens and the description stays empty.
        Enter(Ctl(Of SWF.TextBox)(j, "txtCodigoUFCD"), "1234")
        Assert.Equal("", Ctl(Of SWF.TextBox)(j, "txtDescricaoUFCD").Text)
        Clica(j, "BtGravar")
        ' One message covers both the empty description and the missing hours.
        Assert.Contains("Carga Horária inválida", Mensagem("Descrição UFCD inválida"))
        ' Nothing was attached, so the FCT grid keeps its three modules.
        Assert.Equal(3, Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos").Rows.Count)
    End Sub

    <Fact>
    Public Sub ApagarAsHorasDeUmAnoApagaAsNotasComConfirmacaoMasNaoComProfessores()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Português")
        ' Every module of class 10 gets 40 hours. Students are then enrolled there and graded 14
        ' in P1's distribution row.
        Sql("UPDATE ProfDistribuicaoModulo SET Horas = 40 WHERE FK_OfertaCurricular IN (SELECT PK_OfertaCurricular FROM ProfOfertaCurricular WHERE FK_Turma = 10)")
        Matricula(10, 2)
        Dim pk = Valor("SELECT d.PK_DistribuicaoModulo FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular WHERE o.FK_Turma = 10 AND d.FK_Modulo = 1")
        Sql("INSERT INTO ProfMatriculaModulo (FK_Aluno, FK_DistribuicaoModulo, Nota) SELECT FK_Aluno, @p0, 14 FROM Matricula WHERE FK_Turma = 10", pk)
        ' Closed and reopened so the dialog loads the grades just inserted.
        f.Close()
        f = Modulos("Português")
        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos")
        ' Clearing P1's year-one order drops its hours in class 10, which the save then checks
        ' against existing grades.
        Edita(dg, 0, "dgtOrdem1Ano", 0)
        Clica(f, "BtGravar")
        Assert.Contains("1 / 2", Mensagem("Já existem alunos com notas ao módulo do 1º ano", Gizmox.WebGUI.Forms.DialogResult.Yes))
        ' Answering Yes cleared the hours and deleted the grades: 0.0 hours and 0 grade rows.
        Assert.Equal("0.0|0", Valor("SELECT (SELECT Horas FROM ProfDistribuicaoModulo WHERE PK_DistribuicaoModulo = @p0) || '|' || (SELECT COUNT(*) FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = @p0)", pk))

        ' Professor 1 is assigned to every distribution row that still has hours, now only P2's.
        Sql("INSERT INTO ProfProfessorModulo (FK_DistribuicaoModulo, FK_Professor) SELECT PK_DistribuicaoModulo, 1 FROM ProfDistribuicaoModulo WHERE Horas > 0")
        f = Modulos("Português")
        Edita(Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos"), 1, "dgtOrdem1Ano", 0)
        Clica(f, "BtGravar")
        ' With a professor assigned, the save is refused outright with no confirmation, and P2
        ' keeps its 40 hours.
        Mensagem("Já existem professores associados ao(s) módulo(s) do 1º ano.")
        Assert.Equal("40", Valor("SELECT MAX(Horas) FROM ProfDistribuicaoModulo"))
    End Sub

    <Fact>
    Public Sub UmaUFCDComNotasNaoSaiDaFCT()
        Ambiente.Novo() : Curso() : Sessao()
        Dim f = Modulos("Formação em Contexto de Trabalho")
        ' The UFCD module is created and attached through the services rather than the dialog, for
        ' classes 10, 11 and 12.
        Dim idModulo = New ModuloService().CreateNewModulo(3, "0767", "Internet - navegação", 25, -1, "admin", 2024, False, 0)
        Call New CursoUFCDService().InsertUFCComoModulo(3, idModulo, 3, New List(Of Integer) From {10, 11, 12}, "admin")
        Matricula(11, 1)
        ' One student in class 11 gets a grade of 12 in the new module.
        Sql("INSERT INTO ProfMatriculaModulo (FK_Aluno, FK_DistribuicaoModulo, Nota) SELECT 1, PK_DistribuicaoModulo, 12 FROM ProfDistribuicaoModulo WHERE FK_Modulo = @p0 AND FK_OfertaCurricular IN (SELECT PK_OfertaCurricular FROM ProfOfertaCurricular WHERE FK_Turma = 11)", idModulo)
        f.Close()
        f = Modulos("Formação em Contexto de Trabalho")
        Dim dg = Ctl(Of SWF.DataGridView)(f, "DGRegistoModulos")
        dg.CurrentCell = dg.Rows(3).Cells(0)
        Clica(f, "btRemoverUfcdFCT")
        Mensagem("Existem alunos com notas.")
        ' The removal was refused because of that grade, so the reopened dialog still shows four
        ' rows.
        Assert.Equal(4, Modulos("Formação em Contexto de Trabalho").Controls.Find("DGRegistoModulos", True).Cast(Of SWF.DataGridView).Single().Rows.Count)
    End Sub

    <Fact>
    Public Sub OsPesosDaFCTSomamSempreCem()
        ' Each tuple of hours, including ones with zero slots, must give weights summing to
        ' exactly 100.
        For Each h In {({200, 200, 200, 0}), ({100, 100, 0, 50}), ({7, 5, 3, 11}), ({0, 0, 40, 0})}
            Dim t = ModuloServiceNew.GeneratePesoModuloFCT_FCT_UFCD(h(0), h(1), h(2), h(3))
            Assert.Equal(100D, t.Item1 + t.Item2 + t.Item3 + t.Item4)
        Next
        ' Hours 100, 100, 0 and 50 total 250. That gives 100/250 = 40 for each of the first two, 0
        ' for the third and 50/250 = 20 for the fourth, which comes back as an Integer.
        Assert.Equal(Tuple.Create(40D, 40D, 0D, 20), ModuloServiceNew.GeneratePesoModuloFCT_FCT_UFCD(100, 100, 0, 50))
        ' All-zero hours give all-zero weights, which is why that case stays out of the sum-to-100
        ' loop.
        Assert.Equal(Tuple.Create(0D, 0D, 0D, 0), ModuloServiceNew.GeneratePesoModuloFCT_FCT_UFCD(0, 0, 0, 0))
    End Sub

    <Fact>
    Public Sub UmaTurmaRecebeAsDisciplinasEOsModulosEmVigorDoSeuCurso()
        Ambiente.Novo() : Curso() : Sessao()
        ' P2 ends in 2024, so a class created for 2025 must not receive it.
        Sql("UPDATE ProfModulo SET AnoLetivoFim = 2024 WHERE PK_Modulo = 2")
        Dim c As New CursoServiceNew
        Assert.False(c.CheckTurmaExisteNaOfertaCurricular(11, 578, 0))
        Call New AuxiliosService().CreateTurmaNaoExisteNaOfertaCurso(10, 2025, 11)
        ' A second call must add no duplicate offers or distributions; otherwise the counts below
        ' would grow.
        Call New AuxiliosService().CreateTurmaNaoExisteNaOfertaCurso(10, 2025, 11)
        Assert.True(c.CheckTurmaExisteNaOfertaCurricular(11, 578, 0))
        Assert.True(c.CheckTurmaExisteNaOfertaCurricular(0, 578, 0))
        ' Class 11 gets one offer per matrix row, 4 in all. It gets one distribution row per
        ' module still in force: 6 modules less P2 makes 5.
        Assert.Equal("4|5", Valor("SELECT COUNT(DISTINCT o.PK_OfertaCurricular) || '|' || COUNT(d.PK_DistribuicaoModulo) FROM ProfOfertaCurricular o LEFT JOIN ProfDistribuicaoModulo d ON d.FK_OfertaCurricular = o.PK_OfertaCurricular WHERE o.FK_Turma = 11"))
        Sql("DELETE FROM ProfDistribuicaoModulo WHERE FK_Modulo = 1")
        ' The check stays True after module 1's distribution rows are deleted, so it answers from
        ' the subject's offer, not from distributed modules.
        Assert.True(c.CheckTurmaExisteNaOfertaCurricular(11, 578, 0))
        Assert.False(c.CheckTurmaExisteNaOfertaCurricular(11, 461, 0))
    End Sub

End Class
