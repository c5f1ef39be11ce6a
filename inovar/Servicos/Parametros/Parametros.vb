Imports InovarDal
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico.ParametroAvaliacao
Imports InovarMais.Core.Shared

' The assessment parameters (table ParametroAvaliacao, with their years ParametroAvaliacaoAno and marks
' NotaParametro) and the regular courses' domains (AreaParametroCurriculoDisciplina).

Namespace InovarServices.EnsinoBasico

    ''' <summary>Reads and writes shared by the parameter services.</summary>
    Friend Module ParametrosDados
        ''' <summary>
        ''' DaListaParametrosDisciplinaCurriculo reads these columns by position (r(0) is the key,
        ''' r(7) is App), so reordering this list changes which value goes into which property.
        ''' </summary>
        Public Const CamposParametro As String = "PK_ParametroAvaliacao, Parametro, Ordem, FK_Area, AnoLectivo, FK_MatrizCurricular, NumeroOfertaCurso, App"

        ''' <summary>The years the parameter applies to (its rows), by PK_NomeAnoEscolar.</summary>
        Public Function Anos(pkParametro As Integer) As Dictionary(Of Integer, Boolean)
            ' A stored Disponivel of 1 becomes True. ToDictionary throws if the same
            ' FK_NomeAnoEscolar appears twice for one parameter.
            Return BaseDados.Consulta("SELECT FK_NomeAnoEscolar, Disponivel FROM ParametroAvaliacaoAno WHERE FK_ParametroAvaliacao = @p0", pkParametro).Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CInt(r(0)), Function(r) CLng(r(1)) <> 0)
        End Function

        ''' <summary>
        ''' Writes one statement per year and deletes nothing, so a year missing from the list keeps
        ''' whatever row it had before. An empty list writes nothing.
        ''' </summary>
        Public Sub GravaAnos(pkParametro As Integer, anos As IEnumerable(Of DTOParametroAvaliacao.AnoDisponivel))
            For Each a In anos
                BaseDados.Executa("INSERT OR REPLACE INTO ParametroAvaliacaoAno (FK_ParametroAvaliacao, FK_NomeAnoEscolar, Disponivel) VALUES (@p0, @p1, @p2)", pkParametro, a.IdAno, a.Disponivel)
            Next
        End Sub

        ''' <summary>Copies the parameter's years to another parameter.</summary>
        Public Sub CopiaAnos(pkOrigem As Integer, pkDestino As Integer)
            ' Runs as a single INSERT ... SELECT: pkOrigem fills @p0 (the rows read) and pkDestino
            ' fills @p1 (the key written). Copying parameter 7 to 12 gives 12 every year row that
            ' 7 has.
            BaseDados.Executa("INSERT OR REPLACE INTO ParametroAvaliacaoAno (FK_ParametroAvaliacao, FK_NomeAnoEscolar, Disponivel) " &
                              "SELECT @p1, FK_NomeAnoEscolar, Disponivel FROM ParametroAvaliacaoAno WHERE FK_ParametroAvaliacao = @p0", pkOrigem, pkDestino)
        End Sub

        Public Sub Apaga(pkParametro As Integer)
            ' The year rows go first, so no ParametroAvaliacaoAno row is left pointing at a
            ' removed parameter. NotaParametro rows are not touched here.
            BaseDados.Executa("DELETE FROM ParametroAvaliacaoAno WHERE FK_ParametroAvaliacao = @p0", pkParametro)
            BaseDados.Executa("DELETE FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao = @p0", pkParametro)
        End Sub

        ''' <summary>Each parameter: whether students have marks in it.</summary>
        Public Function TemNotas(pks As IEnumerable(Of Integer)) As Dictionary(Of Integer, Boolean)
            Dim r As New Dictionary(Of Integer, Boolean)
            ' Distinct makes each key count once, so {7, 7, 0} gives two entries. AndAlso skips
            ' the query when the key is 0 or less, so an unsaved parameter reports False. Empty
            ' input gives an empty dictionary.
            For Each pk In pks.Distinct()
                r(pk) = pk > 0 AndAlso CLng(BaseDados.Escalar("SELECT COUNT(*) FROM NotaParametro WHERE FK_ParametroAvaliacao = @p0", pk)) > 0
            Next
            Return r
        End Function

        ''' <summary>
        ''' The domain of the destination level and year that stands for the origin domain (the same code), created from
        ''' it when missing; 0 for no domain.
        ''' </summary>
        Public Function MapeiaDominio(pkArea As Integer, nivelDestino As Integer, anoDestino As Integer) As Integer
            If pkArea = 0 Then Return 0
            Dim o = BaseDados.Consulta("SELECT FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem, App FROM AreaParametroCurriculoDisciplina " &
                                       "WHERE PK_AreaParametroCurriculoDisciplina = @p0", pkArea)
            ' An origin domain that no longer exists maps to no domain.
            If o.Rows.Count = 0 Then Return 0
            Dim r = o.Rows(0)
            ' When the origin domain already belongs to the destination level and year, it is
            ' reused as it is.
            If CInt(r(1)) = nivelDestino AndAlso CInt(r(2)) = anoDestino Then Return pkArea
            ' The domain is matched on school, level, year and code. For example, code "A" at
            ' level 2 in year 2023 mapped to year 2024 looks for year 2024's "A".
            Dim d = BaseDados.Escalar("SELECT PK_AreaParametroCurriculoDisciplina FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 " &
                                      "AND AnoLectivo = @p2 AND Codigo = @p3", r(0), nivelDestino, anoDestino, r(3))
            ' When that lookup finds nothing, the next step creates the domain in the destination,
            ' copying the origin's abbreviation, description, order and App.
            If d IsNot Nothing Then Return CInt(d)
            Return BaseDados.Insere("INSERT INTO AreaParametroCurriculoDisciplina (FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem, App) " &
                                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", r(0), nivelDestino, anoDestino, r(3), r(4), r(5), r(6), r(7))
        End Function

        ''' <summary>
        ''' Copies a parameter to another matrix subject (a professional offer's: numeroOferta) and school year, with its
        ''' domain (fkArea) and years, unless that subject already has the same parameter in that domain. Whether it copied.
        ''' </summary>
        Public Function CopiaParametro(pkOrigem As Integer, idMatrizDestino As Integer, numeroOferta As Integer, anoDestino As Integer, fkArea As Integer, utilizador As String) As Boolean
            ' Rows(0) throws when the origin parameter does not exist.
            Dim o = BaseDados.Consulta("SELECT Parametro, Ordem, App FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao = @p0", pkOrigem).Rows(0)
            ' Names are compared after TRIM, so "Oral " counts as a duplicate of "Oral". The same
            ' name under a different domain, offer or year is still copied.
            If CLng(BaseDados.Escalar("SELECT COUNT(*) FROM ParametroAvaliacao WHERE FK_MatrizCurricular = @p0 AND NumeroOfertaCurso = @p1 AND AnoLectivo = @p2 AND Secundario = 0 " &
                                      "AND TRIM(Parametro) = TRIM(@p3) AND FK_Area = @p4", idMatrizDestino, numeroOferta, anoDestino, o(0), fkArea)) > 0 Then Return False
            Dim pk = BaseDados.Insere("INSERT INTO ParametroAvaliacao (FK_MatrizCurricular, NumeroOfertaCurso, AnoLectivo, Parametro, Ordem, FK_Area, App, Utilizador) " &
                                      "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", idMatrizDestino, numeroOferta, anoDestino, o(0), o(1), fkArea, o(2), utilizador)
            ' Runs after the insert, because the years need the new key as their destination.
            CopiaAnos(pkOrigem, pk)
            Return True
        End Function

        Public Function NivelDoCurso(pkCurso As Integer) As Integer
            Return Ler.Int(BaseDados.Escalar("SELECT FK_NivelEnsino FROM Curso WHERE PK_Curso = @p0", pkCurso))
        End Function
    End Module

    Partial Public Class CurriculosService

        ''' <summary>A course (other than the one asked about) whose matrix has the same subject, with parameters.</summary>
        Public Class CursoComMatrizCurricular
            ''' <summary>
            ''' The other course's matrix subject, which can be passed as pkMatrizOrigem to the copy
            ''' method.
            ''' </summary>
            Public Property PK_MatrizCurricular As Integer
            Public Property Curso As String = ""
            Public Property DecretoLei As String = ""
            Public Property Disciplina As String = ""
        End Class

        ''' <summary>A parameter that uses a domain, with its subject.</summary>
        Public Class ParametroUsadoPorDominio
            Public Property Disciplina As String = ""
            Public Property Parametro As String = ""
        End Class

        Public Function DaListaAreasParametrosDisciplinaCurriculo(pkEscola As Integer, pkNivelEnsino As Integer, anoLectivo As Integer) As List(Of DTOAreasParametrosCurriculos)
            ' Columns are read by position, and App is cast back from its stored integer. Domains
            ' come sorted by Ordem and then by Codigo.
            Return BaseDados.Consulta("SELECT PK_AreaParametroCurriculoDisciplina, Codigo, Abreviatura, Descricao, FK_NivelEnsino, AnoLectivo, Ordem, App FROM AreaParametroCurriculoDisciplina " &
                                      "WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 AND AnoLectivo = @p2 ORDER BY Ordem, Codigo", pkEscola, pkNivelEnsino, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOAreasParametrosCurriculos With {.Pk_AreaParametroCurriculoDisciplina = CInt(r(0)), .Codigo = CStr(r(1)), .AbreviaturaArea = CStr(r(2)),
                    .DescricaoArea = CStr(r(3)), .FK_NivelEnsino = CInt(r(4)), .AnoLectivo = CInt(r(5)), .OrdemArea = CInt(r(6)), .AppItem = CType(CInt(r(7)), AppItem)}).ToList()
        End Function

        ''' <summary>Writes the domains (a new one gets its key).</summary>
        Public Sub GravaAreaParametro(pkEscola As Integer, dominios As List(Of DTOAreasParametrosCurriculos), utilizador As String, ip As String)
            For Each d In dominios
                ' On insert the new key is written back into the DTO, so the caller's list holds
                ' the saved keys afterwards. A null text is saved as "".
                If d.Pk_AreaParametroCurriculoDisciplina = 0 Then
                    d.Pk_AreaParametroCurriculoDisciplina = BaseDados.Insere(
                        "INSERT INTO AreaParametroCurriculoDisciplina (FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem, App) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                        pkEscola, d.FK_NivelEnsino, d.AnoLectivo, If(d.Codigo, ""), If(d.AbreviaturaArea, ""), If(d.DescricaoArea, ""), d.OrdemArea, CInt(d.AppItem))
                Else
                    ' An update changes only the code, texts and order; level, year and App keep
                    ' their stored values.
                    BaseDados.Executa("UPDATE AreaParametroCurriculoDisciplina SET Codigo = @p1, Abreviatura = @p2, Descricao = @p3, Ordem = @p4 WHERE PK_AreaParametroCurriculoDisciplina = @p0",
                                      d.Pk_AreaParametroCurriculoDisciplina, If(d.Codigo, ""), If(d.AbreviaturaArea, ""), If(d.DescricaoArea, ""), d.OrdemArea)
                End If
                ' Logs one entry for each domain, using the key after any insert.
                LogCurriculos.Regista(utilizador, ip, "Gravou o domínio {0} ({1})", d.Pk_AreaParametroCurriculoDisciplina, d.Codigo)
            Next
        End Sub

        ''' <summary>Removes the domain; its parameters are left with none.</summary>
        Public Sub ApagaAreaParametro(pkArea As Integer, utilizador As String, ip As String)
            ' Only regular parameters (NumeroOfertaCurso 0) are detached, and this happens before
            ' the delete so none keeps the removed key.
            BaseDados.Executa("UPDATE ParametroAvaliacao SET FK_Area = 0 WHERE FK_Area = @p0 AND NumeroOfertaCurso = 0", pkArea)
            BaseDados.Executa("DELETE FROM AreaParametroCurriculoDisciplina WHERE PK_AreaParametroCurriculoDisciplina = @p0", pkArea)
            LogCurriculos.Regista(utilizador, ip, "Apagou o domínio {0}", pkArea)
        End Sub

        ''' <summary>The parameters of the level's subjects that use the domain.</summary>
        Public Function GetParametrosUsadosPorDominio(pkArea As Integer, pkNivelEnsino As Integer) As List(Of ParametroUsadoPorDominio)
            ' The subject comes from the matrix subject when FK_MatrizCurricular is above 0, and
            ' otherwise from the parameter's own FK_Disciplina. A missing subject shows as "".
            ' Results are sorted by subject and then by parameter.
            Return BaseDados.Consulta("SELECT IFNULL(d.NomeExtenso, ''), p.Parametro FROM ParametroAvaliacao p LEFT JOIN MatrizCurricular m ON m.PK_MatrizCurricular = p.FK_MatrizCurricular " &
                                      "LEFT JOIN Disciplina d ON d.PK_Disciplina = IIF(p.FK_MatrizCurricular > 0, m.FK_Disciplina, p.FK_Disciplina) " &
                                      "WHERE p.FK_Area = @p0 AND p.NumeroOfertaCurso = 0 ORDER BY 1, 2", pkArea).Rows.Cast(Of DataRow).
                Select(Function(r) New ParametroUsadoPorDominio With {.Disciplina = CStr(r(0)), .Parametro = CStr(r(1))}).ToList()
        End Function

        ''' <summary>
        ''' The matrix subject's parameters in the school year (a professional offer's: numeroOfertaCurso, year 0), with
        ''' whether each applies in each of the years anos (in their order).
        ''' </summary>
        Public Function DaListaParametrosDisciplinaCurriculo(idMatrizCurricular As Integer, numeroOfertaCurso As Integer, anos As List(Of DTONomeAnoEscolar), anoLectivo As Integer,
                                                             app As AppItem) As List(Of DTOParametroCurriculoDisciplina)
            ' Secundario = 0 leaves out the secondary rows, which share this table.
            Return BaseDados.Consulta("SELECT " & CamposParametro & " FROM ParametroAvaliacao WHERE FK_MatrizCurricular = @p0 AND NumeroOfertaCurso = @p1 AND AnoLectivo = @p2 " &
                                      "AND Secundario = 0 ORDER BY Ordem, PK_ParametroAvaliacao", idMatrizCurricular, numeroOfertaCurso, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r)
                           ' The column indices follow CamposParametro: r(0) key, r(1) name, r(2)
                           ' order, r(3) domain, r(4) year, r(5) matrix, r(6) offer.
                           Dim p As New DTOParametroCurriculoDisciplina(CInt(r(0)), CInt(r(5)), CInt(r(6)), CStr(r(1)), CInt(r(2)), "", CInt(r(4)), CInt(r(3))) With {.App = CType(CInt(r(7)), AppItem)}
                           ' Reads the stored years once for each parameter.
                           Dim guardados = ParametrosDados.Anos(p.PK_ParametroCurriculoDisciplina)
                           ' When anos is Nothing, the parameter gets no years. A year with no
                           ' stored row reads False; for example, stored {3: True} with anos [3,
                           ' 4] gives [True, False].
                           For Each a In If(anos, New List(Of DTONomeAnoEscolar))
                               p.AnosDisponiveis.Add(New DTOParametroAvaliacao.AnoDisponivel With {.Id = a.IdTurma, .IdAno = a.PK_NomeAnoEscolar, .Disponivel = (guardados.ContainsKey(a.PK_NomeAnoEscolar) AndAlso guardados(a.PK_NomeAnoEscolar))})
                           Next
                           Return p
                       End Function).ToList()
        End Function

        Public Function VerificaSeParametrosTemNotas(pks As IEnumerable(Of Integer), incluiNotas As Boolean, incluiAvaliacoes As Boolean, incluiRegistos As Boolean) As Dictionary(Of Integer, Boolean)
            ' The result has one entry for each distinct key, as TemNotas builds it.
            Return ParametrosDados.TemNotas(pks)
        End Function

        ''' <summary>Writes the parameters (a new one gets its key) and their years.</summary>
        Public Sub GravaParametrosDisciplinaCurriculo(parametros As List(Of DTOParametroCurriculoDisciplina), utilizador As String, ip As String)
            For Each p In parametros
                ' The name is trimmed before saving, which matches the TRIM comparison in
                ' CopiaParametro.
                If p.PK_ParametroCurriculoDisciplina = 0 Then
                    p.PK_ParametroCurriculoDisciplina = BaseDados.Insere(
                        "INSERT INTO ParametroAvaliacao (FK_MatrizCurricular, NumeroOfertaCurso, AnoLectivo, Parametro, Ordem, FK_Area, App, Utilizador) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                        p.FK_MatrizCurricular, p.NumeroOfertaCurso, p.AnoLectivo_Parametro, Trim(p.Parametro), p.OrdemParametro, p.FK_AreaParametroCurriculoDisciplina, CInt(p.App), utilizador)
                Else
                    ' An update leaves the matrix, offer, year and App unchanged.
                    BaseDados.Executa("UPDATE ParametroAvaliacao SET Parametro = @p1, Ordem = @p2, FK_Area = @p3, Utilizador = @p4 WHERE PK_ParametroAvaliacao = @p0",
                                      p.PK_ParametroCurriculoDisciplina, Trim(p.Parametro), p.OrdemParametro, p.FK_AreaParametroCurriculoDisciplina, utilizador)
                End If
                ' Runs after the insert, so a new parameter's years are saved under its new key.
                ParametrosDados.GravaAnos(p.PK_ParametroCurriculoDisciplina, p.AnosDisponiveis)
            Next
            ' Logs one entry for the whole list, with its count.
            LogCurriculos.Regista(utilizador, ip, "Gravou {0} parâmetros", parametros.Count)
        End Sub

        ''' <summary>A parameter may be deleted while no student has a mark in it.</summary>
        Public Function VerificaPodeApagarParametroDisciplinaCurriculo(pkParametro As Integer, incluiRegistos As Boolean) As Boolean
            ' Key 0 gives False from TemNotas, so an unsaved parameter is reported as deletable.
            Return Not ParametrosDados.TemNotas({pkParametro})(pkParametro)
        End Function

        Public Sub ApagaParametroDisciplinaCurriculo(pkParametro As Integer)
            ParametrosDados.Apaga(pkParametro)
        End Sub

        Public Function VerificaSeExistemParametrosADisciplinaNoAnoLectivo(idMatrizCurricular As Integer, anoLectivo As Integer) As Boolean
            ' Counts only regular, non-secondary parameters.
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM ParametroAvaliacao WHERE FK_MatrizCurricular = @p0 AND NumeroOfertaCurso = 0 AND AnoLectivo = @p1 AND Secundario = 0",
                                          idMatrizCurricular, anoLectivo)) > 0
        End Function

        ''' <summary>
        ''' Gives the destination matrix subject in the destination year the origin subject's parameters of the origin
        ''' year, with their domains (the destination level's domain of the same code, created when missing) and years;
        ''' a parameter it already has in that domain is left.
        ''' </summary>
        Public Sub CopiaParametrosEDominiosDaMatrizCurricularDumAnoLectivoParaOutro(pkMatrizOrigem As Integer, pkMatrizDestino As Integer, anoOrigem As Integer, anoDestino As Integer,
                                                                                   utilizador As String, ip As String)
            ' This value is passed to MapeiaDominio as the destination level.
            Dim nivel = DaIDNivelEnsinoPelaMatrizCurricular(pkMatrizDestino)
            Dim n = 0
            ' The origin parameters are read in their Ordem, so the copies are inserted in that
            ' order; each copy also keeps its Ordem value.
            For Each r As DataRow In BaseDados.Consulta("SELECT PK_ParametroAvaliacao, FK_Area FROM ParametroAvaliacao WHERE FK_MatrizCurricular = @p0 AND NumeroOfertaCurso = 0 " &
                                                        "AND AnoLectivo = @p1 AND Secundario = 0 ORDER BY Ordem", pkMatrizOrigem, anoOrigem).Rows
                ' MapeiaDominio runs before CopiaParametro, so a missing domain is created even
                ' when the parameter itself is then skipped as a duplicate. n counts only the
                ' parameters actually copied.
                If ParametrosDados.CopiaParametro(CInt(r(0)), pkMatrizDestino, 0, anoDestino, ParametrosDados.MapeiaDominio(CInt(r(1)), nivel, anoDestino), utilizador) Then n += 1
            Next
            LogCurriculos.Regista(utilizador, ip, "Copiou {0} parâmetros da matriz {1} em {2} para a matriz {3} em {4}", n, pkMatrizOrigem, anoOrigem, pkMatrizDestino, anoDestino)
        End Sub

        ''' <summary>The other courses' matrix subjects of the same subject and option group with parameters in the year.</summary>
        Public Function ListarOutrosCursosComMatrizCurricularIgualComParametros(pkMatrizCurricular As Integer, anoLectivo As Integer) As List(Of CursoComMatrizCurricular)
            ' The self-join finds matrix subjects with the same subject and option group in other
            ' courses. EXISTS keeps only those with regular parameters in the year, and the inner
            ' joins drop any whose course or subject row is missing.
            Return BaseDados.Consulta("SELECT o.PK_MatrizCurricular, c.Nome, c.DecretoLei, d.NomeExtenso FROM MatrizCurricular m " &
                                      "JOIN MatrizCurricular o ON o.FK_Disciplina = m.FK_Disciplina AND o.FK_GrupoOpcaoDisciplinar = m.FK_GrupoOpcaoDisciplinar AND o.FK_Curso <> m.FK_Curso " &
                                      "JOIN Curso c ON c.PK_Curso = o.FK_Curso JOIN Disciplina d ON d.PK_Disciplina = o.FK_Disciplina " &
                                      "WHERE m.PK_MatrizCurricular = @p0 AND EXISTS (SELECT 1 FROM ParametroAvaliacao p WHERE p.FK_MatrizCurricular = o.PK_MatrizCurricular " &
                                      "AND p.NumeroOfertaCurso = 0 AND p.AnoLectivo = @p1 AND p.Secundario = 0) ORDER BY c.Nome", pkMatrizCurricular, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r) New CursoComMatrizCurricular With {.PK_MatrizCurricular = CInt(r(0)), .Curso = CStr(r(1)), .DecretoLei = CStr(r(2)), .Disciplina = CStr(r(3))}).ToList()
        End Function
    End Class

    Partial Public Class CurriculosServiceNovoLayout

        ''' <summary>The years of study (PK_NomeAnoEscolar) the matrix subject has hours in.</summary>
        Public Function DaAnosDaMatriz(idMatrizCurricular As Integer) As List(Of Integer)
            ' Years with zero hours are left out.
            Return BaseDados.Consulta("SELECT FK_NomeAnoEscolar FROM DistribuicaoCurricular WHERE FK_MatrizCurricular = @p0 AND CargaHoraria > 0", idMatrizCurricular).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        Public Function VerificaExisteParametrosSecundarioAnoLectivo(anoLectivo As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM ParametroAvaliacao WHERE Secundario = 1 AND AnoLectivo = @p0", anoLectivo)) > 0
        End Function

        ''' <summary>
        ''' Copies the previous year's secondary parameters that this year lacks (same subject, group, component and
        ''' name), with their domains (this year's of the same code) and years. The number copied.
        ''' </summary>
        Public Function CopiaParametrosSecundarioAnoPassadoParaAnoActual(anoLectivo As Integer, utilizador As String, ip As String) As Integer
            Dim n = 0
            ' anoLectivo - 1 fills @p0 and anoLectivo fills @p1. NOT EXISTS skips parameters this
            ' year already has, so running it a second time copies nothing new.
            For Each r As DataRow In BaseDados.Consulta("SELECT p.PK_ParametroAvaliacao, p.FK_Area FROM ParametroAvaliacao p WHERE p.Secundario = 1 AND p.AnoLectivo = @p0 " &
                                                        "AND NOT EXISTS (SELECT 1 FROM ParametroAvaliacao a WHERE a.Secundario = 1 AND a.AnoLectivo = @p1 AND a.FK_Disciplina = p.FK_Disciplina " &
                                                        "AND a.FK_GrupoOpcaoDisciplinar = p.FK_GrupoOpcaoDisciplinar AND a.FK_TipoDisciplina = p.FK_TipoDisciplina AND TRIM(a.Parametro) = TRIM(p.Parametro))",
                                                        anoLectivo - 1, anoLectivo).Rows
                ' Copies the origin row's columns through INSERT ... SELECT, replacing its year,
                ' domain and user; the domain is mapped at level 5 into the current year.
                Dim pk = BaseDados.Insere("INSERT INTO ParametroAvaliacao (Secundario, FK_Disciplina, FK_GrupoOpcaoDisciplinar, FK_TipoDisciplina, AnoLectivo, Parametro, Ordem, FK_Area, App, Utilizador) " &
                                          "SELECT 1, FK_Disciplina, FK_GrupoOpcaoDisciplinar, FK_TipoDisciplina, @p1, Parametro, Ordem, @p2, App, @p3 FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao = @p0",
                                          r(0), anoLectivo, ParametrosDados.MapeiaDominio(CInt(r(1)), 5, anoLectivo), utilizador)
                ' The years are copied after the insert, because they need the new key.
                ParametrosDados.CopiaAnos(CInt(r(0)), pk)
                n += 1
            Next
            LogCurriculos.Regista(utilizador, ip, "Copiou {0} parâmetros do secundário de {1} para {2}", n, anoLectivo - 1, anoLectivo)
            Return n
        End Function
    End Class

    ''' <summary>A school year as the lists show it.</summary>
    Partial Public Class AnoLectivoService
        Public Function DaListaAnoLectivoParaMenu(pkEscola As Integer) As List(Of DTOAnoLectivoSimples)
            ' Each entry pairs the year's number with its AnoLectivoX text.
            Return DaListaAnosLectivos(pkEscola).Select(Function(a) New DTOAnoLectivoSimples(a.Ano, a.AnoLectivoX)).ToList()
        End Function
    End Class

End Namespace

Namespace InovarServices.DALDTOs
    Public Class DTOAnoLectivoSimples
        Public Property AnoLetivo As Integer
        Public Property AnoLetivoTexto As String
        Public Sub New(anoLetivo As Integer, anoLetivoTexto As String)
            Me.AnoLetivo = anoLetivo
            Me.AnoLetivoTexto = anoLetivoTexto
        End Sub
    End Class
End Namespace

Namespace InovarServices.EnsinoSecundario

    ''' <summary>The secondary subjects' parameters, by subject, option group and component (TipoDisciplina).</summary>
    Partial Public Class CurriculosService

        ''' <summary>The matrix subject's subject, option group and component, in this order.</summary>
        Public Function DaListaIDsDisciplina(pkMatrizCurricular As Integer, anoLectivo As Integer) As List(Of Integer)
            Dim m As New InovarDal.DALENSINOBASICO.MatrizCurricular(pkMatrizCurricular)
            Dim t As New InovarDal.DALENSINOBASICO.CorrespondenciaTipoDisciplinasSecundario(InovarDal.DALENSINOBASICO.CorrespondenciaTipoDisciplinasSecundario.Columns.Fk_MatrizCurricular, pkMatrizCurricular)
            ' A missing matrix subject gives 0 for the subject and option group, and a missing
            ' correspondence gives 0 for the component. The order of the list matches
            ' idDisciplina, idGrupo and idTipo in DaParametrosSecundario.
            Return New List(Of Integer) From {m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar, t.Fk_TipoDisciplina}
        End Function

        ''' <summary>The parameters with their years 10.º, 11.º and 12.º (in this order).</summary>
        Public Function DaParametrosSecundario(idDisciplina As Integer, idGrupo As Integer, idTipo As Integer, anoLectivo As Integer) As List(Of DTOParametros)
            ' The list of years is read once, outside the per-parameter loop.
            Dim anos = New EnsinoBasico.CurriculosServiceNovoLayout().DaListaAnosNivelEnsino(5, 0)
            Return BaseDados.Consulta("SELECT PK_ParametroAvaliacao, Parametro, Ordem, FK_Area FROM ParametroAvaliacao WHERE Secundario = 1 AND FK_Disciplina = @p0 " &
                                      "AND FK_GrupoOpcaoDisciplinar = @p1 AND FK_TipoDisciplina = @p2 AND AnoLectivo = @p3 ORDER BY Ordem, PK_ParametroAvaliacao",
                                      idDisciplina, idGrupo, idTipo, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r)
                           Dim p As New DTOParametros(CInt(r(0)), CStr(r(1)), CInt(r(2)), "", "", anoLectivo, idDisciplina, idGrupo, idTipo, CInt(r(3)))
                           Dim guardados = EnsinoBasico.ParametrosDados.Anos(p.Pk_Parametro)
                           ' A year with no stored row reads as not available.
                           For Each a In anos
                               p.lDisponibilidade.Add(New DTOParametroAvaliacao.AnoDisponivel With {.IdAno = a.PK_NomeAnoEscolar, .Disponivel = (guardados.ContainsKey(a.PK_NomeAnoEscolar) AndAlso guardados(a.PK_NomeAnoEscolar))})
                           Next
                           Return p
                       End Function).ToList()
        End Function

        Public Function VerificaSeParametrosTemNotas(pks As IEnumerable(Of Integer), incluiNotas As Boolean, incluiAvaliacoes As Boolean) As Dictionary(Of Integer, Boolean)
            Return EnsinoBasico.ParametrosDados.TemNotas(pks)
        End Function

        Public Sub GravaParametrosDisciplinaCurriculo(parametros As List(Of DTOParametros), utilizador As String, ip As String)
            For Each p In parametros
                If p.Pk_Parametro = 0 Then
                    ' New rows are always marked Secundario = 1 with App Inovar_Mais_Secundario,
                    ' and Pk_Dominio is saved as FK_Area.
                    p.Pk_Parametro = BaseDados.Insere("INSERT INTO ParametroAvaliacao (Secundario, FK_Disciplina, FK_GrupoOpcaoDisciplinar, FK_TipoDisciplina, AnoLectivo, Parametro, Ordem, FK_Area, App, Utilizador) " &
                                                      "VALUES (1, @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", p.FK_Disciplina, p.FK_GrupoOpcaoDisciplinar, p.FK_TipoDisciplina, p.AnoLectivo,
                                                      Trim(p.Designacao), p.Ordem, p.Pk_Dominio, CInt(AppItem.Inovar_Mais_Secundario), utilizador)
                Else
                    ' An update leaves the subject, option group, component, year and App
                    ' unchanged.
                    BaseDados.Executa("UPDATE ParametroAvaliacao SET Parametro = @p1, Ordem = @p2, FK_Area = @p3, Utilizador = @p4 WHERE PK_ParametroAvaliacao = @p0",
                                      p.Pk_Parametro, Trim(p.Designacao), p.Ordem, p.Pk_Dominio, utilizador)
                End If
                ' Runs after the insert, so a new parameter's years are saved under its new key.
                EnsinoBasico.ParametrosDados.GravaAnos(p.Pk_Parametro, p.lDisponibilidade)
            Next
            LogCurriculos.Regista(utilizador, ip, "Gravou {0} parâmetros do secundário", parametros.Count)
        End Sub

        Public Sub ApagaParametroDisciplinaCurriculo(pkParametro As Integer)
            ' Removes the year rows and the parameter in the same way as for regular parameters.
            EnsinoBasico.ParametrosDados.Apaga(pkParametro)
        End Sub
    End Class

End Namespace
