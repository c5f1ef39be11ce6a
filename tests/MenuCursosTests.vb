Imports EnsinoBasico

Public Class MenuCursosTests

    ''' <summary>
    ''' A secondary course (2 classes, 3 students), a CEF course (1 class, 1 student), a course with no class and a
    ''' professional offer (classes 2024 to 2026, 4 students in this year's). Teacher 1 (dc) directs the CEF course,
    ''' teacher 2 (dcp) the professional one.
    ''' </summary>
    Private Sub Cursos()
        ' The usernames dc and dcp are the ones the director sessions log in as further down.
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (1, 'Ana', 'dc'), (2, 'Rui', 'dcp')")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 5, 'Ciências', 'DL 55 - Ciências')")
        ' Cozinha has start and end years 2025 and 2026 instead of a decree. It is listed under
        ' its name as 'Cozinha (Tipo 2) (2025/2027)'.
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, AnoLectivoInicio, AnoLectivoFim) VALUES (2, 1, 16, 'Cozinha', 2025, 2026)")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (3, 1, 5, 'Artes', 'DL 55 - Artes')")
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome) VALUES (4, 1, 46, 'Técnico de Informática')")
        ' Class 3 is from 2025, so Ciências counts only its two 2026 classes and their students.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, AnoLectivo, Nome) VALUES (1, 1, 1, 2026, '10A'), (2, 1, 1, 2026, '11A'), (3, 1, 1, 2025, '10A'), (4, 1, 2, 2026, 'CEF1')")
        Sql("INSERT INTO OfertaCurso (PK_OfertaCurso, FK_Curso) VALUES (1, 4)")
        ' There is one professional class per year of the offer, Ano 1 to 3. Only TI3 belongs to
        ' 2026, and it is the one named on the course line.
        Sql("INSERT INTO Turma (PK_Turma, FK_Escola, FK_Curso, FK_OfertaCurso, AnoLectivo, Ano, Nome) VALUES (10, 1, 4, 1, 2024, 1, 'TI1'), (11, 1, 4, 1, 2025, 2, 'TI2'), (12, 1, 4, 1, 2026, 3, 'TI3')")
        Sql("INSERT INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (2, 1, 2026), (4, 2, 2026)")
        ' By the counts asserted below, Matricula gives a class that many students: Ciências has 2
        ' + 1 = 3 (the 5 in the 2025 class are left out), Cozinha has 1 and TI3 has 4.
        Matricula(1, 2) : Matricula(2, 1) : Matricula(3, 5) : Matricula(4, 1) : Matricula(12, 4)
    End Sub

    ''' <summary>
    ''' Returns one string per row: first column, class count and student count, joined by '|'.
    ''' </summary>
    Private Function Linhas(ecra As MenuCursos) As List(Of String)
        Return ecra.dgCursos.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Select(Function(r) $"{r.Cells(0).Value}|{r.Cells(1).Value}|{r.Cells(2).Value}").ToList()
    End Function

    <Fact>
    Public Sub OProgramaArrancaComOEcraDosCursos()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Using janela As New Inovar.App.JanelaPrincipal()
            janela.Show()
            ' DoEvents lets the shown window process pending messages before its controls are
            ' inspected. Using disposes the window afterwards.
            System.Windows.Forms.Application.DoEvents()
            Dim ecra = janela.Controls.OfType(Of MenuCursos).Single()
            Assert.Contains(MenuCursos.MENU_NAME, janela.Text)
            ' There are four rows, one per course, including Artes, which has no class.
            Assert.Equal(4, ecra.dgCursos.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ListaOsCursosRegularesPrimeiroComTurmasEAlunos()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ecra = Mostra(New MenuCursos())
        ' Regular courses come first and show their decree, with Artes before Ciências. A course
        ' without classes still gets a row, with 0|0.
        Assert.Equal({"DL 55 - Artes|0|0", "DL 55 - Ciências|2|3", "Cozinha (Tipo 2) (2025/2027)|1|1", "Técnico de Informática (2024/2027) » TI3|1|4"}, Linhas(ecra))
    End Sub

    <Fact>
    Public Sub UmDiretorDeCursoSoVeOsCursosQueDirige()
        Ambiente.Novo()
        Cursos()
        ' Roles are passed as one comma-separated string together with the username. dc directs
        ' only Cozinha in 2026.
        Sessao("Professor,DirectorCurso", "dc")
        Assert.Equal({"Cozinha (Tipo 2) (2025/2027)|1|1"}, Linhas(Mostra(New MenuCursos())))

        ' The session is switched inside the same test, and a new MenuCursos is built so that it
        ' reads the new session.
        Sessao("Professor,DirectorCursoProfissional", "dcp")
        Assert.Equal({"Técnico de Informática (2024/2027) » TI3|1|4"}, Linhas(Mostra(New MenuCursos())))
    End Sub

    <Fact>
    Public Sub OsServicosVeemTodosOsCursosEUmProfessorNenhum()
        Ambiente.Novo()
        Cursos()
        Sessao("Servicos")
        Assert.Equal(4, Mostra(New MenuCursos()).dgCursos.Rows.Count)

        ' A teacher with no direction and no module sees an empty list.
        Sessao("Professor", "professor")
        Assert.Equal(0, Mostra(New MenuCursos()).dgCursos.Rows.Count)
    End Sub

    <Fact>
    Public Sub UmProfessorVeAOfertaProfissionalDaTurmaEmQueTemUmModulo()
        Ambiente.Novo()
        Cursos()
        ' These rows link teacher 3 to class TI3 through a module distribution of the offer's
        ' curricular plan. With no director role, this link is what the asserted row rests on.
        Sql("INSERT INTO Professor (PK_Professor, Nome, Username) VALUES (3, 'Eva', 'prof')")
        Sql("INSERT INTO ProfMatrizCurricular (PK_MatrizCurricular, FK_Curso, FK_Disciplina) VALUES (1, 4, 578)")
        Sql("INSERT INTO ProfModulo (PK_Modulo, FK_Disciplina, Codigo, Designacao) VALUES (1, 578, 'P1', 'Português 1')")
        Sql("INSERT INTO ProfOfertaCurricular (PK_OfertaCurricular, FK_Turma, FK_MatrizCurricular) VALUES (1, 12, 1)")
        Sql("INSERT INTO ProfDistribuicaoModulo (PK_DistribuicaoModulo, FK_OfertaCurricular, FK_Modulo) VALUES (1, 1, 1)")
        Sql("INSERT INTO ProfProfessorModulo (FK_DistribuicaoModulo, FK_Professor) VALUES (1, 3)")
        Sessao("Professor", "prof")
        Assert.Equal({"Técnico de Informática (2024/2027) » TI3|1|4"}, Linhas(Mostra(New MenuCursos())))
    End Sub

    ''' <summary>
    ''' Records each click message it receives as a string, so their order and fields can be
    ''' asserted. Identity comes from the current session.
    ''' </summary>
    Private Class Ouvinte
        Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoCEF.ClicouNoCurso), InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoProfissional.ClicouNoCurso)
        Public Recebidas As New List(Of String)
        Public ReadOnly Property Identity As String Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoCEF.ClicouNoCurso).Identity, InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoProfissional.ClicouNoCurso).Identity
            Get
                Return SessionHelper.GetFromSession().SessionId
            End Get
        End Property
        Public Sub React(m As Msg.MenuCursoCEF.ClicouNoCurso) Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoCEF.ClicouNoCurso).React
            Recebidas.Add("CEF " & m.PK_Curso & " " & m.PK_NivelEnsino)
        End Sub
        Public Sub React(m As Msg.MenuCursoProfissional.ClicouNoCurso) Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoProfissional.ClicouNoCurso).React
            Recebidas.Add($"Profissional {m.PK_Curso} {m.PK_Turma1} {m.PK_Turma2} {m.PK_Turma3} {m.AnoLectivo}")
        End Sub
    End Class

    <Fact>
    Public Sub SelecionarUmCursoAvisaOPainelDoSeuTipo()
        Ambiente.Novo()
        Cursos()
        Sessao()
        Dim ouvinte As New Ouvinte
        ' The listener is registered before the screen is built, so no message sent while rows are
        ' selected is missed.
        InovarMais.Core.Bus.Register(Of Msg.MenuCursoCEF.ClicouNoCurso)(ouvinte)
        InovarMais.Core.Bus.Register(Of Msg.MenuCursoProfissional.ClicouNoCurso)(ouvinte)
        Dim ecra = Mostra(New MenuCursos())
        ' The current cell moves through rows 1 to 3. The regular course on row 1 sends neither
        ' message, Cozinha sends CEF with course 2 and level 16, and the professional line sends
        ' its three classes and 2024, the first class's year.
        ecra.dgCursos.CurrentCell = ecra.dgCursos.Rows(1).Cells(0)
        ecra.dgCursos.CurrentCell = ecra.dgCursos.Rows(2).Cells(0)
        ecra.dgCursos.CurrentCell = ecra.dgCursos.Rows(3).Cells(0)
        Assert.Equal({"CEF 2 16", "Profissional 4 10 11 12 2024"}, ouvinte.Recebidas)
    End Sub

End Class
