Imports EnsinoBasico
Imports SWF = System.Windows.Forms
Imports GListViewItem = Gizmox.WebGUI.Forms.ListViewItem
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared
Imports Criterios = InovarServices.Semestres.Criterios.Service

''' <summary>The assessment criteria of a professional course offer: the module criteria (Pro) and the competences ones (Sybenia).</summary>
Public Class CriteriosProfissionalTests
    Implements IDisposable

    Private ReadOnly _cultura As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture

    Public Sub New()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Threading.Thread.CurrentThread.CurrentCulture = _cultura
        For Each f In SWF.Application.OpenForms.Cast(Of SWF.Form).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' A professional course (organised by units of competence when uc) with its offer 1 and three classes (2024 to 2026):
    ''' Português (modules P1, P2; P2 with hours in the 2026 class), Matemática (A1) and the offer's domains
    ''' Conhecimentos and Atitudes.
    ''' </summary>
    Private Sub Oferta(Optional uc As Boolean = False)
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (4, 1, 46, 'Técnico de Informática')")
        Sql("INSERT INTO ProfCurso (FK_Curso, OfertaUC) VALUES (4, @p0)", uc)
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina, Ordem) VALUES (1, 4, 578, 1), (2, 4, 461, 2)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Numero, Codigo, Designacao) VALUES (1, 578, 1, 'P1', 'Português 1'), (2, 578, 2, 'P2', 'Português 2'), (3, 461, 1, 'A1', 'Matemática A1')")
        Sql("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (1, 1, 1), (1, 2, 2), (2, 3, 1)")
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 12, 1)")
        Sql("INSERT INTO ProfDistribuicaoModulo (FK_OfertaCurricular, FK_Modulo, Horas) VALUES (1, 2, 30)")
        Sql("INSERT INTO DominiosParaCriteriosProfissional (Pk_DominiosParaCriteriosProfissional, FK_OfertaCurso, Ordem, Abreviatura, Descricao) VALUES (1, 1, 1, 'C', 'Conhecimentos'), (2, 1, 2, 'A', 'Atitudes')")
    End Sub

    ''' <summary>The course screen with the offer selected, on its criteria tab.</summary>
    Private Shared Function Abre(Of T As SWF.Control)() As T
        Dim menu = Mostra(New MenuCursos())
        menu.dgCursos.CurrentCell = menu.dgCursos.Rows(0).Cells(0)
        Separador(menu, "Critérios de avaliação")
        Return menu.tabSeparadores.SelectedTab.Controls.OfType(Of T)().Single()
    End Function

    Private Shared Function Ctl(Of T As SWF.Control)(f As SWF.Control, nome As String) As T
        Return DirectCast(f.Controls.Find(nome, True).First(), T)
    End Function

    Private Shared Sub Clica(f As SWF.Control, nome As String)
        Ctl(Of SWF.Button)(f, nome).PerformClick()
    End Sub

    Private Shared Function Aberta(Of T As SWF.Form)() As T
        Return SWF.Application.OpenForms.OfType(Of T)().Last()
    End Function

    Private Shared Sub Invoca(o As Object, metodo As String, ParamArray args As Object())
        Dim t = o.GetType()
        Dim m As Reflection.MethodInfo = Nothing
        While m Is Nothing
            m = t.GetMethod(metodo, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.DeclaredOnly)
            t = t.BaseType
        End While
        m.Invoke(o, args)
    End Sub

    ''' <summary>Clicks a grid's cell, as the user does.</summary>
    Private Shared Sub Celula(dg As SWF.DataGridView, linha As Integer, coluna As String)
        dg.CurrentCell = dg.Rows(linha).Cells(coluna)
        Invoca(dg, "OnCellClick", New SWF.DataGridViewCellEventArgs(dg.Columns(coluna).Index, linha))
    End Sub

    ''' <summary>Clicks the row of a grid's first column whose text is this.</summary>
    Private Shared Sub Escolhe(f As SWF.Control, grelha As String, texto As String)
        Dim dg = Ctl(Of SWF.DataGridView)(f, grelha)
        Celula(dg, dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = texto).Index, dg.Columns(0).Name)
    End Sub

    Private Shared Sub Enter(t As SWF.TextBox, texto As String)
        t.Text = texto
        Invoca(t, "OnKeyDown", New SWF.KeyEventArgs(SWF.Keys.Enter))
    End Sub

    Private Shared Function Grelha(f As SWF.Control, nome As String, ParamArray colunas As Integer()) As List(Of String)
        Return Ctl(Of SWF.DataGridView)(f, nome).Rows.Cast(Of SWF.DataGridViewRow).
            Select(Function(r) String.Join("|", colunas.Select(Function(c) CStr(If(r.Cells(c).Value, ""))))).ToList()
    End Function

    ''' <summary>The message box showing this text (it must be there), answered.</summary>
    Private Shared Function Mensagem(texto As String, Optional resposta As Gizmox.WebGUI.Forms.DialogResult = Gizmox.WebGUI.Forms.DialogResult.OK) As String
        Dim m = SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().LastOrDefault(Function(x) x.Message.Contains(texto))
        Assert.True(m IsNot Nothing, "Falta a mensagem '" & texto & "'; há: " & String.Join(" | ", Mensagens()))
        m.Press(resposta)
        Return m.Message
    End Function

    Private Shared Function Mensagens() As List(Of String)
        Return SWF.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().Select(Function(x) x.Message).ToList()
    End Function

    Private Shared Function Valor(sql As String, ParamArray p As Object()) As String
        Return CStr(If(BaseDados.Escalar(sql, p), ""))
    End Function

    ''' <summary>The domains' panels of the screen (Pro or Sybenia), by the domain's name.</summary>
    Private Shared Function Dominio(Of T As SWF.Control)(ecra As SWF.Control, nome As String) As T
        Return Ctl(Of SWF.FlowLayoutPanel)(ecra, "pnlControls").Controls.OfType(Of T)().Single(Function(x) Ctl(Of SWF.Label)(x, "lblDominio").Text = nome)
    End Function

    ''' <summary>Types the weights, one Enter each, in the weight popup opened on a domain's row.</summary>
    Private Shared Sub Pesos(Of T As SWF.Form)(dominio As SWF.Control, linha As Integer, ParamArray pesos As String())
        Celula(Ctl(Of SWF.DataGridView)(dominio, "DGInstrumentosDeAvaliacao"), linha, "dgtPeso")
        Dim j = Aberta(Of T)()
        For Each p In pesos
            Enter(Ctl(Of SWF.TextBox)(j, "txtPeso"), p)
        Next
        j.Close()
    End Sub

    ''' <summary>Ticks instruments of the professional level in the picker opened by a domain's "+".</summary>
    Private Shared Sub Instrumentos(dominio As SWF.Control, ParamArray nomes As String())
        Clica(dominio, "btnAdd")
        Dim j = Aberta(Of JSelecionarInstrumentosDeAvaliacaoPro)()
        For Each i In j.lvpesos.Items.Cast(Of GListViewItem)().Where(Function(x) nomes.Contains(x.Text))
            i.Checked = True
        Next
        Invoca(j.lvpesos, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
    End Sub

    Private Shared Function Modulo(ecra As SWF.Control, disciplina As String, codigo As String) As SWF.Control
        Escolhe(ecra, "DGAnoDisciplina", " » " & disciplina)
        Dim dg = Ctl(Of SWF.DataGridView)(ecra, "DGModulo")
        Celula(dg, dg.Rows.Cast(Of SWF.DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value).StartsWith(codigo & " » ")).Index, dg.Columns(0).Name)
        Return ecra
    End Function

    <Fact>
    Public Sub OsInstrumentosEOsPesosDeUmDominioDeUmModuloSaoGravados()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)()
        Assert.Equal({" » Português", " » Matemática"}, Grelha(ecra, "DGAnoDisciplina", 0))
        Modulo(ecra, "Português", "P2")
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        d.txtPesoDminio.Text = "60"
        Instrumentos(d, "Teste", "Trabalho")
        Pesos(Of JInserirPesosEspecial)(d, 0, "70", "30")
        Assert.Equal({"Teste|70% (42,00%)", "Trabalho|30% (18,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Clica(ecra, "btnGuardar")
        Assert.Empty(Mensagens())

        ApplicationHelper.Inicia(1) : Sessao()
        ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P2")
        d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        Assert.Equal("60", d.txtPesoDminio.Text)
        Assert.Equal({"Teste|70% (42,00%)", "Trabalho|30% (18,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Assert.Empty(Grelha(Modulo(ecra, "Português", "P1"), "DGInstrumentosDeAvaliacao", 0))
    End Sub

    <Fact>
    Public Sub GravarAvisaQuandoOsInstrumentosNaoEsgotamOs100PorCentoDoDominio()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Matemática", "A1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Atitudes")
        d.txtPesoDminio.Text = "20"
        Instrumentos(d, "Teste")
        Pesos(Of JInserirPesosEspecial)(d, 0, "80")
        Clica(ecra, "btnGuardar")
        Mensagem("Há dominios para os quais não foram esgotados os 100% da avaliação")
        Assert.Equal("20|Teste|80", Valor("SELECT printf('%g|%s|%g', d.Peso, i.Instrumento, p.Peso) FROM DominiosCriteriosSemestre d JOIN InstrumentosCriteriosSemestre i ON i.FK_DominioCriterio = d.PK_DominioCriterio " &
                                          "JOIN PesoInstrumentoCriterioSemestre p ON p.FK_InstrumentoCriterio = i.PK_InstrumentoCriterio"))
    End Sub

    <Fact>
    Public Sub OsCriteriosDeUmModuloSaoCopiadosParaOutros()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioPro)(ecra, "Conhecimentos")
        d.txtPesoDminio.Text = "100"
        Instrumentos(d, "Teste")
        Pesos(Of JInserirPesosEspecial)(d, 0, "100")
        Clica(ecra, "btnCopiar")
        Dim j = Aberta(Of JCopiarParaPro)()
        Dim itens = j.lvAnosDisciplinas.Items.Cast(Of GListViewItem).ToList()
        Assert.Equal({"» Português  Técnico de Informática - Módulo: P2 » Português 2", "» Matemática  Técnico de Informática - Módulo: A1 » Matemática A1"}, itens.Select(Function(x) x.Text))
        itens(1).Checked = True
        Invoca(j.lvAnosDisciplinas, "OnClick", EventArgs.Empty)
        Clica(j, "btnGravar")
        d = Dominio(Of ConfigurarCriteriosDominioPro)(Modulo(ecra, "Matemática", "A1"), "Conhecimentos")
        Assert.Equal("100", d.txtPesoDminio.Text)
        Assert.Equal({"Teste|100% (100,00%)"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Assert.Empty(Grelha(Modulo(ecra, "Português", "P2"), "DGInstrumentosDeAvaliacao", 0))
    End Sub

    <Fact>
    Public Sub OsObjetivosDeAprendizagemDeUmaCompetenciaSaoGravados()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)(), "Português", "P1")
        Dim d = Dominio(Of ConfigurarCriteriosDominioSybenia)(ecra, "Conhecimentos")
        Clica(d, "btnAdd")
        Mensagem("Tem que introduzir o peso do dominio.")
        d.txtPesoDminio.Text = "40"
        Clica(d, "btnAdd") : Clica(d, "btnAdd")
        Dim dg = Ctl(Of SWF.DataGridView)(d, "DGInstrumentosDeAvaliacao")
        dg.Rows(0).Cells("dgtNum").Value = "Interpretar textos"
        dg.Rows(1).Cells("dgtNum").Value = "Redigir relatórios"
        Pesos(Of JInserirPesosEspecialSybenia)(d, 0, "10", "30")
        Assert.Equal({"Interpretar textos|10,00%", "Redigir relatórios|30,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Clica(ecra, "btnGuardar")
        Assert.Empty(Mensagens())

        ApplicationHelper.Inicia(1) : Sessao()
        d = Dominio(Of ConfigurarCriteriosDominioSybenia)(Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)(), "Português", "P1"), "Conhecimentos")
        Assert.Equal("40", d.txtPesoDminio.Text)
        Assert.Equal({"Interpretar textos|10,00%", "Redigir relatórios|30,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
        Assert.Equal("25|75", Valor("SELECT GROUP_CONCAT(printf('%g', Peso), '|') FROM (SELECT Peso FROM PesoInstrumentoCriterioSemestre ORDER BY Peso)"))
    End Sub

    <Fact>
    Public Sub OsDominiosDaOfertaSaoCriadosEApagados()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)()
        Clica(ecra, "btDominios")
        Dim j = Aberta(Of JConfigDominiosSybenia)()
        Assert.Equal({"1|C|Conhecimentos|False", "2|A|Atitudes|False"}, Grelha(j, "DG", 0, 1, 2, 3))
        Clica(j, "BtNovo")
        j.txtOrdem.Text = "2" : j.txtAbrev.Text = "P" : j.txtDesignacao.Text = "Projeto" : j.ckbGlobal.Checked = True
        Clica(j, "BtGravar")
        Mensagem("Numero de ordem já em uso.")
        j.txtOrdem.Text = "3"
        Clica(j, "BtGravar")
        Assert.Equal({"1|C|Conhecimentos|False", "2|A|Atitudes|False", "3|P|Projeto|True"}, Grelha(j, "DG", 0, 1, 2, 3))
        Celula(j.DG, 1, "dgtOrdem")
        Clica(j, "BtApagar")
        Mensagem("Deseja apagar o dominio selecionado?", Gizmox.WebGUI.Forms.DialogResult.Yes)
        j.Close()
        Assert.Equal({"Conhecimentos", "Projeto"}, Ctl(Of SWF.FlowLayoutPanel)(ecra, "pnlControls").Controls.OfType(Of ConfigurarCriteriosDominioSybenia).Select(Function(x) x.lblDominio.Text))
    End Sub

    <Fact>
    Public Sub OsNiveisDeDesempenhoTemValoresDeReferencia()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)()
        Clica(ecra, "btNiveis")
        Dim j = Aberta(Of JNiveisDesempenho)()
        Clica(j, "btCriar")
        j.DG.Rows(0).Cells("dgtNiveis").Value = "Muito bom"
        j.DG.Rows(0).Cells("ckbPositivo").Value = True
        Celula(j.DG, 0, "dgtReferencia")
        Dim notas = Aberta(Of JNotasSybeniaNiveis)()
        Clica(notas, "btSave")
        Mensagem("Tem que escolher pelo menos uma nota.")
        Ctl(Of SWF.CheckBox)(notas, "ckb18").Checked = True
        Ctl(Of SWF.CheckBox)(notas, "ckb20").Checked = True
        Clica(notas, "btSave")
        Assert.Equal("[18-20]", CStr(j.DG.Rows(0).Cells("dgtReferencia").Value))
        Clica(j, "btSave")
        Assert.False(j.Visible)

        Clica(ecra, "btNiveis")
        j = Aberta(Of JNiveisDesempenho)()
        Assert.Equal({"Muito bom|[18-20]|True"}, Grelha(j, "DG", 0, 1, 2))
        Celula(j.DG, 0, "dgtReferencia")
        Assert.Equal({"ckb18", "ckb19", "ckb20"}, Aberta(Of JNotasSybeniaNiveis)().Controls.Cast(Of SWF.Control).SelectMany(Function(p) p.Controls.OfType(Of SWF.CheckBox)).Where(Function(c) c.Checked).Select(Function(c) c.Name).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub OModeloDosCriteriosEExportadoEUmPreenchidoImportado()
        Ambiente.Novo() : Oferta(uc:=True) : Sessao()
        Dim ecra = Abre(Of ConfigurarCriteriosDisciplinaPeriodoSybenia)()
        Clica(ecra, "btImp")
        Dim j = Aberta(Of JImpCriteriosSybenia)()
        j.txtNumObj.Text = "1"
        Clica(j, "btModelo")
        Dim ficheiro = Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length)
        Assert.EndsWith("modelo.xlsx", ficheiro)
        Dim dt As DataTable
        Using f = IO.File.OpenRead(ficheiro)
            dt = i9.ExcelManager.Extensions.ExportFirstSheetToDataTable(f, False)
        End Using
        Assert.Equal({"Disciplina|Módulo|Domínio|Peso do domínio (%)|Objetivo de aprendizagem|Peso na nota final (%)",
                      "Português|P1 » Português 1|Conhecimentos|||", "Português|P1 » Português 1|Atitudes|||",
                      "Português|P2 » Português 2|Conhecimentos|||", "Português|P2 » Português 2|Atitudes|||",
                      "Matemática|A1 » Matemática A1|Conhecimentos|||", "Matemática|A1 » Matemática A1|Atitudes|||"},
                     dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", Enumerable.Range(0, 6).Select(Function(c) CStr(r(c))))))
        dt.Rows(1)(3) = "60" : dt.Rows(1)(4) = "Interpretar textos" : dt.Rows(1)(5) = "45"
        dt.Rows.Add("Português", "P1 » Português 1", "Conhecimentos", "", "Redigir relatórios", "15")
        Dim preenchido = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        IO.File.WriteAllBytes(preenchido, i9.ExcelManager.Extensions.ExportToNewXLSXByteArrayExcel(dt, True, ""))
        Gizmox.WebGUI.Forms.OpenFileDialog.Chooser = Function(dialogo) preenchido
        Try
            Clica(j, "btImp")
        Finally
            Gizmox.WebGUI.Forms.OpenFileDialog.Chooser = Nothing
        End Try
        Mensagem("Importação concluída.")
        Dim d = Dominio(Of ConfigurarCriteriosDominioSybenia)(Modulo(ecra, "Português", "P1"), "Conhecimentos")
        Assert.Equal("60", d.txtPesoDminio.Text)
        Assert.Equal({"Interpretar textos|45,00%", "Redigir relatórios|15,00%"}, Grelha(d, "DGInstrumentosDeAvaliacao", 0, 1))
    End Sub

    <Fact>
    Public Sub OEB208ImprimeOsCriteriosDoModuloParaUmFicheiro()
        Ambiente.Novo() : Oferta() : Sessao()
        Dim linhas = Criterios.Get(1, 0, -999999, AppItem.Profissional)
        For Each c In linhas.Where(Function(x) x.IDModulo <> 3)
            c.Dominios(0).Peso = 40
            c.Dominios(0).Instrumentos.Add(New InstrumentosCriteriosSemestre With {.CodigoIntrumento = "1", .Instrumento = "Teste do módulo " & c.IDModulo,
                                           .Pesos = New List(Of PesoIntrumentoPeridoSemestre) From {New PesoIntrumentoPeridoSemestre With {.Periodo = 1, .Peso = 100}}})
        Next
        Criterios.Save(linhas, "admin")
        Dim ecra = Modulo(Abre(Of ConfigurarCriteriosDisciplinaPeriodoPro)(), "Português", "P2")
        Botao(ecra, "EB208").PerformClick()
        Dim pdf = TextoDoPdf(Mensagem("O ficheiro foi gravado em ").Substring("O ficheiro foi gravado em ".Length))
        Assert.Contains("CRITÉRIOS DE AVALIAÇÃO", pdf)
        Assert.Contains("Português P2 » Português 2 Conhecimentos 40% Teste do módulo 2 100% 40%", pdf)
        Assert.DoesNotContain("Teste do módulo 1", pdf)
    End Sub

End Class
