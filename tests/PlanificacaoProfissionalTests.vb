Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports DR = Gizmox.WebGUI.Forms.DialogResult

''' <summary>The professional courses' planning (scenarios of module hours per year and term), opened from the main window.</summary>
Public Class PlanificacaoProfissionalTests
    Implements IDisposable

    ''' <summary>
    ''' Captured when the test object is built, so Dispose can restore it.
    ''' </summary>
    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        ' pt-PT makes decimals print with a comma ("1,52") and dates as dd-MM-yyyy, which the
        ' expected strings and patterns rely on.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        Fecha()
    End Sub

    ''' <summary>Closes every window, as leaving the program does.</summary>
    Private Shared Sub Fecha()
        ' OpenForms is copied first, because closing a form changes the collection being iterated.
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' Técnico de Informática, its classes TI1 to TI3 (2024 to 2026) with their terms; subjects Português (modules P1, P2
    ''' of 40 hours), Matemática (A1, 36), Sistemas Operativos (SO1, 50) and EMR (the program's own subject); holidays of
    ''' 2024/25 and 2026/27; TI2 has a work placement from 4 May to 19 June 2026, TI3 one not yet dated.
    ''' </summary>
    Private Sub Curso()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (4, 1, 46, 'Técnico de Informática')")
        Sql("INSERT INTO ProfCurso (FK_Curso) VALUES (4)")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        ' Three classes of one offer, one per year and school year, which together form the
        ' 2024/2027 course row.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        Sql("INSERT INTO ProfDisciplina (PK_Disciplina, Nome, Sigla) VALUES (700, 'Sistemas Operativos', 'SO')")
        ' Matrix rows 1, 2, 4 and 5 are the ones the scenario rows point to. Row 5 (discipline 1)
        ' is never offered in the subject picker.
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas) VALUES (1, 4, 578, 1, 320), (2, 4, 461, 2, 300), (4, 4, 700, 3, 200), (5, 4, 1, 1, 0)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao, CargaHoraria) VALUES (1, 578, 1, 'P1', 'Português 1', 40), (2, 578, 2, 'P2', 'Português 2', 40), " &
            "(3, 461, 1, 'A1', 'Matemática A1', 36), (7, 700, 1, 'SO1', 'Sistemas 1', 50), (8, 1, 1, 'EMR1', 'EMR 1', 20)")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (1, 1, 1), (1, 2, 2), (2, 3, 1), (4, 7, 1), (5, 8, 1)")
        ' Six dates per class, positionally: the start and end of each of three terms.
        Sql("INSERT INTO ConfigTurmaAvaliacao VALUES (10, '2024-09-16', '2024-12-17', '2025-01-06', '2025-04-04', '2025-04-22', '2025-06-20'), " &
            "(11, '2025-09-15', '2025-12-16', '2026-01-05', '2026-03-27', '2026-04-13', '2026-06-19'), (12, '2026-09-14', '2026-12-18', '2027-01-04', '2027-03-19', '2027-04-05', '2027-06-18')")
        ' Holidays of two school years. FeriadosService.DevolveFeriadosAnoLetivo(2026) must return
        ' only the three dated 2026/27.
        Sql("INSERT INTO Feriado VALUES ('2024-10-05', 'Implantação da República'), ('2024-11-01', 'Todos os Santos'), ('2024-12-01', 'Restauração'), ('2024-12-08', 'Imaculada Conceição'), " &
            "('2025-04-25', 'Liberdade'), ('2025-05-01', 'Trabalhador'), ('2025-06-10', 'Dia de Portugal'), ('2025-06-19', 'Corpo de Deus'), ('2026-10-05', 'República'), ('2026-12-01', 'Restauração'), ('2026-12-08', 'Imaculada')")
        ' TI3's period with no dates is read back as 1900-01-01, as
        ' AsHorasPrevistasSaoOsDiasUteisDoPeriodoSemFeriadosNemFCT checks.
        Sql("INSERT INTO ProfPeriodoFCT (FK_Turma, Inicio, Fim) VALUES (11, '2026-05-04', '2026-06-19'), (12, NULL, NULL)")
    End Sub

    ''' <summary>A scenario of the course saved with SQL: Português with P1 in year 1 (20 + 20 hours in terms 1 and 2).</summary>
    Private Sub CenarioA()
        ' The scenario is tied to the three classes 10, 11 and 12, and the name lookup works
        ' within that offer.
        Sql("INSERT INTO ProfPlanificacaoCurso (PK_PlanificacaoCurso, FK_Turma1, FK_Turma2, FK_Turma3, Nome, DataAlteracao) VALUES (1, 10, 11, 12, 'Cenário A', '2026-10-01 09:30:00')")
        ' P2 has a row with zero hours, so it belongs to the scenario with nothing planned.
        Sql("INSERT INTO ProfPlanificacaoCursoHora (FK_PlanificacaoCurso, FK_MatrizCurricular, FK_Modulo, Ordem, Horas1Ano1P, Horas1Ano2P) VALUES (1, 1, 1, 1, 20, 20), (1, 1, 2, 2, 0, 0)")
    End Sub

    ''' <summary>The planning, opened from the main window's menu.</summary>
    Private Shared Function Ecra() As MenuPlanificacaoCursoProfissional
        Dim principal As New Inovar.App.JanelaPrincipal()
        principal.Show()
        ' The menu item is found by its text and clicked, as the user would open the screen.
        principal.MainMenuStrip.Items.Cast(Of SWF.ToolStripItem).Single(Function(i) i.Text = "Planificação dos cursos profissionais").PerformClick()
        SWF.Application.DoEvents()
        ' Single() fails if the opened window holds no planning control or more than one.
        Return Janela(Of SWF.Form)().Controls.OfType(Of MenuPlanificacaoCursoProfissional)().Single()
    End Function

    ''' <summary>The planning with the course picked (and the scenario, when named).</summary>
    Private Shared Function Curso(e As MenuPlanificacaoCursoProfissional, Optional nomeCenario As String = Nothing) As MenuPlanificacaoCursoProfissional
        Dim dg = Ctl(Of SWF.DataGridView)(e, "DGSeleccaoCursoCurriculo")
        dg.CurrentCell = dg.Rows(0).Cells(0)
        ' Setting CurrentCell alone does not run the click handler, so OnCellClick is raised
        ' explicitly. With no saved scenario, this is what opens the subject picker.
        Invoca(dg, "OnCellClick", New SWF.DataGridViewCellEventArgs(0, 0))
        ' The scenario can only be chosen after the course, because its combo lists that course's
        ' scenarios.
        If nomeCenario IsNot Nothing Then Cenario(e, nomeCenario)
        Return e
    End Function

    Private Shared Sub Cenario(e As MenuPlanificacaoCursoProfissional, nome As String)
        Dim cmb = Ctl(Of SWF.ComboBox)(e, "cmbPlanificacao")
        ' The match is on the exact display text; Single() fails if there is no match or more than
        ' one.
        cmb.SelectedIndex = Enumerable.Range(0, cmb.Items.Count).Single(Function(i) cmb.GetItemText(cmb.Items(i)) = nome)
    End Sub

    ''' <summary>Ticks these subjects in the open subject picker and confirms.</summary>
    Private Shared Sub Escolhe(ParamArray disciplinas As String())
        Dim j = Janela(Of JEscolherDisciplinas)()
        For Each r As SWF.DataGridViewRow In Ctl(Of SWF.DataGridView)(j, "DGDisciplinas").Rows
            ' Only ticks; subjects already ticked stay ticked, which
            ' AsDisciplinasEmFaltaSaoAcrescentadasAoCenario relies on.
            If disciplinas.Contains(CStr(r.Cells("dgtDisciplina").Value)) Then r.Cells("dgtUsar").Value = True
        Next
        Clica(j, "BtOK")
    End Sub

    Private Shared Function Disciplinas(e As MenuPlanificacaoCursoProfissional) As List(Of String)
        Return Ctl(Of SWF.FlowLayoutPanel)(e, "flpListaDisciplinas").Controls.OfType(Of ListaDisciplina).Select(Function(l) Ctl(Of SWF.Label)(l, "lblNomeDisciplina").Text.Trim()).ToList()
    End Function

    ''' <summary>Opens a subject's module hours (JConfigHoras) from its strip.</summary>
    Private Shared Function Horas(e As MenuPlanificacaoCursoProfissional, disciplina As String) As JConfigHoras
        Dim l = Ctl(Of SWF.FlowLayoutPanel)(e, "flpListaDisciplinas").Controls.OfType(Of ListaDisciplina).Single(Function(x) Ctl(Of SWF.Label)(x, "lblNomeDisciplina").Text.Trim() = disciplina)
        Clica(l, "btEditar")
        Return Janela(Of JConfigHoras)()
    End Function

    ''' <summary>Clicks a module's term cell (an empty module gets its reference hours there).</summary>
    Private Shared Sub ClicaCelula(j As JConfigHoras, linha As Integer, coluna As String)
        Dim dg = Ctl(Of SWF.DataGridView)(j, "DGModulos")
        dg.CurrentCell = dg.Rows(linha).Cells(coluna)
        ' The event carries the column's index and the row, matching the cell made current just
        ' before.
        Invoca(dg, "OnCellClick", New SWF.DataGridViewCellEventArgs(dg.Columns(coluna).Index, linha))
    End Sub

    Private Shared Sub Escreve(j As JConfigHoras, linha As Integer, coluna As String, valor As Object)
        ' Sets the value directly, without the click that would fill in reference hours.
        Ctl(Of SWF.DataGridView)(j, "DGModulos").Rows(linha).Cells(coluna).Value = valor
    End Sub

    ''' <summary>Saves the scenario from the screen under the name typed.</summary>
    Private Shared Sub Grava(e As MenuPlanificacaoCursoProfissional, nome As String)
        Clica(e, "BtGravarCenario")
        Dim j = Janela(Of JNomePlanificacao)()
        Ctl(Of SWF.TextBox)(j, "txtNome").Text = nome
        Clica(j, "BtGravar")
    End Sub

    Private Shared Function Caixas(e As SWF.Control, sufixo As String) As String
        ' Year is the outer loop and term the inner one. The string reads year 1 terms 1 to 3,
        ' then year 2, then year 3, e.g. txt1PAno1 txt2PAno1 txt3PAno1 txt1PAno2.
        Return String.Join(" ", From a In {1, 2, 3} From p In {1, 2, 3} Select Ctl(Of SWF.TextBox)(e, "txt" & p & "PAno" & a & sufixo).Text)
    End Function

    Private Shared Sub Clica(f As SWF.Control, nome As String)
        Dim b = Ctl(Of SWF.Button)(f, nome)
        ' A hidden or disabled button fails here, so a test never goes on as if it had been
        ' pressed.
        Assert.True(b.Visible AndAlso b.Enabled, nome & " não está disponível")
        b.PerformClick()
    End Sub

    <Fact>
    Public Sub EscolhidoUmCursoVeemSeAsSuasDisciplinasEAsHorasPrevistasPorPeriodo()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Curso(Ecra())
        Assert.Equal({"Técnico de Informática - TI3 (2024/2027)"}, Grelha(e, "DGSeleccaoCursoCurriculo", 0))
        ' The picker offers the three subjects with modules and a matrix row; the course's fourth
        ' matrix subject is not among them.
        Assert.Equal({"Português", "Matemática", "Sistemas Operativos"}, Grelha(Janela(Of JEscolherDisciplinas)(), "DGDisciplinas", 1))
        Escolhe("Português", "Matemática")
        Assert.Equal({"Português", "Matemática"}, Disciplinas(e))
        Dim j = Horas(e, "Matemática")
        ' A1 is empty, so the click gives its 36 reference hours to year 1, term 1.
        ClicaCelula(j, 0, "dgt1PAno1")
        Clica(j, "BtOK")
        Assert.Equal("462 455 280 469 420 105 469 385 385", Caixas(e, "Prev"))
        ' Each "Falta" value is the matching "Prev" minus the planned hours. Only year 1 term 1
        ' changes: 462 − 36 = 426.
        Assert.Equal("426 455 280 469 420 105 469 385 385", Caixas(e, "Falta"))
    End Sub

    <Fact>
    Public Sub AsDisciplinasEmFaltaSaoAcrescentadasAoCenario()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        Dim e = Curso(Ecra(), "Cenário A")
        ' Only the subject with rows in the saved scenario is shown.
        Assert.Equal({"Português"}, Disciplinas(e))
        Clica(e, "btDisciplinas")
        ' The picker lists just the subjects missing from the scenario, all unticked.
        Assert.Equal({"False|Matemática", "False|Sistemas Operativos"}, Grelha(Janela(Of JEscolherDisciplinas)(), "DGDisciplinas", 0, 1))
        Escolhe("Matemática")
        Assert.Equal({"Português", "Matemática"}, Disciplinas(e))
        ' A subject just added stays ticked, so confirming again keeps it.
        Clica(e, "btDisciplinas")
        Assert.Equal({"True|Matemática", "False|Sistemas Operativos"}, Grelha(Janela(Of JEscolherDisciplinas)(), "DGDisciplinas", 0, 1))
        Escolhe("Sistemas Operativos")
        Assert.Equal({"Português", "Matemática", "Sistemas Operativos"}, Disciplinas(e))
    End Sub

    <Fact>
    Public Sub AsHorasDosModulosRepartemSePorAnosEPeriodos()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Curso(Ecra())
        Escolhe("Português")
        Dim j = Horas(e, "Português")
        Assert.Equal({"P1|Português 1|40", "P2|Português 2|40"}, Grelha(j, "DGModulos", 0, 2, 3))
        ' P1 is empty, so clicking year 1 term 1 gives it all 40 hours.
        ClicaCelula(j, 0, "dgt1PAno1")
        Escreve(j, 1, "dgt1PAno2", 25) : Escreve(j, 1, "dgt2PAno2", 15)
        ' P2's 40 hours are already used by 25 + 15, so this click adds nothing to term 3.
        ClicaCelula(j, 1, "dgt3PAno2")
        Clica(j, "BtOK")
        ' Columns after the name are the total, then the nine year/term cells, year by year.
        Assert.Equal({"Português|40|0|0|25|15|0|0|0|0"}, Grelha(e, "DGDisciplinas", 0, 1, 2, 3, 4, 5, 6, 7, 8, 9))
        ' The tooltip of a term cell names each module with hours there.
        Assert.Equal("» (P2) Português 2 (15 H)", Ctl(Of SWF.DataGridView)(e, "DGDisciplinas").Rows(0).Cells("dgt2PAno2").ToolTipText)
        Assert.Equal("40 0 0 25 15 0 0 0 0", Caixas(e, ""))
        j = Horas(e, "Português")
        Assert.Equal({"P1|1(10)|40|0|0", "P2|2(11)|0|25|15"}, Grelha(j, "DGModulos", 0, 1, 4, 7, 8))
    End Sub

    <Fact>
    Public Sub OCenarioGravaSeComNomeReabreSeRenomeiaSeEAvisaAntesDeSobreporOutro()
        Ambiente.Novo() : Curso() : Sessao()
        Dim e = Curso(Ecra())
        Escolhe("Português")
        Dim j = Horas(e, "Português")
        ' P1's 40 hours go to year 1, term 2.
        ClicaCelula(j, 0, "dgt2PAno1")
        Clica(j, "BtOK")
        Grava(e, "Cenário A")
        ' Once saved, the scenario combo is hidden.
        Assert.False(Ctl(Of SWF.ComboBox)(e, "cmbPlanificacao").Visible)

        ' The program is started again.
        Fecha() : ApplicationHelper.Inicia(1) : Sessao()
        e = Curso(Ecra(), "Cenário A")
        Assert.Equal({"Português|0|40|0"}, Grelha(e, "DGDisciplinas", 0, 1, 2, 3))
        ' The saved change time is shown in pt-PT date form with minutes, without seconds.
        Assert.Matches("^Última alteração em \d\d-\d\d-\d{4} \d\d:\d\d$", Ctl(Of SWF.Label)(e, "lblLog").Text)

        ' Another name saves it under that name too; the same name in other letters renames it.
        Grava(e, "Cenário B")
        Curso(e, "Cenário A")
        ' The same name in other letters renames Cenário A rather than adding a third scenario.
        Grava(e, "CENÁRIO A")
        Curso(e)
        ' "<Nova Planificação>" heads the list, followed by the saved names.
        Assert.Equal({"<Nova Planificação>", "CENÁRIO A", "Cenário B"}, Ctl(Of SWF.ComboBox)(e, "cmbPlanificacao").Items.Cast(Of Object).Select(Function(x) Ctl(Of SWF.ComboBox)(e, "cmbPlanificacao").GetItemText(x)))

        Cenario(e, "Cenário B")
        j = Horas(e, "Português")
        Escreve(j, 1, "dgt3PAno3", 40)
        Clica(j, "BtOK")
        ' Differs from "CENÁRIO A" only in case and a trailing space, so it counts as the same
        ' name and asks before overwriting.
        Grava(e, "cenário a ")
        Mensagem("Já existe um cenário de planificação gravado com este nome para esta oferta curricular.", DR.Yes)
        ' Overwriting keeps two scenarios.
        Assert.Equal("2", Valor("SELECT COUNT(*) FROM ProfPlanificacaoCurso"))
        ' The overwritten row is renamed as typed, and its hours are B's: P1 40 in year 1 term 2
        ' and P2 40 in year 3 term 3.
        Assert.Equal("40|40", Valor("SELECT group_concat(CAST(h.Horas1Ano2P + h.Horas3Ano3P AS INTEGER), '|') FROM ProfPlanificacaoCursoHora h JOIN ProfPlanificacaoCurso p ON p.PK_PlanificacaoCurso = h.FK_PlanificacaoCurso WHERE p.Nome = 'cenário a '"))
    End Sub

    <Fact>
    Public Sub OCenarioAplicaSeACargaHorariaOficialDoCurso()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        Dim e = Curso(Ecra(), "Cenário A")
        Clica(e, "btAplicarCargaHoraria")
        ' The question quotes the course with its span and the scenario name.
        Mensagem("Atualizar carga horária do curso selecionado 'Técnico de Informática (2024/2027)' com base no cenário 'Cenário A?'", DR.Yes)
        Assert.False(Ctl(Of SWF.FlowLayoutPanel)(e, "flpListaDisciplinas").Visible)
        ' P1's 20 + 20 hours from the scenario land in TI1's distribution as 40 hours, 54 tempos,
        ' order 1.
        Assert.Equal("1|40|54", Valor("SELECT d.Ordem || '|' || CAST(d.Horas AS INTEGER) || '|' || CAST(d.Tempos AS INTEGER) FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular WHERE o.FK_Turma = 10 AND d.FK_Modulo = 1"))

        Dim cursos = Mostra(New MenuCursos())
        cursos.dgCursos.CurrentCell = cursos.dgCursos.Rows(0).Cells(0)
        Dim painel = cursos.tabSeparadores.TabPages(0).Controls.OfType(Of SelecaoDisciplinaAdicionarModuloProfissional)().Single()
        ' The course screen's module panel reads the applied load: the subject's fixed 320
        ' alongside the 40 now set.
        Assert.Equal("Português|320|40|0|0|40", Grelha(painel, "DGSeleccaoDisciplinaAdicionarModulo", 1, 3, 4, 5, 6, 7)(0))
    End Sub

    <Fact>
    Public Sub OCenarioApagaSe()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        Dim e = Curso(Ecra(), "Cenário A")
        Clica(e, "btApagarCenario")
        Mensagem("Apagar o cenário 'Cenário A'?", DR.Yes)
        ' Deleting removes both the scenario and its hour rows.
        Assert.Equal("0|0", Valor("SELECT (SELECT COUNT(*) FROM ProfPlanificacaoCurso) || '|' || (SELECT COUNT(*) FROM ProfPlanificacaoCursoHora)"))
        Curso(e)
        ' Only one item is left in the combo.
        Assert.Equal(1, Ctl(Of SWF.ComboBox)(e, "cmbPlanificacao").Items.Count)
    End Sub

    <Fact>
    Public Sub ORegistoCompletoMostraSeEExportaSeParaXlsxComAsMesmasLinhas()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        Dim e = Curso(Ecra(), "Cenário A")
        Clica(e, "btRegistoCompleto")
        Dim j = Janela(Of JPlanificacaoCompleta)()
        Assert.Equal("PLANIFICAÇÃO COM DISCIPLINAS E MÓDULOS - Técnico de Informática - TI3 (2024/2027)", j.Text)
        ' The first line is the subject total with weekly hours. Module lines have "--" where the
        ' subject line has weekly hours.
        Dim linhas = {"Português|20|1,52|20|1,54|0|0", "    » Português 1|20|--|20|--|0|--", "    » Português 2|0|--|0|--|0|--"}
        Assert.Equal({linhas(0)}, Grelha(j, "DGDisciplinas", 0, 1, 2, 3, 4, 5, 6))
        ' Year 1 term 1's weekly hours, matching the subject line's second value.
        Assert.Equal("1,52", Ctl(Of SWF.TextBox)(j, "txtHS1PAno1").Text)
        ' Unticking adds the module lines under their subject.
        Ctl(Of SWF.CheckBox)(j, "chkSemModulos").Checked = False
        Assert.Equal(linhas, Grelha(j, "DGDisciplinas", 0, 1, 2, 3, 4, 5, 6))

        Clica(j, "btExcel")
        Mensagem("Apresentar disciplina e módulo em colunas separadas?", DR.No)
        Dim caminho = Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length)
        ' The file name joins the course row, with "/" turned into "_", and the scenario name.
        Assert.EndsWith("PlaneamentoCronogramaCurso_Técnico de Informática - TI3 (2024_2027)_Cenário A.xlsx", caminho)
        Using f = IO.File.OpenRead(caminho)
            Dim dt = i9.ExcelManager.Extensions.ExportFirstSheetToDataTable(f, False)
            Assert.Equal("Técnico de Informática - TI3 (2024/2027) - Cenário A", CStr(dt.Rows(0)(0)))
            Assert.Equal("Disciplina/Módulo|Horas_1Ano_1P|Horas_Semanais_1Ano_1P", String.Join("|", dt.Rows(1).ItemArray.Take(3)))
            ' The two first rows are a title and headers; after them come the same lines as the
            ' grid, with "--" written as 0.
            Assert.Equal(linhas.Select(Function(l) l.Replace("--", "0")), dt.Rows.Cast(Of DataRow).Skip(2).Select(Function(r) String.Join("|", r.ItemArray.Take(7))))
        End Using
        IO.File.Delete(caminho)
    End Sub

    <Fact>
    Public Sub OEcraAvisaDeCenarioInvalidoEDeFaltaDeDados()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        Dim e = Ecra()
        Clica(e, "BtGravarCenario")
        ' With no course picked there is nothing to save.
        Mensagem("Não existem dados para gravar")
        Curso(e)
        Clica(e, "btDisciplinas")
        Mensagem("Cenário de planificação inválido")
        Clica(e, "btAplicarCargaHoraria")
        ' The new, unsaved scenario cannot be applied.
        Mensagem("Ainda não gravou este cenário de planificação")
        Cenario(e, "Cenário A")
        Clica(e, "BtGravarCenario")
        Dim j = Janela(Of JNomePlanificacao)()
        Ctl(Of SWF.TextBox)(j, "txtNome").Text = " "
        Clica(j, "BtGravar")
        ' A name of only spaces is refused.
        Mensagem("Nome inválido")
    End Sub

    <Fact>
    Public Sub AsHorasPrevistasSaoOsDiasUteisDoPeriodoSemFeriadosNemFCT()
        Ambiente.Novo() : Curso()
        Dim feriados = InovarServices.GLOBAL_.FeriadosService.DevolveFeriadosAnoLetivo(2026)
        ' Only the 2026/27 holidays are returned, in date order.
        Assert.Equal({"05-10-2026", "01-12-2026", "08-12-2026"}, feriados.Keys.Select(Function(d) d.ToString("dd-MM-yyyy")))
        Dim fct = InovarServices.GLOBAL_.Profissional.ProfissionalPeriodosFCTService.DaPeriodosFCTDaTurma(12).Values.Single()
        Assert.Equal(New Date(1900, 1, 1), fct.Item1)
        ' A week with a holiday (Monday) and a day of work placement (Thursday); a term not set; one that ends before it starts.
        Dim datas = {New Date(2026, 10, 5), New Date(2026, 10, 11), New Date(1900, 1, 1), New Date(1900, 1, 1), New Date(2027, 4, 9), New Date(2027, 4, 5)}.ToList()
        Dim horas = New InovarProfissionalDAL.DAL.AnoLectivoService().GetTotalHorasPrevistasAnoLetivoEPeriodo(datas, {New Date(2026, 10, 8)}.ToList(), feriados)
        ' The three remaining weekdays give 21 hours, 7 each, and the other two terms give 0.
        Assert.Equal(Tuple.Create(21.0, 0.0, 0.0), horas)
        ' A class whose terms were never entered has its calendar's defaults: no hours.
        Dim config = DirectCast(New InovarServices.DadosExtraTurmaProfissionalService(), InovarServices.IDadosExtraTurmaService).Get(Of InovarDal.DataStructRegular.ConfigTurmaAvaliacao)(99)
        ' Class 99 has no configuration row, and its defaults are 1900-01-01.
        Assert.Equal(New Date(1900, 1, 1), config.Fim3P)
    End Sub

    <Fact>
    Public Sub UmCenarioEncontraSePeloNomeNaSuaOfertaEGravadoSobreOutroFicaSoComAsSuasHoras()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        Sql("INSERT INTO ProfPlanificacaoCurso (PK_PlanificacaoCurso, FK_Turma1, FK_Turma2, FK_Turma3, Nome, DataAlteracao) VALUES (2, 10, 11, 12, 'Cenário B', '2026-10-01 09:30:00'), (3, 20, 21, 22, 'Outra', '2026-10-01 09:30:00')")
        Sql("INSERT INTO ProfPlanificacaoCursoHora (FK_PlanificacaoCurso, FK_MatrizCurricular, FK_Modulo, Horas3Ano3P) VALUES (2, 2, 3, 36)")
        Dim s As New InovarProfissionalDAL.DAL.CursoServiceNew()
        ' The name lookup ignores case and surrounding spaces within the offer's three classes.
        ' "Outra" belongs to other classes, so it gives 0.
        Assert.Equal({1, 2, 0}, {" CENÁRIO a", "cenário b", "Outra"}.Select(Function(n) s.GetPKPlanificacaoCurso(10, 11, 12, n)))
        ' A's hours saved over B: B keeps only them, A is left as it was.
        Dim horas = s.GetPlanificacaoCursoHoras(1)
        ' Changes P2, entry 1 of matrix row 1, in memory only.
        horas(1)(1)._Horas2Ano1P = 40
        s.SavePlanificacaoCurso(2, 10, 11, 12, "Cenário B", horas, False)
        Assert.Equal({"1|20|0", "2|0|40"}, s.GetPlanificacaoCursoHoras(2)(1).Select(Function(m) m._FKModulo & "|" & m._Horas1Ano1P & "|" & m._Horas2Ano1P))
        ' Saving over B drops its Matemática row, so B holds only the hours passed in.
        Assert.False(s.GetPlanificacaoCursoHoras(2).ContainsKey(2))
        ' A in the database is untouched by the in-memory edit.
        Assert.Equal({"1|20|0", "2|0|0"}, s.GetPlanificacaoCursoHoras(1)(1).Select(Function(m) m._FKModulo & "|" & m._Horas1Ano1P & "|" & m._Horas2Ano1P))
    End Sub

    <Fact>
    Public Sub AplicarNaoTiraAsHorasAUmModuloComNotasEDaAosAlunosOsModulosQueGanhamHoras()
        Ambiente.Novo() : Curso() : CenarioA() : Sessao()
        ' TI1 has P1 with 30 hours, graded, and P2 without hours; the scenario moves P1 to year 2 and gives P2 40 hours in year 1.
        Matricula(10, 2)
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 10, 1)")
        Sql("INSERT INTO ProfDistribuicaoModulo (PK_DistribuicaoModulo, FK_OfertaCurricular, FK_Modulo, Ordem, Horas, Tempos) VALUES (1, 1, 1, 1, 30, 40), (2, 1, 2, 0, 0, 0)")
        ' Only the first student has a grade in P1; the second is enrolled without one.
        Sql("INSERT INTO ProfMatriculaModulo (FK_Aluno, FK_DistribuicaoModulo, Nota) VALUES (1, 1, 14), (2, 1, NULL)")
        ' The scenario now gives P1 35 hours in year 2 and none in year 1.
        Sql("UPDATE ProfPlanificacaoCursoHora SET Horas1Ano1P = 0, Horas1Ano2P = 0, Horas2Ano1P = 35 WHERE FK_Modulo = 1")
        Sql("UPDATE ProfPlanificacaoCursoHora SET Horas1Ano3P = 40 WHERE FK_Modulo = 2")
        Dim e = Curso(Ecra(), "Cenário A")
        Clica(e, "btAplicarCargaHoraria")
        Mensagem("Atualizar carga horária", DR.Yes)
        ' P1 in TI1 has a grade, so its load stays and a message names the module and year.
        Mensagem("Português - P1 Português 1 (1º ano): Existem alunos com notas. A carga horária não foi alterada.")
        Dim linhas = "SELECT o.FK_Turma || '|' || d.FK_Modulo || '|' || d.Ordem || '|' || CAST(d.Horas AS INTEGER) || '|' || CAST(d.Tempos AS INTEGER) FROM ProfDistribuicaoModulo d " &
                     "JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular WHERE d.Horas > 0 ORDER BY o.FK_Turma, d.FK_Modulo"
        ' TI1 keeps P1 at 30/40. P2 gains 40 hours, 54 tempos and order 2, and TI2 gets P1 with 35
        ' hours, 47 tempos.
        Assert.Equal({"10|1|1|30|40", "10|2|2|40|54", "11|1|1|35|47"}, BaseDados.Consulta(linhas).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        ' Both students are enrolled in P2's distribution row once it has hours.
        Assert.Equal("1,2", Valor("SELECT group_concat(FK_Aluno) FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = 2"))
    End Sub

End Class
