Imports InovarDal
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared

Namespace InovarServices.Semestres.Criterios

    ''' <summary>Whether a subject of a course is shown in the grade sheet.</summary>
    Public Class DisciplinasPauta
        Public Property IDDisciplina As Integer
        Public Property IDGrupoOpcaoDisciplinar As Integer
        Public Property MostraNaPauta As Boolean
    End Class

    ''' <summary>An instrument of last year's criteria and the school year's instrument it becomes (0: none).</summary>
    Public Class MapeadorDeInstrumentos
        Public Property IDInstrumentoAnoAnterior As Integer
        Public Property InstrumentoAnoAnterior As String = ""
        Public Property IDInstrumento As Integer
    End Class

    ''' <summary>The criteria of a regular course (DesempenhoREF and the other regular applications): its subjects per year.</summary>
    Partial Public Class Service

        ''' <summary>The course's subjects in each year of study they have hours in, each with the course's domains of the school year.</summary>
        Private Shared Sub AcrescentaLinhasDoCurriculo(idCurriculo As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem, linhas As List(Of AnosCriteriosAvaliacaoSemestres))
            ' Each domain's Key and Value become IDDominio and Dominio, and its position, from 0,
            ' becomes Ordem. The inner list is built per subject line, so lines never share domain
            ' objects.
            Dim dominios = CriteriosDeAvaliacao.DominiosHelper.GetDominios(idCurriculo, anoLetivo, app)
            linhas.AddRange(LinhasDoCurso(idCurriculo).Select(Function(d) New AnosCriteriosAvaliacaoSemestres With {
                .IDAno = d.Fk_Ano, .Ano = d.Ano, .OrdemAno = d.OrdemAno, .IDDisciplina = d.Fk_Disciplina, .Disciplina = d.Disciplina, .OrdemDisciplina = d.OrdemDisciplina,
                .IDGrupoOpcaoDisciplinar = d.Fk_GrupoOpcaoDisciplinar,
                .Dominios = dominios.Select(Function(x, i) New DominiosCriteriosAvaliacaoSemestres With {.IDDominio = x.Key, .Dominio = x.Value, .Ordem = i}).ToList()}))
        End Sub

        ''' <summary>The subjects (per year of study) of the school's courses of the same level as the course.</summary>
        Private Shared Sub AcrescentaDestinosDeCopia(idCurso As Integer, anoLetivo As Integer, soVisiveis As Boolean, app As AppItem, destinos As List(Of AnosDisciplinarParaAplicarConfig))
            ' Lists the active courses of the same school and level as idCurso. In the ORDER BY,
            ' c.PK_Curso <> @p0 is false for idCurso itself, so that course comes first and the
            ' rest follow by name.
            For Each r As DataRow In BaseDados.Consulta("SELECT c.PK_Curso FROM Curso c JOIN Curso o ON o.FK_NivelEnsino = c.FK_NivelEnsino AND o.FK_Escola = c.FK_Escola " &
                                                        "WHERE o.PK_Curso = @p0 AND c.Activo = 1 ORDER BY c.PK_Curso <> @p0, c.Nome", idCurso).Rows
                Dim curso = CInt(r(0))
                ' Runs one visibility query per course, used by the filter below.
                Dim visiveis = VisibilidaDisciplinasPauta(curso)
                ' With soVisiveis, a subject line is kept only if some active matrix row of the
                ' same subject is shown in the grade sheet.
                destinos.AddRange(LinhasDoCurso(curso).Where(Function(d) Not soVisiveis OrElse visiveis.Any(Function(v) v.IDDisciplina = d.Fk_Disciplina AndAlso v.MostraNaPauta)).
                                  Select(Function(d)
                                             ' Sets the application on the object LinhasDoCurso
                                             ' has just built and passes that same object on.
                                             d.AplicacaoOrigem = app
                                             Return d
                                         End Function))
            Next
        End Sub

        ''' <summary>The course's active subjects in each year of study they have hours in.</summary>
        Private Shared Function LinhasDoCurso(idCurso As Integer) As List(Of AnosDisciplinarParaAplicarConfig)
            ' Returns one row per active matrix subject and year of study with hours above 0, so a
            ' subject taught in two years gives two lines. OrdemAno is filled with the year
            ' number, as Fk_Ano is.
            Return BaseDados.Consulta("SELECT c.PK_Curso, c.Nome, n.Ano, n.Designacao, n.Ano, m.FK_Disciplina, d.NomeExtenso, m.Ordem, m.FK_GrupoOpcaoDisciplinar " &
                                      "FROM MatrizCurricular m JOIN Curso c ON c.PK_Curso = m.FK_Curso JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                                      "JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular JOIN NomeAnoEscolar n ON n.PK_NomeAnoEscolar = dc.FK_NomeAnoEscolar " &
                                      "WHERE m.FK_Curso = @p0 AND m.Activo = 1 AND dc.CargaHoraria > 0 ORDER BY n.Ano, m.Ordem, m.PK_MatrizCurricular", idCurso).Rows.Cast(Of DataRow).
                Select(Function(r) New AnosDisciplinarParaAplicarConfig With {
                    .IDCurso = CInt(r(0)), .Curso = CStr(r(1)), .Fk_Ano = CInt(r(2)), .Ano = CStr(r(3)), .OrdemAno = CInt(r(4)), .Fk_Disciplina = CInt(r(5)),
                    .Disciplina = CStr(r(6)), .OrdemDisciplina = CInt(r(7)), .Fk_GrupoOpcaoDisciplinar = CInt(r(8))}).ToList()
        End Function

        ''' <summary>Whether each subject of the course's matrix is shown in the grade sheet.</summary>
        Public Shared Function VisibilidaDisciplinasPauta(idCurso As Integer) As List(Of DisciplinasPauta)
            ' Includes every active matrix row, whether or not it has hours in any year.
            Return BaseDados.Consulta("SELECT FK_Disciplina, FK_GrupoOpcaoDisciplinar, MostraDisciplinaNaPauta FROM MatrizCurricular WHERE FK_Curso = @p0 AND Activo = 1", idCurso).Rows.Cast(Of DataRow).
                Select(Function(r) New DisciplinasPauta With {.IDDisciplina = CInt(r(0)), .IDGrupoOpcaoDisciplinar = CInt(r(1)), .MostraNaPauta = CBool(r(2))}).ToList()
        End Function

        ''' <summary>Last year's criteria of the course in the organisation of the same kind (saved ones only).</summary>
        Private Shared Function CriteriosAnteriores(idCurriculo As Integer, anoAnterior As Integer, idOrganizacao As Integer, app As AppItem) As List(Of AnosCriteriosAvaliacaoSemestres)
            ' Finds last year's organisation of the same kind, which is 0 when none exists.
            Dim org = DataAcessFactorys.OrganizacaoFactory.GetIdDoMesmoTipoDeOutroAno(idOrganizacao, anoAnterior)
            ' Collects the distinct domain ids used by any of the course's criteria in that year
            ' and organisation, whatever subject they belonged to.
            Dim ids = BaseDados.Consulta("SELECT DISTINCT d.IDDominio FROM DominiosCriteriosSemestre d JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio WHERE " & FiltroCriterios,
                                         idCurriculo, anoAnterior, org, app.ToString()).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
            Dim linhas As New List(Of AnosCriteriosAvaliacaoSemestres)
            ' Builds a line for every subject-year of the course's current matrix, each carrying
            ' all those domains, before PreencheGuardados is applied.
            For Each l In LinhasDoCurso(idCurriculo)
                linhas.Add(New AnosCriteriosAvaliacaoSemestres With {.IDCurriculo = idCurriculo, .AnoLetivo = anoAnterior, .IDOrganizacao = org, .AplicacaoOrigem = app,
                    .IDAno = l.Fk_Ano, .IDDisciplina = l.Fk_Disciplina, .IDGrupoOpcaoDisciplinar = l.Fk_GrupoOpcaoDisciplinar,
                    .Dominios = ids.Select(Function(i) New DominiosCriteriosAvaliacaoSemestres With {.IDDominio = i}).ToList()})
            Next
            ' Only lines that come back from PreencheGuardados with a non-zero Id are returned. A
            ' subject-year of the current matrix with nothing found last year is therefore
            ' dropped.
            PreencheGuardados(linhas, idCurriculo, anoAnterior, org, app)
            Return linhas.Where(Function(x) x.Id <> 0).ToList()
        End Function

        ''' <summary>The domains last year's criteria used, each with the school year's domain of the same name (0: none).</summary>
        Public Shared Function CorrespondenciaDominiosUsadosNosCriteriosDeAvaliacao(idCurriculo As Integer, anoAnterior As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem) As List(Of CriteriosDeAvaliacao.MapeadorDeDominio)
            ' Holds the school year's domains for the course. Below, each old domain takes the
            ' first one whose trimmed name matches, ignoring case.
            Dim actuais = CriteriosDeAvaliacao.DominiosHelper.GetDominios(idCurriculo, anoLetivo, app)
            ' Only domains with a non-zero Id count, each id once. The old name comes from
            ' GetNomeDominio, one call per id.
            Return CriteriosAnteriores(idCurriculo, anoAnterior, idOrganizacao, app).SelectMany(Function(c) c.Dominios).Where(Function(d) d.Id <> 0).Select(Function(d) d.IDDominio).Distinct().
                Select(Function(id)
                           Dim nome = CriteriosDeAvaliacao.DominiosHelper.GetNomeDominio(id, app)
                           Return New CriteriosDeAvaliacao.MapeadorDeDominio With {.IDDominioAnoAnterior = id, .DominioAnoAnterior = nome,
                                                              .IDDominio = actuais.FirstOrDefault(Function(a) String.Equals(a.Value.Trim(), nome.Trim(), StringComparison.CurrentCultureIgnoreCase)).Key}
                       End Function).ToList()
        End Function

        ''' <summary>The instruments last year's criteria used, each with the school year's instrument of the same name (0: none).</summary>
        Public Shared Function CorrespondenciaInstrumentosUsadosNosCriteriosDeAvaliacao(idCurriculo As Integer, anoAnterior As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem) As List(Of MapeadorDeInstrumentos)
            ' Loads the instruments of the school year's models, to be matched by trimmed name,
            ' ignoring case.
            Dim actuais = New ModelosDeInstrumentosDeAvaliacao(anoLetivo).GetInstrumentos()
            ' Instruments with code "0" are skipped. The rest are grouped by the code's integer
            ' value, and the first instrument of each group supplies the name to match.
            Return CriteriosAnteriores(idCurriculo, anoAnterior, idOrganizacao, app).SelectMany(Function(c) c.Dominios).SelectMany(Function(d) d.Instrumentos).
                Where(Function(i) i.CodigoIntrumento <> "0").GroupBy(Function(i) CInt(i.CodigoIntrumento)).
                Select(Function(g)
                           Dim nome = g.First().Instrumento
                           Dim actual = actuais.FirstOrDefault(Function(a) String.Equals(a.Nome.Trim(), nome.Trim(), StringComparison.CurrentCultureIgnoreCase))
                           Return New MapeadorDeInstrumentos With {.IDInstrumentoAnoAnterior = g.Key, .InstrumentoAnoAnterior = nome, .IDInstrumento = If(actual Is Nothing, 0, actual.CodigoInstrumento)}
                       End Function).ToList()
        End Function

        ''' <summary>
        ''' Gives the school year the course's criteria of last year: each domain as the school year's domain it maps to,
        ''' each instrument as the year's instrument it maps to (an unmapped domain or instrument is left out).
        ''' </summary>
        Public Shared Sub MigrarCriterios(idCurriculo As Integer, anoAnterior As Integer, anoLetivo As Integer, idOrganizacao As Integer,
                                          dominios As List(Of CriteriosDeAvaliacao.MapeadorDeDominio), instrumentos As List(Of MapeadorDeInstrumentos), app As AppItem)
            ' Maps the school year's instrument codes to names, used to rename mapped instruments.
            ' ToDictionary throws if two instruments share a code.
            Dim nomes = New ModelosDeInstrumentosDeAvaliacao(anoLetivo).GetInstrumentos().ToDictionary(Function(x) x.CodigoInstrumento, Function(x) x.Nome)
            Dim novos As New List(Of AnosCriteriosAvaliacaoSemestres)
            ' Each saved criterion of last year becomes a new line for the school year and
            ' organisation given. Its Id is left at 0.
            For Each c In CriteriosAnteriores(idCurriculo, anoAnterior, idOrganizacao, app)
                Dim copia = New AnosCriteriosAvaliacaoSemestres With {.IDCurriculo = idCurriculo, .AnoLetivo = anoLetivo, .IDOrganizacao = idOrganizacao, .AplicacaoOrigem = app,
                    .IDAno = c.IDAno, .IDDisciplina = c.IDDisciplina, .IDGrupoOpcaoDisciplinar = c.IDGrupoOpcaoDisciplinar, .IDTipoDisciplina = c.IDTipoDisciplina, .IDModulo = c.IDModulo}
                For Each d In c.Dominios.Where(Function(x) x.Id <> 0)
                    Dim origem = d
                    ' A Nothing mapping list counts as empty, and then every domain is skipped.
                    Dim m = If(dominios, New List(Of CriteriosDeAvaliacao.MapeadorDeDominio)).FirstOrDefault(Function(x) x.IDDominioAnoAnterior = origem.IDDominio)
                    ' A domain with no mapping, or mapped to 0, is left out entirely, instruments
                    ' and all.
                    If m Is Nothing OrElse m.IDDominio = 0 Then Continue For
                    ' The domain is taken through CopiaDominio, and that result, not d, gets the
                    ' new domain id and the instrument changes below.
                    Dim nd = CopiaDominio(d)
                    nd.IDDominio = m.IDDominio
                    ' RemoveAll both filters and rewrites. Code "0" stays as it is. A code with no
                    ' mapping, or mapped to 0, is removed. Any other code is replaced by the
                    ' mapped one, and takes that instrument's name when the year has it; for
                    ' example, code "4" mapped to 9 becomes "9".
                    nd.Instrumentos.RemoveAll(Function(i)
                                                  If i.CodigoIntrumento = "0" Then Return False
                                                  Dim mi = If(instrumentos, New List(Of MapeadorDeInstrumentos)).FirstOrDefault(Function(x) x.IDInstrumentoAnoAnterior = CInt(i.CodigoIntrumento))
                                                  If mi Is Nothing OrElse mi.IDInstrumento = 0 Then Return True
                                                  i.CodigoIntrumento = CStr(mi.IDInstrumento)
                                                  i.Instrumento = If(nomes.ContainsKey(mi.IDInstrumento), nomes(mi.IDInstrumento), i.Instrumento)
                                                  Return False
                                              End Function)
                    ' Dates shift by anoLetivo − anoAnterior years, so a gap of 2 adds two years
                    ' to each set date.
                    nd.Instrumentos.ForEach(Sub(i)
                                                i.AnoLetivo = anoLetivo
                                                If i.DataInico.HasValue Then i.DataInico = i.DataInico.Value.AddYears(anoLetivo - anoAnterior)
                                                If i.DataFim.HasValue Then i.DataFim = i.DataFim.Value.AddYears(anoLetivo - anoAnterior)
                                            End Sub)
                    copia.Dominios.Add(nd)
                Next
                ' A criterion whose domains were all left out is not written.
                If copia.Dominios.Any() Then novos.Add(copia)
            Next
            ' Every copy is written in one call after the loop, so an exception while mapping
            ' saves none of them.
            Save(novos, Nothing)
        End Sub

    End Class

