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
        dg.BeginEdit(False)
        dg(c, linha).Value = valor
        dg.EndEdit()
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
            "(3, 'Cozinha e Pastelaria', 'CozPas', 'CP', 1), (4, 'Inglês', 'Ing', 'ING', 1)")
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

End Class
