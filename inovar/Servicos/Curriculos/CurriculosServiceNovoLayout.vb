Imports InovarDal
Imports InovarDal.DALENSINOBASICO
Imports InovarServices.DALDTOs

Namespace InovarServices.EnsinoBasico

    Partial Public Class CurriculosServiceNovoLayout
        Inherits CurriculosService

        ''' <summary>A subject of a degree course in one of its years, with its assessment type.</summary>
        Public Class MatrizCurricularLicenciatura
            ''' <summary>
            ''' Key of the DistribuicaoCurricular row, so each instance is one subject in one year
            ''' and semester, not one subject of the matrix.
            ''' </summary>
            Public Property DistribuicaoCurricularId As Integer
            Public Property Disciplina As String
            ''' <summary>
            ''' Holds the year's Designacao text, while the rows come sorted by the year's Ano
            ''' column, so this text need not sort in the same order.
            ''' </summary>
            Public Property Ano As String
            Public Property Semestre As Integer
            Public Property Tipo As String
            Public Property Caracteristicas As String
            Public Property CargaHoraria As Double
            Public Property ECTS As Double
            Public Property TipoAvaliacaoId As Integer
        End Class

        ''' <summary>The years of study of a teaching level (only the one given, when not 0).</summary>
        Public Function DaListaAnosNivelEnsino(pkNivelEnsino As Integer, pkNomeAnoEscolar As Integer) As List(Of DTONomeAnoEscolar)
            ' A pkNomeAnoEscolar of 0 keeps every year of the level; any other value keeps only
            ' that year, giving an empty list if the level lacks it.
            Return AnosDoNivel(pkNivelEnsino).Where(Function(a) pkNomeAnoEscolar = 0 OrElse a.PK_NomeAnoEscolar = pkNomeAnoEscolar).ToList()
        End Function

        ''' <summary>
        ''' The CEF course's subjects with their hours in its years: a one-year course's year is the second column.
        ''' With usaUFCDs, a subject that has modules takes its hours (per year and total) from them.
        ''' </summary>
        Public Function DaListaDisciplinasECargaHorariaCEF(pkCurso As Integer, usaUFCDs As Boolean) As List(Of DTODisciplinasTurmasCEF)
            ' The first two years of the course's level map to the DTO's two year columns, and any
            ' further years are left out.
            Dim anos = AnosDoNivel(NivelDoCurso(pkCurso)).Select(Function(a) a.PK_NomeAnoEscolar).ToList()
            ' With two or more years, ano1 is the first; with one or none it is 0, which matches
            ' no distribution and leaves the first-year fields at their defaults.
            Dim ano1 = If(anos.Count > 1, anos(0), 0)
            ' Example: years [10, 11, 12] give ano1 = 10 and ano2 = 11; years [9] give ano1 = 0
            ' and ano2 = 9; no years give 0 for both.
            Dim ano2 = If(anos.Count > 1, anos(1), If(anos.Count = 1, anos(0), 0))
            ' All of the course's distributions are read once and matched to each subject in
            ' memory, so the loop does not query per subject.
            Dim distribuicoes = BaseDados.Consulta("SELECT dc.FK_MatrizCurricular, dc.FK_NomeAnoEscolar, dc.PK_DistribuicaoCurricular, dc.CargaHoraria FROM DistribuicaoCurricular dc " &
                                                   "JOIN MatrizCurricular m ON m.PK_MatrizCurricular = dc.FK_MatrizCurricular WHERE m.FK_Curso = @p0", pkCurso).Rows.Cast(Of DataRow).ToList()
            ' The LEFT JOIN keeps modules with no distribution as a row with a null year and null
            ' sum, so such a subject still counts as having modules.
            Dim modulos = BaseDados.Consulta("SELECT mm.FK_MatrizCurricular, dm.FK_NomeAnoEscolar, SUM(dm.CargaHoraria) FROM MatrizModuloVocacional mm JOIN MatrizCurricular m ON m.PK_MatrizCurricular = mm.FK_MatrizCurricular " &
                                             "LEFT JOIN DistribuicaoModulo dm ON dm.FK_MatrizModuloVocacional = mm.PK_MatrizModuloVocacional WHERE m.FK_Curso = @p0 " &
                                             "GROUP BY mm.FK_MatrizCurricular, dm.FK_NomeAnoEscolar", pkCurso).Rows.Cast(Of DataRow).ToList()
            Dim res As New List(Of DTODisciplinasTurmasCEF)
            For Each r As DataRow In BaseDados.Consulta(
                    "SELECT m.PK_MatrizCurricular, m.FK_Disciplina, m.FK_GrupoOpcaoDisciplinar, d.NomeExtenso, m.MostraDisciplinaNaPauta, m.MostraEmRegistosAvaliacao, m.Ordem, m.FK_TipoAvaliacao, m.CargaHorariaTotal " &
                    "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.FK_Curso = @p0 ORDER BY m.Ordem, d.NomeExtenso", pkCurso).Rows
                Dim pk = CInt(r(0))
                Dim dto As New DTODisciplinasTurmasCEF With {.Pk_MatrizCurricular = pk, .Fk_Disciplina = CInt(r(1)), .Fk_GrupoOpcaoDisciplinar = CInt(r(2)), .NomeExtenso = CStr(r(3)),
                    .MostraDisciplinaNaPauta = CLng(r(4)) <> 0, .MostraEmRegistosAvaliacao = CLng(r(5)) <> 0, .Ordem = CInt(r(6)), .FK_TipoAvaliacao = CInt(r(7)), .CargaHorariaTotal = CDbl(r(8))}
                ' ToDictionary throws if a subject has two distributions for the same year.
                Dim dist = distribuicoes.Where(Function(x) CInt(x(0)) = pk).ToDictionary(Function(x) CInt(x(1)))
                Dim dr As DataRow = Nothing
                ' When no distribution exists for the year, the key and hours keep the DTO's
                ' defaults.
                If dist.TryGetValue(ano1, dr) Then dto.Pk_DistribuicaoCurricular1Ano = CInt(dr(2)) : dto.CargaHoraria1Ano = CDbl(dr(3))
                If dist.TryGetValue(ano2, dr) Then dto.Pk_DistribuicaoCurricular2Ano = CInt(dr(2)) : dto.CargaHoraria2Ano = CDbl(dr(3))
                Dim mods = modulos.Where(Function(x) CInt(x(0)) = pk).ToList()
                ' Without usaUFCDs, or for a subject with no modules, the hours come from the
                ' distributions and the matrix total.
                If usaUFCDs AndAlso mods.Any() Then
                    ' Sums one year's module rows, skipping rows with a null year. Example: rows
                    ' (10, 50), (11, 25), (null, null) give horas(10) = 50 and horas(11) = 25.
                    Dim horas = Function(ano As Integer) mods.Where(Function(x) Not TypeOf x(1) Is DBNull AndAlso CInt(x(1)) = ano).Sum(Function(x) CDbl(x(2)))
                    ' A year with no modules yields 0 here, replacing any hours the distribution
                    ' gave.
                    dto.CargaHoraria1Ano = horas(ano1)
                    dto.CargaHoraria2Ano = horas(ano2)
                    ' Counts every non-null sum, including years outside the two columns, so the
                    ' total can exceed the two yearly values; in the example above it is 75.
                    dto.CargaHorariaTotal = mods.Where(Function(x) Not TypeOf x(2) Is DBNull).Sum(Function(x) CDbl(x(2)))
                End If
                res.Add(dto)
            Next
            Return res
        End Function

        ''' <summary>A degree course's subjects, one row per year (and semester) they run in.</summary>
        Public Function DaListaDisciplinasECargaHorariaLicenciatura(pkCurso As Integer) As List(Of MatrizCurricularLicenciatura)
            ' One row per distribution, so a subject with no distribution is absent and a subject
            ' in several years or semesters appears once for each.
            Return BaseDados.Consulta(
                "SELECT dc.PK_DistribuicaoCurricular, d.NomeExtenso, a.Designacao, dc.Semestre, dc.Tipo, dc.Caracteristicas, dc.CargaHoraria, dc.ECTS, dc.FK_TipoAvaliacao " &
                "FROM DistribuicaoCurricular dc JOIN MatrizCurricular m ON m.PK_MatrizCurricular = dc.FK_MatrizCurricular JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                "JOIN NomeAnoEscolar a ON a.PK_NomeAnoEscolar = dc.FK_NomeAnoEscolar WHERE m.FK_Curso = @p0 ORDER BY a.Ano, dc.Semestre, m.Ordem, d.NomeExtenso", pkCurso).
                Rows.Cast(Of DataRow).Select(Function(r) New MatrizCurricularLicenciatura With {.DistribuicaoCurricularId = CInt(r(0)), .Disciplina = CStr(r(1)), .Ano = CStr(r(2)),
                    .Semestre = CInt(r(3)), .Tipo = CStr(r(4)), .Caracteristicas = CStr(r(5)), .CargaHoraria = CDbl(r(6)), .ECTS = CDbl(r(7)), .TipoAvaliacaoId = CInt(r(8))}).ToList()
        End Function

        ''' <summary>Every CEF component with its sub-categories for the course code (and those of every course).</summary>
        Public Function DaListaCategoriasESubCategoriasCEF(codigoInterno As Integer) As Dictionary(Of ComponenteCEF, List(Of String))
            ' Rows with Codigo_Interno 0 apply to every course, so they are merged with the given
            ' course's rows.
            Dim subs = BaseDados.Consulta("SELECT Componente, Designacao FROM SubCategoriaCEF WHERE Codigo_Interno IN (0, @p0) ORDER BY Designacao", codigoInterno).Rows.Cast(Of DataRow).ToList()
            Dim res As New Dictionary(Of ComponenteCEF, List(Of String))
            ' Every component gets an entry, an empty list when it has no sub-categories, so
            ' callers can index any component. Distinct drops a name present both in the shared
            ' rows and in the course's rows.
            For Each c As ComponenteCEF In [Enum].GetValues(GetType(ComponenteCEF))
                res(c) = subs.Where(Function(r) CInt(r(0)) = c).Select(Function(r) CStr(r(1))).Distinct().ToList()
            Next
            Return res
        End Function

        Public Function DaDisciplina(pkDisciplina As Integer) As DTODisciplinas
            Dim d = Disciplina.Le(pkDisciplina)
            Return New DTODisciplinas With {.PK_Disciplina = d.Pk_Disciplina, .NomeExtenso = d.NomeExtenso, .NomeReduzido = d.NomeReduzido, .Sigla = d.Sigla, .Oficial = d.Oficial}
        End Function

        ''' <summary>Whether another subject (official or of the school) has this name, whatever its case.</summary>
        Public Function VerificaNomeExtensoDisciplina(pkDisciplina As Integer, nomeExtenso As String) As Boolean
            ' The subject's own row is excluded so saving it unchanged is not a clash. Matching
            ' trims and lowercases both sides, so "Fisica " matches "FISICA". The parameters bind
            ' in order: @p0 key, @p1 name, @p2 school.
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM Disciplina WHERE PK_Disciplina <> @p0 AND (Oficial = 1 OR FK_Escola = @p2) AND LOWER(TRIM(NomeExtenso)) = LOWER(TRIM(@p1))",
                                          pkDisciplina, nomeExtenso, Escola())) > 0
        End Function

        ''' <summary>Creates (key 0) a subject of the school, or renames one; returns its key.</summary>
        Public Function GravaDisciplina(d As DTODisciplinas) As Integer
            If d.PK_Disciplina = 0 Then
                ' Key 0 always creates a non-official subject of the current school and returns
                ' the key Insere gives back.
                Return BaseDados.Insere("INSERT INTO Disciplina (NomeExtenso, NomeReduzido, Sigla, Oficial, FK_Escola) VALUES (@p0, @p1, @p2, 0, @p3)", d.NomeExtenso, d.NomeReduzido, d.Sigla, Escola())
            End If
            ' An official subject keeps its NomeExtenso; only its short name and acronym change.
            BaseDados.Executa("UPDATE Disciplina SET NomeExtenso = CASE WHEN Oficial = 1 THEN NomeExtenso ELSE @p1 END, NomeReduzido = @p2, Sigla = @p3 WHERE PK_Disciplina = @p0",
                              d.PK_Disciplina, d.NomeExtenso, d.NomeReduzido, d.Sigla)
            ' Returns the given key even when no row had it and nothing was updated.
            Return d.PK_Disciplina
        End Function

        Public Function DaMatrizCurricular(pkMatrizCurricular As Integer) As InovarDal.DALENSINOBASICO.MatrizCurricular
            Return InovarDal.DALENSINOBASICO.MatrizCurricular.Le(pkMatrizCurricular)
        End Function

        ''' <summary>The subject's total hours in the matrix (Key) and its name (Value).</summary>
        Public Function DaDisciplinaECargaTotalPelaMatrizCurricular(pkMatrizCurricular As Integer) As KeyValuePair(Of Double, String)
            Dim dt = BaseDados.Consulta("SELECT m.CargaHorariaTotal, d.NomeExtenso FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.PK_MatrizCurricular = @p0", pkMatrizCurricular)
            ' A matrix key with no row yields (0, "") rather than an error.
            If dt.Rows.Count = 0 Then Return New KeyValuePair(Of Double, String)(0, "")
            Return New KeyValuePair(Of Double, String)(CDbl(dt.Rows(0)(0)), CStr(dt.Rows(0)(1)))
        End Function

        ''' <summary>Activates (True) or deactivates the courses.</summary>
        Public Sub AlteraEstadoCursos(estados As Dictionary(Of Integer, Boolean), anoLectivo As Integer, utilizador As String, ip As String)
            ' Each course is updated by its own statement; a key with no course changes nothing
            ' and is still logged.
            For Each e In estados
                BaseDados.Executa("UPDATE Curso SET Activo = @p1 WHERE PK_Curso = @p0", e.Key, e.Value)
            Next
            ' One log entry lists every pair, e.g. {5: True, 7: False} is written as
            ' "5=True,7=False".
            LogCurriculos.Regista(utilizador, ip, "Alterou o estado dos cursos {0} em {1}", String.Join(",", estados.Select(Function(x) x.Key & "=" & x.Value)), anoLectivo)
        End Sub

        Public Sub GravaCargaHorariaNaMatriz(pkMatrizCurricular As Integer, cargaHorariaTotal As Double)
            ' Overwrites the matrix total that DaListaDisciplinasECargaHorariaCEF reports, unless
            ' modules supply the total there.
            BaseDados.Executa("UPDATE MatrizCurricular SET CargaHorariaTotal = @p1 WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular, cargaHorariaTotal)
        End Sub

    End Class

    Partial Public Class TurmaServiceNovoLayout
        ''' <summary>The kinds of the course's teaching level.</summary>
        Public Function VerificaNivelPeloCurso(pkCurso As Integer) As Dictionary(Of NivelEnsino, Boolean)
            ' Resolves the course's level first and then reuses VerificaNivel, so the answer
            ' depends only on that level.
            Return VerificaNivel(NivelDoCurso(pkCurso))
        End Function
    End Class

End Namespace