End Namespace

Namespace InovarDal.DataAcessFactorys

    ''' <summary>The criteria rows (CriteriosSemestre) of the regular courses.</summary>
    Public Class CriteriosFactory

        ''' <summary>Whether the course has saved criteria in the school year, in an organisation of the same kind as the one given.</summary>
        Public Shared Function ExistCriteriosNoCurso(idCurso As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem) As Boolean
            ' Looks up an organisation of the same kind in the same school year and counts
            ' criteria in either that one or the one given. Only criteria with at least one domain
            ' row count, because of the join.
            Dim org = OrganizacaoFactory.GetIdDoMesmoTipoDeOutroAno(idOrganizacao, anoLetivo)
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM CriteriosSemestre c JOIN DominiosCriteriosSemestre d ON d.FK_Criterio = c.PK_Criterio " &
                                          "WHERE c.IDCurriculo = @p0 AND c.AnoLetivo = @p1 AND c.IDOrganizacao IN (@p2, @p3) AND c.AplicacaoOrigem = @p4",
                                          idCurso, anoLetivo, idOrganizacao, org, app.ToString())) > 0
        End Function

        ''' <summary>Deletes every criterion of the school year in the organisation, with its domains, instruments and weights.</summary>
        Public Shared Sub DeleteCriterios(anoLetivo As Integer, idOrganizacao As Integer)
            ' The subqueries nest into one another, and each statement binds the same two values,
            ' year and organisation. This applies to every curriculum and application.
            Const criterios As String = "SELECT PK_Criterio FROM CriteriosSemestre WHERE AnoLetivo = @p0 AND IDOrganizacao = @p1"
            Const dominios As String = "SELECT PK_DominioCriterio FROM DominiosCriteriosSemestre WHERE FK_Criterio IN (" & criterios & ")"
            Const instrumentos As String = "SELECT PK_InstrumentoCriterio FROM InstrumentosCriteriosSemestre WHERE FK_DominioCriterio IN (" & dominios & ")"
            ' Deletes from the leaves up: weights, instruments, domains, then criteria. Each
            ' subquery finds rows through its parent table, so removing a parent first would leave
            ' its children out of reach of these statements.
            BaseDados.Executa("DELETE FROM PesoInstrumentoCriterioSemestre WHERE FK_InstrumentoCriterio IN (" & instrumentos & ")", anoLetivo, idOrganizacao)
            BaseDados.Executa("DELETE FROM InstrumentosCriteriosSemestre WHERE PK_InstrumentoCriterio IN (" & instrumentos & ")", anoLetivo, idOrganizacao)
            BaseDados.Executa("DELETE FROM DominiosCriteriosSemestre WHERE PK_DominioCriterio IN (" & dominios & ")", anoLetivo, idOrganizacao)
            BaseDados.Executa("DELETE FROM CriteriosSemestre WHERE PK_Criterio IN (" & criterios & ")", anoLetivo, idOrganizacao)
        End Sub

    End Class

End Namespace
