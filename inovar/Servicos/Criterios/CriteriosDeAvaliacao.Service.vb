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
    ''' The domains of the regular courses' criteria: the assessment domains (areas) of the course's teaching level in the
    ''' school year.
    ''' </summary>
    Public Class DominiosHelper

        Friend Shared Function NivelDoCurso(idCurso As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT FK_NivelEnsino FROM Curso WHERE PK_Curso = @p0", idCurso), 0))
        End Function

        Friend Shared Function Escola() As Integer
            Return InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID
        End Function

        ''' <summary>The course level's domains of the year: key and description, by order.</summary>
        Public Shared Function GetDominios(idCurriculo As Integer, anoLetivo As Integer, app As AppItem) As Dictionary(Of Integer, String)
            Return BaseDados.Consulta("SELECT Pk_AreaParametroCurriculoDisciplina, Descricao FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 " &
                                      "AND AnoLectivo = @p2 ORDER BY Ordem, Pk_AreaParametroCurriculoDisciplina", Escola(), NivelDoCurso(idCurriculo), anoLetivo).Rows.Cast(Of DataRow) _
                .ToDictionary(Function(r) CInt(r(0)), Function(r) CStr(r(1)))
        End Function

        ''' <summary>
        ''' Gives the course level's year the previous year's domains it lacks (by code, or by description where there is
        ''' no code).
        ''' </summary>
        Public Shared Sub ExecutaMigracaoDeDominios(idCurso As Integer, anoLetivo As Integer, utilizador As String, ip As String)
            Dim nivel = NivelDoCurso(idCurso)
            Dim sql = "SELECT Codigo, Abreviatura, Descricao, Ordem FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 AND AnoLectivo = @p2"
            Dim atuais = BaseDados.Consulta(sql, Escola(), nivel, anoLetivo).Rows.Cast(Of DataRow).ToList()
            For Each r As DataRow In BaseDados.Consulta(sql & " ORDER BY Ordem", Escola(), nivel, anoLetivo - 1).Rows
                Dim anterior = r
                If atuais.Any(Function(a) MesmoDominio(CStr(a(0)), CStr(a(2)), CStr(anterior(0)), CStr(anterior(2)))) Then Continue For
                BaseDados.Executa("INSERT INTO AreaParametroCurriculoDisciplina (FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem, Utilizador, IP) " &
                                  "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", Escola(), nivel, anoLetivo, r(0), r(1), r(2), r(3), utilizador, ip)
            Next
        End Sub

        Friend Shared Function MesmoDominio(codigo1 As String, descricao1 As String, codigo2 As String, descricao2 As String) As Boolean
            If codigo1 <> "" AndAlso codigo2 <> "" Then Return String.Equals(codigo1, codigo2, StringComparison.CurrentCultureIgnoreCase)
            Return String.Equals(descricao1, descricao2, StringComparison.CurrentCultureIgnoreCase)
        End Function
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

        ''' <summary>The domains used in the earlier year's criteria of the course, each with this year's domain of the same code (or description).</summary>
        Public Shared Function CorrespondenciaDominiosUsadosNosCriteriosDeAvaliacao(idCurso As Integer, anoAnterior As Integer, anoLetivo As Integer, app As AppItem) As List(Of MapeadorDeDominio)
            Dim sql = "SELECT Pk_AreaParametroCurriculoDisciplina, Codigo, Descricao FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 AND AnoLectivo = @p2"
            Dim atuais = BaseDados.Consulta(sql, DominiosHelper.Escola(), DominiosHelper.NivelDoCurso(idCurso), anoLetivo).Rows.Cast(Of DataRow).ToList()
            Return BaseDados.Consulta("SELECT DISTINCT a.Pk_AreaParametroCurriculoDisciplina, a.Codigo, a.Descricao FROM DominiosCriteriosSemestre d JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio " &
                                      "JOIN AreaParametroCurriculoDisciplina a ON a.Pk_AreaParametroCurriculoDisciplina = d.IDDominio " &
                                      "WHERE c.IDCurriculo = @p0 AND c.AnoLetivo = @p1 AND c.IDOrganizacao = @p2 AND c.AplicacaoOrigem = @p3 ORDER BY a.Ordem",
                                      idCurso, anoAnterior, SemOrganizacao, app.ToString()).Rows.Cast(Of DataRow) _
                .Select(Function(r)
                            Dim atual = atuais.FirstOrDefault(Function(a) DominiosHelper.MesmoDominio(CStr(a(1)), CStr(a(2)), CStr(r(1)), CStr(r(2))))
                            Return New MapeadorDeDominio With {.IDDominioAnoAnterior = CInt(r(0)), .DominioAnoAnterior = CStr(r(2)), .IDDominio = If(atual Is Nothing, 0, CInt(atual(0)))}
                        End Function).ToList()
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

Namespace InovarServices.Semestres.Criterios

    Partial Public Class Service

        ''' <summary>A regular course's subjects in each year of study they have hours in, each with its level's domains of the year.</summary>
        Private Shared Sub AcrescentaLinhasDoCurriculo(idCurriculo As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem, linhas As List(Of AnosCriteriosAvaliacaoSemestres))
            Dim dominios = BaseDados.Consulta("SELECT Pk_AreaParametroCurriculoDisciplina, Descricao, Ordem FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 " &
                                              "AND AnoLectivo = @p2 ORDER BY Ordem, Pk_AreaParametroCurriculoDisciplina", CriteriosDeAvaliacao.DominiosHelper.Escola(),
                                              CriteriosDeAvaliacao.DominiosHelper.NivelDoCurso(idCurriculo), anoLetivo).Rows.Cast(Of DataRow).ToList()
            For Each r As DataRow In LinhasDoCurso(idCurriculo, False).Rows
                linhas.Add(New AnosCriteriosAvaliacaoSemestres With {
                    .IDDisciplina = CInt(r(0)), .Disciplina = CStr(r(1)), .OrdemDisciplina = CInt(r(2)), .IDGrupoOpcaoDisciplinar = CInt(r(3)), .Visivel = CInt(r(4)) <> 0,
                    .IDAno = CInt(r(5)), .Ano = CStr(r(6)), .OrdemAno = CInt(r(7)),
                    .Dominios = dominios.Select(Function(d) New DominiosCriteriosAvaliacaoSemestres With {.IDDominio = CInt(d(0)), .Dominio = CStr(d(1)), .Ordem = CInt(d(2))}).ToList()})
            Next
        End Sub

        ''' <summary>The course's active subjects in each year of study (soPauta: only those shown on the grade sheet).</summary>
        Private Shared Function LinhasDoCurso(idCurso As Integer, soPauta As Boolean) As DataTable
            Return BaseDados.Consulta("SELECT m.FK_Disciplina, d.NomeExtenso, m.Ordem, m.FK_GrupoOpcaoDisciplinar, m.Activo, a.PK_NomeAnoEscolar, a.Designacao, a.Ano " &
                                      "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                      "JOIN NomeAnoEscolar a ON a.PK_NomeAnoEscolar = dc.FK_NomeAnoEscolar WHERE m.FK_Curso = @p0 AND m.Activo = 1 AND dc.CargaHoraria > 0 " &
                                      "AND (@p1 = 0 OR m.MostraDisciplinaNaPauta = 1) ORDER BY a.Ano, m.Ordem, m.PK_MatrizCurricular", idCurso, soPauta)
        End Function

        Private Shared Sub AcrescentaDestinosDeCopia(idCurso As Integer, anoLetivo As Integer, soVisiveis As Boolean, app As AppItem, destinos As List(Of AnosDisciplinarParaAplicarConfig))
            Dim curso = CStr(If(BaseDados.Escalar("SELECT Nome FROM Curso WHERE PK_Curso = @p0", idCurso), ""))
            For Each r As DataRow In LinhasDoCurso(idCurso, soVisiveis).Rows
                destinos.Add(New AnosDisciplinarParaAplicarConfig With {
                    .IDCurso = idCurso, .Curso = curso, .Fk_Disciplina = CInt(r(0)), .Disciplina = CStr(r(1)), .OrdemDisciplina = CInt(r(2)),
                    .Fk_GrupoOpcaoDisciplinar = CInt(r(3)), .Fk_Ano = CInt(r(5)), .Ano = CStr(r(6)), .OrdemAno = CInt(r(7)), .AplicacaoOrigem = app})
            Next
        End Sub

    End Class

End Namespace
