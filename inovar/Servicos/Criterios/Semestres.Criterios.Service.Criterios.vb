Imports InovarDal
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared

Namespace InovarServices.Semestres.Criterios

    ''' <summary>
    ''' The assessment criteria: for a curriculum (a course, or a professional course offer: IDCurriculo), a school year,
    ''' a period organisation and an application, each subject's (year's, module's) domains with their weights and
    ''' instruments. The rows to configure come from the curriculum (a professional offer's subjects and modules over the
    ''' offer's domains); what was saved fills them.
    ''' </summary>
    Partial Public Class Service

        ''' <summary>The professional applications: criteria of a course offer per subject and module, over its domains.</summary>
        Public Shared Function EProfissional(app As AppItem) As Boolean
            ' Both professional applications share one path, in which rows come from the offer's
            ' subjects and modules instead of from the partial methods below.
            Return app = AppItem.Profissional OrElse app = AppItem.ProfissionalPorModulo
        End Function

        ''' <summary>The rows (subjects, years, modules) of a curriculum in another application, with their domains.</summary>
        Partial Private Shared Sub AcrescentaLinhasDoCurriculo(idCurriculo As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem, linhas As List(Of AnosCriteriosAvaliacaoSemestres))
        End Sub

        ''' <summary>The subjects (years, modules) criteria may be copied to, in another application.</summary>
        Partial Private Shared Sub AcrescentaDestinosDeCopia(idCurso As Integer, anoLetivo As Integer, soVisiveis As Boolean, app As AppItem, destinos As List(Of AnosDisciplinarParaAplicarConfig))
        End Sub

        ''' <summary>The curriculum's criteria rows, with what was saved for them.</summary>
        Public Shared Function [Get](idCurriculo As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem) As List(Of AnosCriteriosAvaliacaoSemestres)
            ' The order of steps matters. Rows are built, stamped with the four key values, filled
            ' from the database (matching relies on those values and on Id), and only then passed
            ' to UpdateNestedDominios.
            Dim linhas As New List(Of AnosCriteriosAvaliacaoSemestres)
            If EProfissional(app) Then
                linhas.AddRange(LinhasDaOferta(idCurriculo))
            Else
                ' Every other application fills the list through the partial method, which
                ' receives the list to append to.
                AcrescentaLinhasDoCurriculo(idCurriculo, anoLetivo, idOrganizacao, app, linhas)
            End If
            For Each l In linhas
                ' These four values are the ones FiltroCriterios and Grava use, so rows returned
                ' here can be saved back unchanged.
                l.IDCurriculo = idCurriculo : l.AnoLetivo = anoLetivo : l.IDOrganizacao = idOrganizacao : l.AplicacaoOrigem = app
            Next
            PreencheGuardados(linhas, idCurriculo, anoLetivo, idOrganizacao, app)
            linhas.ForEach(Sub(x) x.UpdateNestedDominios())
            Return linhas
        End Function

        ''' <summary>A professional offer's subjects and their modules in its course, each with the offer's domains.</summary>
        Private Shared Function LinhasDaOferta(oferta As Integer) As List(Of AnosCriteriosAvaliacaoSemestres)
            ' The offer's domains are read once. Each row below gets its own new domain objects,
            ' because PreencheGuardados writes weights and keys into them row by row.
            Dim dominios = New Profissional.DominiosService().GetDominios(oferta)
            ' Gives one row per subject and module. MIN(Ordem) gives the subject's order, and
            ' MAX(Activo) makes it visible when it is active in any of its matrices: Activo 0 in
            ' one matrix and 1 in another gives Visivel True.
            Return BaseDados.Consulta(
                "SELECT m.FK_Disciplina, d.Nome, MIN(m.Ordem), MAX(m.Activo), mm.FK_Modulo FROM OfertaCurso o JOIN ProfMatrizCurricular m ON m.FK_Curso = o.FK_Curso " &
                "JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina JOIN ProfMatrizModulo mm ON mm.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                "WHERE o.PK_OfertaCurso = @p0 GROUP BY m.FK_Disciplina, d.Nome, mm.FK_Modulo ORDER BY MIN(m.Ordem), MIN(m.PK_MatrizCurricular), mm.FK_Modulo", oferta).Rows.Cast(Of DataRow) _
                .Select(Function(r) New AnosCriteriosAvaliacaoSemestres With {
                    .IDDisciplina = CInt(r(0)), .Disciplina = CStr(r(1)), .OrdemDisciplina = CInt(r(2)), .Visivel = CInt(r(3)) <> 0, .IDModulo = CInt(r(4)),
                    .Dominios = dominios.Select(Function(d) New DominiosCriteriosAvaliacaoSemestres With {
                        .IDDominio = d.Pk_DominiosParaCriteriosProfissional, .Dominio = d.Descricao, .Ordem = d.Ordem}).ToList()}).ToList()
        End Function

        Private Const FiltroCriterios As String = "c.IDCurriculo = @p0 AND c.AnoLetivo = @p1 AND c.IDOrganizacao = @p2 AND c.AplicacaoOrigem = @p3"

        ''' <summary>Fills the rows' domains with the weights and instruments saved for them.</summary>
        Private Shared Sub PreencheGuardados(linhas As List(Of AnosCriteriosAvaliacaoSemestres), idCurriculo As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem)
            ' The application is compared as its enum name, which is the form Grava stores.
            Dim p = New Object() {idCurriculo, anoLetivo, idOrganizacao, app.ToString()}
            Dim criterios = BaseDados.Consulta("SELECT c.PK_Criterio, c.IDAno, c.IDDisciplina, c.IDGrupoOpcaoDisciplinar, c.IDTipoDisciplina, c.IDModulo FROM CriteriosSemestre c WHERE " & FiltroCriterios, p).Rows.Cast(Of DataRow)
            ' Domains, instruments and weights are each loaded in one query for the whole
            ' curriculum and then matched in memory, instead of one query per row.
            Dim dominios = BaseDados.Consulta("SELECT d.PK_DominioCriterio, d.FK_Criterio, d.IDDominio, d.Peso, d.RemaningPeriodoUm, d.RemaningPeriodoDoisUm, d.RemaningPeriodoDoisDois, " &
                                              "d.RemaningPeriodoTresUm, d.RemaningPeriodoTresDois, d.RemaningPeriodoTresTres, d.RemaningPeriodoQuatroUm, d.RemaningPeriodoQuatroDois, " &
                                              "d.RemaningPeriodoQuatroTres, d.RemaningPeriodoQuatroQuatro FROM DominiosCriteriosSemestre d JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio WHERE " & FiltroCriterios, p).Rows.Cast(Of DataRow).ToList()
            ' ORDER BY i.Ordem keeps each domain's instruments in the order Grava wrote them.
            Dim instrumentos = BaseDados.Consulta("SELECT i.PK_InstrumentoCriterio, i.FK_DominioCriterio, i.CodigoIntrumento, i.Instrumento, i.AnoLetivo, i.DataInico, i.DataFim " &
                                                  "FROM InstrumentosCriteriosSemestre i JOIN DominiosCriteriosSemestre d ON d.PK_DominioCriterio = i.FK_DominioCriterio " &
                                                  "JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio WHERE " & FiltroCriterios & " ORDER BY i.Ordem, i.PK_InstrumentoCriterio", p).Rows.Cast(Of DataRow).ToList()
            ' Ordered by period, so each instrument's Pesos list comes out in period order.
            Dim pesos = BaseDados.Consulta("SELECT pe.FK_InstrumentoCriterio, pe.Periodo, pe.Peso FROM PesoInstrumentoCriterioSemestre pe " &
                                           "JOIN InstrumentosCriteriosSemestre i ON i.PK_InstrumentoCriterio = pe.FK_InstrumentoCriterio JOIN DominiosCriteriosSemestre d ON d.PK_DominioCriterio = i.FK_DominioCriterio " &
                                           "JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio WHERE " & FiltroCriterios & " ORDER BY pe.Periodo", p).Rows.Cast(Of DataRow).ToList()

            For Each l In linhas
                Dim linha = l
                ' A saved criterion must match on all five ids. A row that differs in any one of
                ' them, such as the same subject with another module, stays unmatched.
                Dim c = criterios.FirstOrDefault(Function(r) CInt(r(1)) = linha.IDAno AndAlso CInt(r(2)) = linha.IDDisciplina AndAlso CInt(r(3)) = linha.IDGrupoOpcaoDisciplinar AndAlso
                                                              CInt(r(4)) = linha.IDTipoDisciplina AndAlso CInt(r(5)) = linha.IDModulo)
                ' Unmatched rows keep their Id and their domains exactly as built.
                If c Is Nothing Then Continue For
                l.Id = CInt(c(0))
                For Each d In l.Dominios
                    Dim dominio = d
                    ' Uses linha.Id, which was set just above, so the criterion must be matched
                    ' before its domains.
                    Dim r = dominios.FirstOrDefault(Function(x) CInt(x(1)) = linha.Id AndAlso CInt(x(2)) = dominio.IDDominio)
                    If r Is Nothing Then Continue For
                    ' Columns are read by position and must follow the order of the SELECT.
                    d.Id = CInt(r(0)) : d.Peso = CDbl(r(3))
                    d.RemaningPeriodoUm = CDbl(r(4)) : d.RemaningPeriodoDoisUm = CDbl(r(5)) : d.RemaningPeriodoDoisDois = CDbl(r(6))
                    d.RemaningPeriodoTresUm = CDbl(r(7)) : d.RemaningPeriodoTresDois = CDbl(r(8)) : d.RemaningPeriodoTresTres = CDbl(r(9))
                    d.RemaningPeriodoQuatroUm = CDbl(r(10)) : d.RemaningPeriodoQuatroDois = CDbl(r(11)) : d.RemaningPeriodoQuatroTres = CDbl(r(12)) : d.RemaningPeriodoQuatroQuatro = CDbl(r(13))
                    ' dominio is the same object as d, whose Id was set above, so the instruments
                    ' are those of the matched domain row, and each instrument gets the weights
                    ' stored under its own key.
                    d.Instrumentos = instrumentos.Where(Function(i) CInt(i(1)) = dominio.Id).Select(
                        Function(i) New InstrumentosCriteriosSemestre With {
                            .Id = CInt(i(0)), .CodigoIntrumento = CStr(i(2)), .Instrumento = CStr(i(3)), .AnoLetivo = CInt(i(4)), .DataInico = Data(i(5)), .DataFim = Data(i(6)),
                            .Pesos = pesos.Where(Function(pe) CInt(pe(0)) = CInt(i(0))).Select(Function(pe) New PesoIntrumentoPeridoSemestre With {.Periodo = CInt(pe(1)), .Peso = CDec(pe(2))}).ToList()}).ToList()
                Next
            Next
        End Sub

        ''' <summary>
        ''' Turns a stored date text into a Date. NULL gives Nothing, and anything else is parsed
        ''' with the invariant culture, which reads the yyyy-MM-dd text that Grava writes. Text that
        ''' cannot be parsed throws.
        ''' </summary>
        Private Shared Function Data(v As Object) As Date?
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            Return Date.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>Writes the criteria: each one's domains (weight, remainders) and their instruments with their weights.</summary>
        Public Shared Sub Save(criterios As IEnumerable(Of AnosCriteriosAvaliacaoSemestres), utilizador As String)
            ' Save records no IP; CopyTo is the path that passes one.
            Grava(criterios, utilizador, Nothing)
        End Sub

        Private Shared Sub Grava(criterios As IEnumerable(Of AnosCriteriosAvaliacaoSemestres), utilizador As String, ip As String)
            ' ToList enumerates the input once, so a lazy query is not re-run while rows are being
            ' written.
            For Each c In criterios.ToList()
                ' Holds the nine key values. The first four fill @p0 to @p3 of FiltroCriterios,
                ' and the rest fill @p4 to @p8 of the SELECT below.
                Dim chave = New Object() {c.IDCurriculo, c.AnoLetivo, c.IDOrganizacao, c.AplicacaoOrigem.ToString(), c.IDAno, c.IDDisciplina, c.IDGrupoOpcaoDisciplinar, c.IDTipoDisciplina, c.IDModulo}
                ' INSERT OR IGNORE skips the insert when a uniqueness constraint rejects the row,
                ' so the SELECT below yields either the new key or the existing one.
                BaseDados.Executa("INSERT OR IGNORE INTO CriteriosSemestre (IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina, IDGrupoOpcaoDisciplinar, IDTipoDisciplina, IDModulo) " &
                                  "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", chave)
                c.Id = CInt(BaseDados.Escalar("SELECT PK_Criterio FROM CriteriosSemestre c WHERE " & FiltroCriterios & " AND c.IDAno = @p4 AND c.IDDisciplina = @p5 AND " &
                                              "c.IDGrupoOpcaoDisciplinar = @p6 AND c.IDTipoDisciplina = @p7 AND c.IDModulo = @p8", chave))
                ' The audit columns are rewritten on every save, with local time written as
                ' yyyy-MM-dd HH:mm:ss text.
                BaseDados.Executa("UPDATE CriteriosSemestre SET Utilizador = @p1, IP = @p2, DataAlteracao = @p3 WHERE PK_Criterio = @p0", c.Id, utilizador, ip, Date.Now.ToString("yyyy-MM-dd HH:mm:ss"))
                For Each d In c.Dominios
                    ' The same insert-then-select pattern is applied to each domain, keyed by
                    ' criterion and IDDominio, and the key found is stored on the domain object.
                    BaseDados.Executa("INSERT OR IGNORE INTO DominiosCriteriosSemestre (FK_Criterio, IDDominio) VALUES (@p0, @p1)", c.Id, d.IDDominio)
                    d.Id = CInt(BaseDados.Escalar("SELECT PK_DominioCriterio FROM DominiosCriteriosSemestre WHERE FK_Criterio = @p0 AND IDDominio = @p1", c.Id, d.IDDominio))
                    ' The weight and the ten remainder columns always overwrite what was saved,
                    ' zeros included.
                    BaseDados.Executa("UPDATE DominiosCriteriosSemestre SET Peso = @p1, RemaningPeriodoUm = @p2, RemaningPeriodoDoisUm = @p3, RemaningPeriodoDoisDois = @p4, " &
                                      "RemaningPeriodoTresUm = @p5, RemaningPeriodoTresDois = @p6, RemaningPeriodoTresTres = @p7, RemaningPeriodoQuatroUm = @p8, " &
                                      "RemaningPeriodoQuatroDois = @p9, RemaningPeriodoQuatroTres = @p10, RemaningPeriodoQuatroQuatro = @p11 WHERE PK_DominioCriterio = @p0",
                                      d.Id, d.Peso, d.RemaningPeriodoUm, d.RemaningPeriodoDoisUm, d.RemaningPeriodoDoisDois, d.RemaningPeriodoTresUm, d.RemaningPeriodoTresDois,
                                      d.RemaningPeriodoTresTres, d.RemaningPeriodoQuatroUm, d.RemaningPeriodoQuatroDois, d.RemaningPeriodoQuatroTres, d.RemaningPeriodoQuatroQuatro)
                    ' Instruments are replaced as a whole rather than matched. Each save deletes
                    ' them and inserts the list again, so instrument keys change on every save and
                    ' Ordem is simply the list position: three instruments get 0, 1 and 2.
                    BaseDados.Executa("DELETE FROM InstrumentosCriteriosSemestre WHERE FK_DominioCriterio = @p0", d.Id)
                    For ordem = 0 To d.Instrumentos.Count - 1
                        Dim i = d.Instrumentos(ordem)
                        ' A Nothing code is written as "0" and a missing date as NULL. Dates go
                        ' out as yyyy-MM-dd, the form that Data parses back.
                        i.Id = BaseDados.Insere("INSERT INTO InstrumentosCriteriosSemestre (FK_DominioCriterio, Ordem, AnoLetivo, CodigoIntrumento, Instrumento, DataInico, DataFim) " &
                                                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)", d.Id, ordem, i.AnoLetivo, If(i.CodigoIntrumento, "0"), If(i.Instrumento, ""),
                                                If(i.DataInico.HasValue, i.DataInico.Value.ToString("yyyy-MM-dd"), Nothing), If(i.DataFim.HasValue, i.DataFim.Value.ToString("yyyy-MM-dd"), Nothing))
                        For Each pe In i.Pesos
                            ' Writes one row per instrument and period, and INSERT OR REPLACE lets
                            ' a repeated period in Pesos overwrite the earlier value.
                            BaseDados.Executa("INSERT OR REPLACE INTO PesoInstrumentoCriterioSemestre (FK_InstrumentoCriterio, Periodo, Peso) VALUES (@p0, @p1, @p2)", i.Id, pe.Periodo, pe.Peso)
                        Next
                    Next
                Next
            Next
        End Sub

        ''' <summary>
        ''' Gives each chosen subject (year, module) the criteria of the source: its domains' weights and instruments replace
        ''' theirs.
        ''' </summary>
        Public Shared Sub CopyTo(fonte As IEnumerable(Of AnosCriteriosAvaliacaoSemestres), destinos As IEnumerable(Of AnosDisciplinarParaAplicarConfig), utilizador As String, ip As String)
            ' Each source row is copied to every destination. With several source rows, later ones
            ' are written over the same destinations, so for the domains they share, the last
            ' row's values and instruments remain.
            For Each origem In fonte.ToList()
                ' The copy keeps the source's school year and organisation. Curriculum,
                ' application, subject, year, group, type and module are taken from the
                ' destination.
                Dim copias = destinos.Select(Function(d) New AnosCriteriosAvaliacaoSemestres With {
                    .IDCurriculo = d.IDCurso, .AnoLetivo = origem.AnoLetivo, .IDOrganizacao = origem.IDOrganizacao, .AplicacaoOrigem = d.AplicacaoOrigem,
                    .IDAno = d.Fk_Ano, .IDDisciplina = d.Fk_Disciplina, .IDGrupoOpcaoDisciplinar = d.Fk_GrupoOpcaoDisciplinar, .IDTipoDisciplina = d.Fk_TipoDisciplina, .IDModulo = d.FK_Modulo,
                    .Dominios = origem.Dominios.Select(Function(x) CopiaDominio(x)).ToList()}).ToList()
                ' Grava finds or creates each destination's criterion and domains by their keys
                ' and writes the copied values into them.
                Grava(copias, utilizador, ip)
            Next
        End Sub

        ''' <summary>
        ''' Makes a deep copy without keys. Grava writes new Id values into the objects it saves, so
        ''' sharing the source's objects would overwrite the source's keys with the destination's.
        ''' </summary>
        Private Shared Function CopiaDominio(d As DominiosCriteriosAvaliacaoSemestres) As DominiosCriteriosAvaliacaoSemestres
            Return New DominiosCriteriosAvaliacaoSemestres With {
                .IDDominio = d.IDDominio, .Dominio = d.Dominio, .Ordem = d.Ordem, .Peso = d.Peso,
                .RemaningPeriodoUm = d.RemaningPeriodoUm, .RemaningPeriodoDoisUm = d.RemaningPeriodoDoisUm, .RemaningPeriodoDoisDois = d.RemaningPeriodoDoisDois,
                .RemaningPeriodoTresUm = d.RemaningPeriodoTresUm, .RemaningPeriodoTresDois = d.RemaningPeriodoTresDois, .RemaningPeriodoTresTres = d.RemaningPeriodoTresTres,
                .RemaningPeriodoQuatroUm = d.RemaningPeriodoQuatroUm, .RemaningPeriodoQuatroDois = d.RemaningPeriodoQuatroDois,
                .RemaningPeriodoQuatroTres = d.RemaningPeriodoQuatroTres, .RemaningPeriodoQuatroQuatro = d.RemaningPeriodoQuatroQuatro,
                .Instrumentos = d.Instrumentos.Select(Function(i) New InstrumentosCriteriosSemestre With {
                    .CodigoIntrumento = i.CodigoIntrumento, .Instrumento = i.Instrumento, .AnoLetivo = i.AnoLetivo, .DataInico = i.DataInico, .DataFim = i.DataFim,
                    .Pesos = i.Pesos.Select(Function(p) New PesoIntrumentoPeridoSemestre With {.Periodo = p.Periodo, .Peso = p.Peso}).ToList()}).ToList()}
        End Function

        ''' <summary>
        ''' The subjects (years, modules) of the curriculum that criteria may be copied to: for a professional offer, its
        ''' subjects' modules as the criteria screen lists them (soVisiveis: those of the school year's class).
        ''' </summary>
        Public Shared Function GetDisciplinasAnosParaCopia(idCurso As Integer, anoLetivo As Integer, soVisiveis As Boolean, app As AppItem) As List(Of AnosDisciplinarParaAplicarConfig)
            ' Non-professional applications are filled by the partial method and returned at once.
            Dim destinos As New List(Of AnosDisciplinarParaAplicarConfig)
            If Not EProfissional(app) Then
                AcrescentaDestinosDeCopia(idCurso, anoLetivo, soVisiveis, app, destinos)
                Return destinos
            End If
            ' Reads the course name through the offer, giving an empty string when the offer is
            ' not found.
            Dim curso = CStr(If(BaseDados.Escalar("SELECT c.Nome FROM OfertaCurso o JOIN Curso c ON c.PK_Curso = o.FK_Curso WHERE o.PK_OfertaCurso = @p0", idCurso), ""))
            ' Keeps only visible rows, one per subject. LinhasDaOferta has one row per module, so
            ' the first row of each subject stands for it and carries its name and order.
            For Each disciplina In LinhasDaOferta(idCurso).Where(Function(x) x.Visivel).GroupBy(Function(x) x.IDDisciplina).Select(Function(g) g.First())
                ' Passes group 0 and leaves out inactive and ended modules. soVisiveis restricts
                ' the list to modules with hours in the offer's class of the school year.
                For Each m In GLOBAL_.Profissional.ProfissionalCursoService.GetListaModulosProfissional(idCurso, disciplina.IDDisciplina, 0, soVisiveis, anoLetivo, False, False)
                    destinos.Add(New AnosDisciplinarParaAplicarConfig With {
                        .IDCurso = idCurso, .Curso = curso, .Fk_Disciplina = disciplina.IDDisciplina, .Disciplina = disciplina.Disciplina,
                        .OrdemDisciplina = disciplina.OrdemDisciplina, .FK_Modulo = m.Pk_ModuloCurricular, .AplicacaoOrigem = app})
                Next
            Next
            Return destinos
        End Function

        ''' <summary>
        ''' The saved criteria of a curriculum (of every curriculum: Nothing), professional or not, as the screens show
        ''' them: for the criteria's report.
        ''' </summary>
        Public Shared Function GetGuardados(idCurriculo As Integer?, profissionais As Boolean) As List(Of AnosCriteriosAvaliacaoSemestres)
            Dim res As New List(Of AnosCriteriosAvaliacaoSemestres)
            ' Each distinct combination of curriculum, year, organisation and application is read
            ' once. The @p0 IS NULL test is what lets every curriculum through when no id is
            ' given.
            For Each r As DataRow In BaseDados.Consulta("SELECT DISTINCT IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem FROM CriteriosSemestre WHERE (@p0 IS NULL OR IDCurriculo = @p0) ORDER BY IDCurriculo", idCurriculo).Rows
                Dim app As AppItem
                ' A stored application name that is not an AppItem member is skipped, and so is
                ' one on the other side of the professional split.
                If Not [Enum].TryParse(CStr(r(3)), app) OrElse EProfissional(app) <> profissionais Then Continue For
                ' Get rebuilds the rows from the current curriculum, and the Id filter keeps those
                ' with a saved criterion. Saved criteria for a subject or module no longer in the
                ' curriculum therefore do not appear.
                res.AddRange([Get](CInt(r(0)), CInt(r(1)), CInt(r(2)), app).Where(Function(x) x.Id <> 0))
            Next
            Return res
        End Function

    End Class

End Namespace
