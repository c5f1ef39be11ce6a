Imports InovarDal

Namespace InovarServices.EnsinoBasico

    ''' <summary>Adds subjects to a course's matrix.</summary>
    Friend Module Matrizes
        ''' <summary>
        ''' Adds the subject (in the option group) to the course's matrix after its last subject, with a distribution
        ''' for each year of the course's level: the hours and order of the official course's matrix where it has the
        ''' subject, else none. Returns its key (the existing one when the course already has it).
        ''' </summary>
        Public Function InsereDisciplina(pkCurso As Integer, pkDisciplina As Integer, pkGrupo As Integer, tipoAvaliacao As Integer, categoria As String, subCategoria As String) As Integer
            Dim existente = BaseDados.Escalar("SELECT PK_MatrizCurricular FROM MatrizCurricular WHERE FK_Curso = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2", pkCurso, pkDisciplina, pkGrupo)
            If existente IsNot Nothing Then Return CInt(existente)
            Dim oficial = BaseDados.Consulta("SELECT PK_MatrizCursoOficial, Ordem FROM MatrizCursoOficial WHERE FK_CursoOficial = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2",
                                             CurriculosService.CursoOficialDe(pkCurso), pkDisciplina, pkGrupo)
            Dim ordem = If(oficial.Rows.Count > 0, CInt(oficial.Rows(0)(1)), CInt(BaseDados.Escalar("SELECT IFNULL(MAX(Ordem), 0) + 1 FROM MatrizCurricular WHERE FK_Curso = @p0", pkCurso)))
            Dim pk = BaseDados.Insere(
                "INSERT INTO MatrizCurricular (FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Ordem, NomeReduzido, Sigla, FK_TipoAvaliacao, Categoria, SubCategoria) " &
                "SELECT @p0, PK_Disciplina, @p2, @p3, NomeReduzido, Sigla, @p4, @p5, @p6 FROM Disciplina WHERE PK_Disciplina = @p1",
                pkCurso, pkDisciplina, pkGrupo, ordem, tipoAvaliacao, If(categoria, ""), If(subCategoria, ""))
            For Each ano In AnosDoNivel(NivelDoCurso(pkCurso))
                Dim horas = If(oficial.Rows.Count = 0, 0, BaseDados.Escalar("SELECT CargaHoraria FROM DistribuicaoCursoOficial WHERE FK_MatrizCursoOficial = @p0 AND FK_NomeAnoEscolar = @p1",
                                                                            oficial.Rows(0)(0), ano.PK_NomeAnoEscolar))
                BaseDados.Executa("INSERT INTO DistribuicaoCurricular (FK_MatrizCurricular, FK_NomeAnoEscolar, CargaHoraria) VALUES (@p0, @p1, @p2)", pk, ano.PK_NomeAnoEscolar, If(horas, 0))
            Next
            Return pk
        End Function
    End Module

End Namespace

