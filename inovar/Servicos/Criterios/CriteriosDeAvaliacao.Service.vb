Imports InovarDal
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared

Namespace InovarServices.CriteriosDeAvaliacao.Models

    ''' <summary>
    ''' The criteria of one subject of a regular course in a year of study, as the three-period screen edits them: its
    ''' domains with their weights, and each domain's instruments with their dates and weights per period.
    ''' </summary>
    Public Class AnosCriteriosAvaliacao
        Public Property Id As Integer
        Public Property IDCurriculo As Integer
        Public Property AnoLetivo As Integer
        Public Property AplicacaoOrigem As AppItem
        Public Property IDAno As Integer
        Public Property Ano As String = ""
        Public Property OrdemAno As Integer
        Public Property IDDisciplina As Integer
        Public Property Disciplina As String = ""
        Public Property OrdemDisciplina As Integer
        Public Property IDGrupoOpcaoDisciplinar As Integer
        Public Property IDTipoDisciplina As Integer
        Public Property IDModulo As Integer
        Public Property Visivel As Boolean = True
        Public Property Dominios As New List(Of DomoniosCriteriosAvaliacao)

        ''' <summary>Tells each domain which domains share its criteria, whose weights make the total (GetPesoTotal).</summary>
        Public Sub UpdateNestedDominios()
            For Each d In Dominios
                d.Irmaos = Dominios
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A domain of the criteria: its weight in the final grade (Peso, %), its instruments with their weights per period
    ''' (% of the domain), and the remainders set aside in each period (one in the 1st, two in the 2nd, three in the 3rd).
    ''' </summary>
    Public Class DomoniosCriteriosAvaliacao
        Public Property Id As Integer
        Public Property IDDominio As Integer
        Public Property Dominio As String = ""
        Public Property Ordem As Integer
        Public Property Peso As Double
        Public Property RemaningPeriodoUm As Double
        Public Property RemaningPeriodoDoisUm As Double
        Public Property RemaningPeriodoDoisDois As Double
        Public Property RemaningPeriodoTresUm As Double
        Public Property RemaningPeriodoTresDois As Double
        Public Property RemaningPeriodoTresTres As Double
        Public Property Instrumentos As New List(Of InstrumentosCriterios)

        Friend Property Irmaos As List(Of DomoniosCriteriosAvaliacao)

        ''' <summary>The instruments' weights in the period (% of the domain).</summary>
        Public Function SomaPesoPorPeriodo(periodo As Integer) As Double
            Return Instrumentos.SelectMany(Function(i) i.Pesos).Where(Function(p) p.Periodo = periodo).Sum(Function(p) p.Peso)
        End Function

        ''' <summary>The period's remainders (% of the domain).</summary>
        Public Function RestoDoPeriodo(periodo As Integer) As Double
            Select Case periodo
                Case 1 : Return RemaningPeriodoUm
                Case 2 : Return RemaningPeriodoDoisUm + RemaningPeriodoDoisDois
                Case 3 : Return RemaningPeriodoTresUm + RemaningPeriodoTresDois + RemaningPeriodoTresTres
            End Select
            Return 0
        End Function

        Public Function SomaPesoPorPeriodoComResto(periodo As Integer) As Double
            Return SomaPesoPorPeriodo(periodo) + RestoDoPeriodo(periodo)
        End Function

        ''' <summary>The period's instruments and remainders fall short of the whole domain (to the hundredth).</summary>
        Public Function SomaPesoPorPeriodoComResto_MenorQue100Percent(periodo As Integer) As Boolean
            Return Math.Round(SomaPesoPorPeriodoComResto(periodo), 2) < 100
        End Function

        ''' <summary>The share of the domain still to give in the period.</summary>
        Public Function RemaningPesoPorPeriodo(periodo As Integer) As Double
            Return 100 - SomaPesoPorPeriodoComResto(periodo)
        End Function

        ''' <summary>An instrument's weight as a share of the final grade: 25% of a domain of 40% is 10%.</summary>
        Public Function ConverteValorParaBasePesoDominio(peso As PesoIntrumentoPerido) As Double
            If peso Is Nothing Then Return 0
            Return peso.Peso * Me.Peso / 100
        End Function

        Public Function SomaPesoPorPeriodoParaBasePesoDominio(periodo As Integer) As Double
            Return SomaPesoPorPeriodo(periodo) * Peso / 100
        End Function

        ''' <summary>The weights of all the domains of the criteria.</summary>
        Public Function GetPesoTotal() As Double
            Return If(Irmaos, New List(Of DomoniosCriteriosAvaliacao) From {Me}).Sum(Function(d) d.Peso)
        End Function
    End Class

    ''' <summary>An assessment instrument of the school year in a domain, with the dates it is used between and its weight per period.</summary>
    Public Class InstrumentosCriterios
        Public Property Id As Integer
        Public Property CodigoIntrumento As String = "0"
        Public Property Instrumento As String = ""
        Public Property AnoLetivo As Integer
        Public Property DataInico As Date?
        Public Property DataFim As Date?
        Public Property Pesos As New List(Of PesoIntrumentoPerido)
    End Class

    ''' <summary>An instrument's weight in a period, as a share of its domain (%).</summary>
    Public Class PesoIntrumentoPerido
        Public Property Periodo As Integer
        Public Property Peso As Double
    End Class

End Namespace

Namespace InovarServices.CriteriosDeAvaliacao

    ''' <summary>Whether a subject of the course is shown on the grade sheet.</summary>
    Public Class DisciplinasPauta
        Public Property IDDisciplina As Integer
        Public Property MostraNaPauta As Boolean
    End Class

    ''' <summary>A domain of last year's criteria and the domain of this year that takes its place (0: none yet).</summary>
    Public Class MapeadorDeDominio
        Public Property IDDominioAnoAnterior As Integer
        Public Property DominioAnoAnterior As String = ""
        Public Property IDDominio As Integer
    End Class

    ''' <summary>An instrument of last year's criteria and the instrument of this year that takes its place (0: none yet).</summary>
    Public Class MapeadorDeInstrumentos
        Public Property IDInstrumentoAnoAnterior As Integer
        Public Property InstrumentoAnoAnterior As String = ""
        Public Property IDInstrumento As Integer
    End Class


    ''' <summary>
    ''' The criteria of the regular courses whose year has three periods, kept with the other criteria
    ''' (Semestres.Criterios.Service) under no period organisation (0).
    ''' </summary>
    Public Class Service

        Private Const SemOrganizacao As Integer = 0

        Private Shared Function Utilizador() As String
            Dim s = InovarMais.Core.Web.SessionHelper.GetFromSession()
            Return If(s Is Nothing OrElse s.User Is Nothing, "", s.User.Nome)
        End Function

        ''' <summary>The course's subjects per year with their domains, and what was saved for them; each instrument has a weight in every period.</summary>
        Public Shared Function [Get](idCurso As Integer, anoLetivo As Integer, numeroDePeriodos As Integer, app As AppItem) As List(Of Models.AnosCriteriosAvaliacao)
            Return Semestres.Criterios.Service.Get(idCurso, anoLetivo, SemOrganizacao, app).Select(Function(x) DeSemestre(x, numeroDePeriodos)).ToList()
        End Function

        Public Shared Sub Save(criterios As IEnumerable(Of Models.AnosCriteriosAvaliacao))
            Dim lista = criterios.ToList()
            Dim guardar = lista.Select(Function(x) ParaSemestre(x)).ToList()
            Semestres.Criterios.Service.Save(guardar, Utilizador())
            For i = 0 To lista.Count - 1
                lista(i).Id = guardar(i).Id
            Next
        End Sub

        ''' <summary>Gives each chosen subject of a year the criteria of the source.</summary>
        Public Shared Sub CopyTo(fonte As IEnumerable(Of Models.AnosCriteriosAvaliacao), destinos As IEnumerable(Of AnosDisciplinarParaAplicarConfig))
            Semestres.Criterios.Service.CopyTo(fonte.Select(Function(x) ParaSemestre(x)).ToList(), destinos, Utilizador(), Nothing)
        End Sub

        ''' <summary>The course's subjects per year that criteria may be copied to (soVisiveis: those shown on the grade sheet).</summary>
        Public Shared Function GetDisciplinasAnosParaCopia(idCurso As Integer, anoLetivo As Integer, app As AppItem, soVisiveis As Boolean) As List(Of AnosDisciplinarParaAplicarConfig)
            Return Semestres.Criterios.Service.GetDisciplinasAnosParaCopia(idCurso, anoLetivo, soVisiveis, app)
        End Function

        ''' <summary>Whether the course has criteria saved for the school year.</summary>
        Public Shared Function ExistsConfig(idCurso As Integer, anoLetivo As Integer, app As AppItem) As Boolean
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM CriteriosSemestre WHERE IDCurriculo = @p0 AND AnoLetivo = @p1 AND IDOrganizacao = @p2 AND AplicacaoOrigem = @p3",
                                          idCurso, anoLetivo, SemOrganizacao, app.ToString())) > 0
        End Function

        ''' <summary>The course's subjects and whether each is shown on the grade sheet.</summary>
        Public Shared Function VisibilidaDisciplinasPauta(idCurso As Integer) As List(Of DisciplinasPauta)
            Return BaseDados.Consulta("SELECT FK_Disciplina, MAX(MostraDisciplinaNaPauta) FROM MatrizCurricular WHERE FK_Curso = @p0 GROUP BY FK_Disciplina", idCurso).Rows.Cast(Of DataRow) _
                .Select(Function(r) New DisciplinasPauta With {.IDDisciplina = CInt(r(0)), .MostraNaPauta = CInt(r(1)) <> 0}).ToList()
        End Function

        ''' <summary>The option groups' names (in brackets), by group.</summary>
        Public Shared Function HashGruposOpcao() As Dictionary(Of Integer, String)
            Return BaseDados.Consulta("SELECT PK_GrupoOpcaoDisciplinar, Designacao FROM GrupoOpcaoDisciplinar").Rows.Cast(Of DataRow) _
                .ToDictionary(Function(r) CInt(r(0)), Function(r) "(" & CStr(r(1)) & ")")
        End Function

        ''' <summary>The domains used in the earlier year's criteria of the course, each with this year's domain of the same name (0: none).</summary>
        Public Shared Function CorrespondenciaDominiosUsadosNosCriteriosDeAvaliacao(idCurso As Integer, anoAnterior As Integer, anoLetivo As Integer, app As AppItem) As List(Of MapeadorDeDominio)
            Dim anteriores = DominiosHelper.GetDominios(idCurso, anoAnterior, app)
            Dim atuais = DominiosHelper.GetDominios(idCurso, anoLetivo, app)
            Dim usados = BaseDados.Consulta("SELECT DISTINCT d.IDDominio FROM DominiosCriteriosSemestre d JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio " &
                                            "WHERE c.IDCurriculo = @p0 AND c.AnoLetivo = @p1 AND c.IDOrganizacao = @p2 AND c.AplicacaoOrigem = @p3",
                                            idCurso, anoAnterior, SemOrganizacao, app.ToString()).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
            Return anteriores.Where(Function(a) usados.Contains(a.Key)).Select(
                Function(a) New MapeadorDeDominio With {.IDDominioAnoAnterior = a.Key, .DominioAnoAnterior = a.Value,
                                                        .IDDominio = atuais.FirstOrDefault(Function(x) String.Equals(x.Value.Trim(), a.Value.Trim(), StringComparison.CurrentCultureIgnoreCase)).Key}).ToList()
        End Function

        ''' <summary>The instruments used in the earlier year's criteria of the course, each with this year's instrument of the same name.</summary>
        Public Shared Function CorrespondenciaInstrumentosUsadosNosCriteriosDeAvaliacao(idCurso As Integer, anoAnterior As Integer, anoLetivo As Integer, app As AppItem) As List(Of MapeadorDeInstrumentos)
            Dim atuais = New ModelosDeInstrumentosDeAvaliacao(anoLetivo).GetInstrumentos()
            Return BaseDados.Consulta("SELECT i.CodigoIntrumento, MAX(i.Instrumento) FROM InstrumentosCriteriosSemestre i JOIN DominiosCriteriosSemestre d ON d.PK_DominioCriterio = i.FK_DominioCriterio " &
                                      "JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio WHERE c.IDCurriculo = @p0 AND c.AnoLetivo = @p1 AND c.IDOrganizacao = @p2 AND c.AplicacaoOrigem = @p3 " &
                                      "GROUP BY i.CodigoIntrumento ORDER BY MAX(i.Instrumento)", idCurso, anoAnterior, SemOrganizacao, app.ToString()).Rows.Cast(Of DataRow) _
                .Select(Function(r)
                            Dim atual = atuais.FirstOrDefault(Function(a) String.Equals(a.Nome, CStr(r(1)), StringComparison.CurrentCultureIgnoreCase))
                            Return New MapeadorDeInstrumentos With {.IDInstrumentoAnoAnterior = CInt(r(0)), .InstrumentoAnoAnterior = CStr(r(1)), .IDInstrumento = If(atual Is Nothing, 0, atual.CodigoInstrumento)}
                        End Function).ToList()
        End Function

        ''' <summary>
        ''' Gives the course, in the school year, the earlier year's criteria (domains and instruments as mapped; those left
        ''' without a match are dropped; dates a year on) and, while the year has none, its levels' intervals.
        ''' </summary>
        Public Shared Sub MigrarCriterios(idCurso As Integer, anoAnterior As Integer, anoLetivo As Integer, mapasDominios As List(Of MapeadorDeDominio), app As AppItem, mapasInstrumentos As List(Of MapeadorDeInstrumentos))
            Dim instrumentos = New ModelosDeInstrumentosDeAvaliacao(anoLetivo).GetInstrumentos()
            Dim anos = anoLetivo - anoAnterior
            Dim novos As New List(Of AnosCriteriosAvaliacaoSemestres)
            For Each c In Semestres.Criterios.Service.Get(idCurso, anoAnterior, SemOrganizacao, app).Where(Function(x) x.Id <> 0)
                Dim n As New AnosCriteriosAvaliacaoSemestres With {
                    .IDCurriculo = idCurso, .AnoLetivo = anoLetivo, .IDOrganizacao = SemOrganizacao, .AplicacaoOrigem = app, .IDAno = c.IDAno,
                    .IDDisciplina = c.IDDisciplina, .IDGrupoOpcaoDisciplinar = c.IDGrupoOpcaoDisciplinar, .IDTipoDisciplina = c.IDTipoDisciplina, .IDModulo = c.IDModulo}
                For Each d In c.Dominios.Where(Function(x) x.Id <> 0)
                    Dim origem = d
                    Dim md = mapasDominios.FirstOrDefault(Function(m) m.IDDominioAnoAnterior = origem.IDDominio)
                    If md Is Nothing OrElse md.IDDominio = 0 Then Continue For
                    Dim nd As New DominiosCriteriosAvaliacaoSemestres With {
                        .IDDominio = md.IDDominio, .Peso = d.Peso, .RemaningPeriodoUm = d.RemaningPeriodoUm, .RemaningPeriodoDoisUm = d.RemaningPeriodoDoisUm,
                        .RemaningPeriodoDoisDois = d.RemaningPeriodoDoisDois, .RemaningPeriodoTresUm = d.RemaningPeriodoTresUm,
                        .RemaningPeriodoTresDois = d.RemaningPeriodoTresDois, .RemaningPeriodoTresTres = d.RemaningPeriodoTresTres}
                    For Each i In d.Instrumentos
                        Dim inst = i
                        Dim mi = mapasInstrumentos.FirstOrDefault(Function(m) m.IDInstrumentoAnoAnterior.ToString() = inst.CodigoIntrumento)
                        If mi Is Nothing OrElse mi.IDInstrumento = 0 Then Continue For
                        Dim novo = instrumentos.FirstOrDefault(Function(x) x.CodigoInstrumento = mi.IDInstrumento)
                        nd.Instrumentos.Add(New InstrumentosCriteriosSemestre With {
                            .CodigoIntrumento = mi.IDInstrumento.ToString(), .Instrumento = If(novo Is Nothing, i.Instrumento, novo.Nome), .AnoLetivo = anoLetivo,
                            .DataInico = If(i.DataInico.HasValue, i.DataInico.Value.AddYears(anos), CType(Nothing, Date?)),
                            .DataFim = If(i.DataFim.HasValue, i.DataFim.Value.AddYears(anos), CType(Nothing, Date?)),
                            .Pesos = i.Pesos.Select(Function(p) New PesoIntrumentoPeridoSemestre With {.Periodo = p.Periodo, .Peso = p.Peso}).ToList()})
                    Next
                    n.Dominios.Add(nd)
                Next
                novos.Add(n)
            Next
            Semestres.Criterios.Service.Save(novos, Utilizador())

            Dim niveis = Models.CorrespondenciaNiveisBasico.Get(idCurso, anoLetivo)
            If niveis.Niveis.All(Function(x) x.Inicio = "" AndAlso x.Fim = "") Then
                Dim anteriores = Models.CorrespondenciaNiveisBasico.Get(idCurso, anoAnterior)
                If anteriores.Niveis.Any(Function(x) x.Inicio <> "" OrElse x.Fim <> "") Then
                    anteriores.AnoLetivo = anoLetivo
                    Models.CorrespondenciaNiveisBasico.Save(anteriores)
                End If
            End If
        End Sub

        ''' <summary>Removes the regular courses' criteria of the school year.</summary>
        Public Shared Sub DeleteAll(anoLetivo As Integer)
            BaseDados.Executa("DELETE FROM CriteriosSemestre WHERE AnoLetivo = @p0 AND IDOrganizacao = @p1 AND AplicacaoOrigem = @p2",
                              anoLetivo, SemOrganizacao, AppItem.Inovar_Mais_Secundario.ToString())
        End Sub

        ''' <summary>Removes the regular criteria left with no year of study (IDAno 0) and instrument rows left with no domain.</summary>
        Public Shared Sub LimpaLixo()
            BaseDados.Executa("DELETE FROM CriteriosSemestre WHERE IDAno = 0 AND IDOrganizacao = @p0 AND AplicacaoOrigem = @p1", SemOrganizacao, AppItem.Inovar_Mais_Secundario.ToString())
            BaseDados.Executa("DELETE FROM InstrumentosCriteriosSemestre WHERE FK_DominioCriterio IS NOT NULL AND FK_DominioCriterio NOT IN (SELECT PK_DominioCriterio FROM DominiosCriteriosSemestre)")
        End Sub

        Private Shared Function DeSemestre(s As AnosCriteriosAvaliacaoSemestres, numeroDePeriodos As Integer) As Models.AnosCriteriosAvaliacao
            Dim c As New Models.AnosCriteriosAvaliacao With {
                .Id = s.Id, .IDCurriculo = s.IDCurriculo, .AnoLetivo = s.AnoLetivo, .AplicacaoOrigem = s.AplicacaoOrigem, .IDAno = s.IDAno, .Ano = s.Ano,
                .OrdemAno = s.OrdemAno, .IDDisciplina = s.IDDisciplina, .Disciplina = s.Disciplina, .OrdemDisciplina = s.OrdemDisciplina,
                .IDGrupoOpcaoDisciplinar = s.IDGrupoOpcaoDisciplinar, .IDTipoDisciplina = s.IDTipoDisciplina, .IDModulo = s.IDModulo, .Visivel = s.Visivel,
                .Dominios = s.Dominios.Select(Function(d) New Models.DomoniosCriteriosAvaliacao With {
                    .Id = d.Id, .IDDominio = d.IDDominio, .Dominio = d.Dominio, .Ordem = d.Ordem, .Peso = d.Peso,
                    .RemaningPeriodoUm = d.RemaningPeriodoUm, .RemaningPeriodoDoisUm = d.RemaningPeriodoDoisUm, .RemaningPeriodoDoisDois = d.RemaningPeriodoDoisDois,
                    .RemaningPeriodoTresUm = d.RemaningPeriodoTresUm, .RemaningPeriodoTresDois = d.RemaningPeriodoTresDois, .RemaningPeriodoTresTres = d.RemaningPeriodoTresTres,
                    .Instrumentos = d.Instrumentos.Select(Function(i) New Models.InstrumentosCriterios With {
                        .Id = i.Id, .CodigoIntrumento = i.CodigoIntrumento, .Instrumento = i.Instrumento, .AnoLetivo = i.AnoLetivo, .DataInico = i.DataInico, .DataFim = i.DataFim,
                        .Pesos = Enumerable.Range(1, numeroDePeriodos).Select(Function(p) New Models.PesoIntrumentoPerido With {
                            .Periodo = p, .Peso = CDbl(i.Pesos.Where(Function(x) x.Periodo = p).Sum(Function(x) x.Peso))}).ToList()}).ToList()}).ToList()}
            c.UpdateNestedDominios()
            Return c
        End Function

        Private Shared Function ParaSemestre(c As Models.AnosCriteriosAvaliacao) As AnosCriteriosAvaliacaoSemestres
            Dim anoLetivo = If(c.AnoLetivo <> 0, c.AnoLetivo, InovarMais.Core.Web.SessionHelper.GetFromSession().AnoLectivo.Inteiro)
            Return New AnosCriteriosAvaliacaoSemestres With {
                .Id = c.Id, .IDCurriculo = c.IDCurriculo, .AnoLetivo = anoLetivo, .IDOrganizacao = SemOrganizacao, .AplicacaoOrigem = c.AplicacaoOrigem,
                .IDAno = c.IDAno, .Ano = c.Ano, .OrdemAno = c.OrdemAno, .IDDisciplina = c.IDDisciplina, .Disciplina = c.Disciplina, .OrdemDisciplina = c.OrdemDisciplina,
                .IDGrupoOpcaoDisciplinar = c.IDGrupoOpcaoDisciplinar, .IDTipoDisciplina = c.IDTipoDisciplina, .IDModulo = c.IDModulo, .Visivel = c.Visivel,
                .Dominios = c.Dominios.Select(Function(d) New DominiosCriteriosAvaliacaoSemestres With {
                    .Id = d.Id, .IDDominio = d.IDDominio, .Dominio = d.Dominio, .Ordem = d.Ordem, .Peso = d.Peso,
                    .RemaningPeriodoUm = d.RemaningPeriodoUm, .RemaningPeriodoDoisUm = d.RemaningPeriodoDoisUm, .RemaningPeriodoDoisDois = d.RemaningPeriodoDoisDois,
                    .RemaningPeriodoTresUm = d.RemaningPeriodoTresUm, .RemaningPeriodoTresDois = d.RemaningPeriodoTresDois, .RemaningPeriodoTresTres = d.RemaningPeriodoTresTres,
                    .Instrumentos = d.Instrumentos.Select(Function(i) New InstrumentosCriteriosSemestre With {
                        .Id = i.Id, .CodigoIntrumento = i.CodigoIntrumento, .Instrumento = i.Instrumento, .AnoLetivo = If(i.AnoLetivo <> 0, i.AnoLetivo, anoLetivo),
                        .DataInico = i.DataInico, .DataFim = i.DataFim,
                        .Pesos = i.Pesos.Select(Function(p) New PesoIntrumentoPeridoSemestre With {.Periodo = p.Periodo, .Peso = CDec(p.Peso)}).ToList()}).ToList()}).ToList()}
        End Function

    End Class

End Namespace