Namespace InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO

    ''' <summary>A subject (in an option group) of a course's matrix.</summary>
    Public Class MatrizCurso
        Public Property PK_Disciplina As Integer
        Public Property PK_GrupoOpcaoDisciplinar As Integer
        Public Property NomeExtenso As String
        Public Property GrupoOpcaoDisciplinar As String
    End Class

    ''' <summary>A matrix subject's settings and its hours per distribution (key, hours).</summary>
    Public Class MatrizDetalhadaCurso
        Inherits MatrizCurso
        Public Property PK_MatrizCurricular As Integer
        Public Property Ordem As Integer
        Public Property MostraDisciplinaNaPauta As Boolean
        Public Property MostraEmRegistosAvaliacao As Boolean
        Public Property TipoAvaliacao As Integer
        Public Property DistribuicaoDisciplinar As IEnumerable(Of Tuple(Of Integer, Double)) = New List(Of Tuple(Of Integer, Double))
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico.MatrizCurricular.Curso

    ''' <summary>A course's curricular matrix: the subjects it may take, adds, and their details and hours.</summary>
    Public Class Service
        Private ReadOnly _utilizador As String
        Private ReadOnly _ip As String

        ''' <summary>An assessment type of a distribution.</summary>
        Public Class DistribuicaoCurricular
            Public Property Id As Integer
            Public Property TipoAvaliacaoId As Integer
        End Class

        Public Sub New(utilizador As String, Optional ip As String = "")
            _utilizador = utilizador
            _ip = ip
        End Sub

        ''' <summary>
        ''' What the course may still take: each official or school subject, and each subject in an option group of an
        ''' official course of the course's level, that the matrix doesn't have yet; by name.
        ''' </summary>
        Public Function ListarDisciplinasPossiveisAdicionarAoCurso(pkCurso As Integer) As List(Of DTO.MatrizCurso)
            Return BaseDados.Consulta(
                "SELECT x.PK_Disciplina, x.Grupo, d.NomeExtenso, IFNULL(g.Designacao, '') FROM (" &
                "  SELECT PK_Disciplina, 0 AS Grupo FROM Disciplina WHERE Oficial = 1 OR FK_Escola = @p1 " &
                "  UNION SELECT mo.FK_Disciplina, mo.FK_GrupoOpcaoDisciplinar FROM MatrizCursoOficial mo JOIN CursoOficial o ON o.PK_CursoOficial = mo.FK_CursoOficial " &
                "        WHERE o.FK_NivelEnsino = (SELECT FK_NivelEnsino FROM Curso WHERE PK_Curso = @p0)) x " &
                "JOIN Disciplina d ON d.PK_Disciplina = x.PK_Disciplina LEFT JOIN GrupoOpcaoDisciplinar g ON g.PK_GrupoOpcaoDisciplinar = x.Grupo " &
                "WHERE NOT EXISTS (SELECT 1 FROM MatrizCurricular m WHERE m.FK_Curso = @p0 AND m.FK_Disciplina = x.PK_Disciplina AND m.FK_GrupoOpcaoDisciplinar = x.Grupo) " &
                "ORDER BY d.NomeExtenso, x.Grupo", pkCurso, Escola()).Rows.Cast(Of DataRow).
                Select(Function(r) New DTO.MatrizCurso With {.PK_Disciplina = CInt(r(0)), .PK_GrupoOpcaoDisciplinar = CInt(r(1)), .NomeExtenso = CStr(r(2)), .GrupoOpcaoDisciplinar = CStr(r(3))}).ToList()
        End Function

        ''' <summary>Adds the subjects to the course's matrix, in the component and sub-component given.</summary>
        Public Sub GravarNovasDisciplinasNoCurso(disciplinas As IEnumerable(Of DTO.MatrizCurso), pkCurso As Integer, tipoAvaliacao As TipoAvaliacao?, componente As String, subCategoria As String)
            For Each d In disciplinas
                InsereDisciplina(pkCurso, d.PK_Disciplina, d.PK_GrupoOpcaoDisciplinar, If(tipoAvaliacao.HasValue, CInt(tipoAvaliacao.Value), 0), componente, subCategoria)
            Next
            LogCurriculos.Regista(_utilizador, _ip, "Inseriu as disciplinas {1} no curso {0}", pkCurso, String.Join(",", disciplinas.Select(Function(x) x.PK_Disciplina)))
        End Sub

        ''' <summary>Saves each subject's order, grade-sheet flags and assessment type, and the hours of its distributions.</summary>
        Public Sub GravarDetalhesDaMatrizDoCurso(matriz As IEnumerable(Of DTO.MatrizDetalhadaCurso), pkCurso As Integer, anoLectivo As Integer)
            For Each m In matriz
                BaseDados.Executa("UPDATE MatrizCurricular SET Ordem = @p2, MostraDisciplinaNaPauta = @p3, MostraEmRegistosAvaliacao = @p4, FK_TipoAvaliacao = @p5 WHERE PK_MatrizCurricular = @p0 AND FK_Curso = @p1",
                                  m.PK_MatrizCurricular, pkCurso, m.Ordem, m.MostraDisciplinaNaPauta, m.MostraEmRegistosAvaliacao, m.TipoAvaliacao)
                For Each d In m.DistribuicaoDisciplinar.Where(Function(x) x.Item1 > 0)
                    BaseDados.Executa("UPDATE DistribuicaoCurricular SET CargaHoraria = @p2 WHERE PK_DistribuicaoCurricular = @p0 AND FK_MatrizCurricular = @p1", d.Item1, m.PK_MatrizCurricular, d.Item2)
                Next
            Next
            LogCurriculos.Regista(_utilizador, _ip, "Gravou a matriz do curso {0} em {1}", pkCurso, anoLectivo)
        End Sub

        Public Sub GravarDistribuicoesCurriculares(distribuicoes As IEnumerable(Of DistribuicaoCurricular))
            For Each d In distribuicoes
                BaseDados.Executa("UPDATE DistribuicaoCurricular SET FK_TipoAvaliacao = @p1 WHERE PK_DistribuicaoCurricular = @p0", d.Id, d.TipoAvaliacaoId)
            Next
            LogCurriculos.Regista(_utilizador, _ip, "Gravou o tipo de avaliação das distribuições {0}", String.Join(",", distribuicoes.Select(Function(x) x.Id)))
        End Sub
    End Class

End Namespace
