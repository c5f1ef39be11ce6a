Imports InovarDal
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico.ParametroAvaliacao
Imports InovarMais.Core.Shared

Namespace InovarServices.EnsinoBasico.ParametroAvaliacao

    ''' <summary>
    ''' The course-wide parameters (the "&lt;Global&gt;" row): of a course (a professional offer's: its key, school year 0)
    ''' with subject 0, by kind.
    ''' </summary>
    Public Class ParametroAvaliacaoService

        ''' <summary>
        ''' The years offered per parameter come from the course's teaching level, looked up through
        ''' CurriculosServiceNovoLayout. The rest is left to Lista.
        ''' </summary>
        Public Function DaListaParametros(pkcurso As Integer, PKdisciplina As Integer, PKgrupoOpcao As Integer, anoletivo As Integer, tipo As TipoParametro, fkAvaliacao As Integer) As List(Of DTOParametroAvaliacao)
            Dim anos = New CurriculosServiceNovoLayout().DaListaAnosNivelEnsino(ParametrosDados.NivelDoCurso(pkcurso), 0)
            Return Lista(pkcurso, PKdisciplina, PKgrupoOpcao, anoletivo, tipo, anos)
        End Function

        ''' <summary>
        ''' The caller supplies the years here, for example the per-class list built by
        ''' GetDadosAnosNomeEscolarTurma.
        ''' </summary>
        Public Function DaListaParametrosProfissional(pkcurso As Integer, PKdisciplina As Integer, PKgrupoOpcao As Integer, anoletivo As Integer, tipo As TipoParametro, fkAvaliacao As Integer,
                                                      lAnosNomeEscolar As List(Of DTONomeAnoEscolar), idTurma As Integer, colTo123 As Boolean) As List(Of DTOParametroAvaliacao)
            Return Lista(pkcurso, PKdisciplina, PKgrupoOpcao, anoletivo, tipo, lAnosNomeEscolar)
        End Function

        Private Function Lista(pkcurso As Integer, PKdisciplina As Integer, PKgrupoOpcao As Integer, anoletivo As Integer, tipo As TipoParametro, anos As List(Of DTONomeAnoEscolar)) As List(Of DTOParametroAvaliacao)
            ' Only global rows are read, meaning FK_MatrizCurricular 0 and Secundario 0. The kind
            ' is compared by its enum name from GetName. Ties in Ordem keep creation order through
            ' the key.
            Return BaseDados.Consulta("SELECT PK_ParametroAvaliacao, Parametro, Ordem, App FROM ParametroAvaliacao WHERE FK_MatrizCurricular = 0 AND Secundario = 0 AND FK_Curso = @p0 " &
                                      "AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2 AND AnoLectivo = @p3 AND TipoParametro = @p4 ORDER BY Ordem, PK_ParametroAvaliacao",
                                      pkcurso, PKdisciplina, PKgrupoOpcao, anoletivo, tipo.GetName()).Rows.Cast(Of DataRow).
                Select(Function(r)
                           ' Course, subject, group, year and kind are copied from the arguments
                           ' rather than read from the row, because the WHERE already fixed them.
                           Dim p As New DTOParametroAvaliacao With {.PK_ParametroAvaliacao = CInt(r(0)), .Parametro = CStr(r(1)), .Ordem = CInt(r(2)), .AppItem = CInt(r(3)),
                               .FK_Curso = pkcurso, .FK_Disciplina = PKdisciplina, .FK_GrupoOpcaoDisciplinar = PKgrupoOpcao, .AnoLectivo = anoletivo, .TipoParametro = tipo.GetName()}
                           ' ParametrosDados.Anos is called once per parameter and serves as a
                           ' lookup from year key to a stored flag.
                           Dim guardados = ParametrosDados.Anos(p.PK_ParametroAvaliacao)
                           For Each a In anos
                               ' A year is available only when it is stored and its flag is true.
                               ' With years 461, 462 and 463 and stored {461: True, 462: False},
                               ' the flags are True, False, False. Id carries the year's class
                               ' key.
                               p.AnosDisponiveis.Add(New DTOParametroAvaliacao.AnoDisponivel With {.Id = a.IdTurma, .IdAno = a.PK_NomeAnoEscolar, .Disponivel = (guardados.ContainsKey(a.PK_NomeAnoEscolar) AndAlso guardados(a.PK_NomeAnoEscolar))})
                           Next
                           Return p
                       End Function).ToList()
        End Function

        Public Function VerificaSeParametrosTemNotas(pks As IEnumerable(Of Integer), incluiNotas As Boolean, incluiAvaliacoes As Boolean) As Dictionary(Of Integer, Boolean)
            ' The result is keyed by parameter key, as TemNotas returns it.
            Return ParametrosDados.TemNotas(pks)
        End Function

        Public Function VerificaSeParametroTemNotas(pk As Integer, incluiNotas As Boolean, incluiAvaliacoes As Boolean) As Boolean
            ' The Dictionary indexer throws KeyNotFoundException when TemNotas leaves pk out of
            ' its result.
            Return ParametrosDados.TemNotas({pk})(pk)
        End Function

        Public Sub ApagaParametro(pk As Integer, utilizador As String, ip As String)
            ' The parameter is removed first, and the log entry is written only when Apaga returns
            ' without throwing.
            ParametrosDados.Apaga(pk)
            LogCurriculos.Regista(utilizador, ip, "Apagou o parâmetro {0}", pk)
        End Sub

        Public Sub ApagaNotasDoParametro(pk As Integer, utilizador As String, ip As String)
            ' The count that Executa returns is written to the log with the parameter key.
            Dim n = BaseDados.Executa("DELETE FROM NotaParametro WHERE FK_ParametroAvaliacao = @p0", pk)
            LogCurriculos.Regista(utilizador, ip, "Apagou {0} notas do parâmetro {1}", n, pk)
        End Sub

        Public Sub GravaParametros(parametros As List(Of DTOParametroAvaliacao), utilizador As String, ip As String)
            For Each p In parametros
                ' Key 0 means new. The insert fixes course, subject, group, year, kind and App,
                ' which the update never changes again.
                If p.PK_ParametroAvaliacao = 0 Then
                    ' Insere returns the new key, which is written back so that GravaAnos and the
                    ' caller both see it. A missing name or kind is stored as an empty string, and
                    ' names are trimmed.
                    p.PK_ParametroAvaliacao = BaseDados.Insere("INSERT INTO ParametroAvaliacao (FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, AnoLectivo, TipoParametro, Parametro, Ordem, App, Utilizador) " &
                                                               "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", p.FK_Curso, p.FK_Disciplina, p.FK_GrupoOpcaoDisciplinar, p.AnoLectivo,
                                                               If(p.TipoParametro, ""), Trim(If(p.Parametro, "")), p.Ordem, p.AppItem, utilizador)
                Else
                    BaseDados.Executa("UPDATE ParametroAvaliacao SET Parametro = @p1, Ordem = @p2, Utilizador = @p3 WHERE PK_ParametroAvaliacao = @p0",
                                      p.PK_ParametroAvaliacao, Trim(If(p.Parametro, "")), p.Ordem, utilizador)
                End If
                ' Runs after the insert or update, so a new parameter already has its key when its
                ' years are written.
                ParametrosDados.GravaAnos(p.PK_ParametroAvaliacao, p.AnosDisponiveis)
            Next
            ' Counts every parameter in the list, whether it was inserted or updated.
            LogCurriculos.Regista(utilizador, ip, "Gravou {0} parâmetros globais", parametros.Count)
        End Sub

        ''' <summary>Copies the previous year's parameters whose names this year lacks, with their years.</summary>
        Public Sub RecuperaParametrosAnoAnterior(pkcurso As Integer, PKdisciplina As Integer, PKgrupoOpcao As Integer, anoletivo As Integer, tipo As TipoParametro, fkAvaliacao As Integer,
                                                 utilizador As String, ip As String)
            Dim n = 0
            ' Reads the previous year's global rows for the same course, subject, group and kind
            ' that have no row of the same trimmed name this year. The table is read in full
            ' before the loop, so two previous-year rows sharing a name are both copied.
            For Each r As DataRow In BaseDados.Consulta("SELECT p.PK_ParametroAvaliacao FROM ParametroAvaliacao p WHERE p.FK_MatrizCurricular = 0 AND p.Secundario = 0 AND p.FK_Curso = @p0 " &
                                                        "AND p.FK_Disciplina = @p1 AND p.FK_GrupoOpcaoDisciplinar = @p2 AND p.AnoLectivo = @p3 AND p.TipoParametro = @p4 AND NOT EXISTS " &
                                                        "(SELECT 1 FROM ParametroAvaliacao a WHERE a.FK_MatrizCurricular = 0 AND a.Secundario = 0 AND a.FK_Curso = p.FK_Curso AND a.FK_Disciplina = p.FK_Disciplina " &
                                                        "AND a.FK_GrupoOpcaoDisciplinar = p.FK_GrupoOpcaoDisciplinar AND a.AnoLectivo = @p5 AND a.TipoParametro = p.TipoParametro AND TRIM(a.Parametro) = TRIM(p.Parametro))",
                                                        pkcurso, PKdisciplina, PKgrupoOpcao, anoletivo - 1, tipo.GetName(), anoletivo).Rows
                ' INSERT ... SELECT copies course, subject, group, kind, name, order and App from
                ' the source row, giving it this year and this user. Insere returns the new key.
                Dim pk = BaseDados.Insere("INSERT INTO ParametroAvaliacao (FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, AnoLectivo, TipoParametro, Parametro, Ordem, App, Utilizador) " &
                                          "SELECT FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, @p1, TipoParametro, Parametro, Ordem, App, @p2 FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao = @p0",
                                          r(0), anoletivo, utilizador)
                ' Copies the source parameter's year flags onto the new row.
                ParametrosDados.CopiaAnos(CInt(r(0)), pk)
                n += 1
            Next
            ' Logs the number of parameters copied and the year they came from, anoletivo - 1.
            LogCurriculos.Regista(utilizador, ip, "Recuperou {0} parâmetros globais do curso {1} de {2}", n, pkcurso, anoletivo - 1)
        End Sub
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    ''' <summary>Copies parameters and domains of an origin course's subjects (and year) to a destination course.</summary>
    Public Class CopyParametrosEDominiosService

        ''' <summary>A parameter of a matrix subject, with its domain.</summary>
        <Serializable>
        Public Class rParametroEDominio
            Public Property IdParametro As Integer
            Public Property IdMatrizCurricular As Integer
            Public Property IdDisciplina As Integer
            Public Property Disciplina As String = ""
            ''' <summary>
            ''' Always 0 for rows from GetAllDataProfissional.
            ''' </summary>
            Public Property IdGrupoOpcaoDisciplinar As Integer
            ''' <summary>
            ''' The component type from CorrespondenciaTipoDisciplinasSecundario. It is 0 when a
            ''' matrix line has none, and always 0 for professional rows.
            ''' </summary>
            Public Property IdTipo As Integer
            Public Property Parametro As String = ""
            ''' <summary>
            ''' The domain key from FK_Area.
            ''' </summary>
            Public Property IdArea As Integer
            ''' <summary>
            ''' The domain's description, falling back to its code when the description is empty in
            ''' GetAllData. It is an empty string when no domain row matches.
            ''' </summary>
            Public Property DescricaoArea As String = ""
            ''' <summary>
            ''' The row's App column, cast from integer.
            ''' </summary>
            Public Property App As AppItem
        End Class

        ''' <summary>The parameters of the course's subjects in the school year.</summary>
        Public Shared Function GetAllData(anoLectivo As Integer, idCurso As Integer) As List(Of rParametroEDominio)
            ' Selects parameters tied to the course's matrix lines, excluding offer and secondary
            ' rows. IIF uses the area code when the description is empty. The IFNULLs turn a
            ' missing type or area into 0 or an empty string, so Lista can cast each column.
            Return Lista("SELECT p.PK_ParametroAvaliacao, m.PK_MatrizCurricular, m.FK_Disciplina, d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, IFNULL(t.FK_TipoDisciplina, 0), p.Parametro, p.FK_Area, " &
                         "IFNULL(IIF(a.Descricao = '', a.Codigo, a.Descricao), ''), p.App FROM ParametroAvaliacao p JOIN MatrizCurricular m ON m.PK_MatrizCurricular = p.FK_MatrizCurricular " &
                         "JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                         "LEFT JOIN AreaParametroCurriculoDisciplina a ON a.PK_AreaParametroCurriculoDisciplina = p.FK_Area " &
                         "WHERE m.FK_Curso = @p0 AND p.AnoLectivo = @p1 AND p.NumeroOfertaCurso = 0 AND p.Secundario = 0 ORDER BY d.NomeExtenso, p.Ordem", idCurso, anoLectivo)
        End Function

        ''' <summary>The parameters of the professional offer's subjects.</summary>
        Public Shared Function GetAllDataProfissional(numeroOfertaCurso As Integer) As List(Of rParametroEDominio)
            ' Rows are selected by offer number alone, with no year filter. FK_MatrizCurricular >
            ' 0 leaves out the global rows. Group and type are fixed at 0 to match the ten-column
            ' shape that Lista expects.
            Return Lista("SELECT p.PK_ParametroAvaliacao, m.PK_MatrizCurricular, m.FK_Disciplina, d.Nome, 0, 0, p.Parametro, p.FK_Area, IFNULL(a.Descricao, ''), p.App " &
                         "FROM ParametroAvaliacao p JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = p.FK_MatrizCurricular JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                         "LEFT JOIN DominiosParaCriteriosProfissional a ON a.Pk_DominiosParaCriteriosProfissional = p.FK_Area " &
                         "WHERE p.NumeroOfertaCurso = @p0 AND p.Secundario = 0 AND p.FK_MatrizCurricular > 0 ORDER BY d.Nome, p.Ordem", numeroOfertaCurso)
        End Function

        Private Shared Function Lista(sql As String, ParamArray valores As Object()) As List(Of rParametroEDominio)
            ' Both queries must return these ten columns in this order. CInt or CStr on a DBNull
            ' would throw.
            Return BaseDados.Consulta(sql, valores).Rows.Cast(Of DataRow).Select(Function(r) New rParametroEDominio With {
                .IdParametro = CInt(r(0)), .IdMatrizCurricular = CInt(r(1)), .IdDisciplina = CInt(r(2)), .Disciplina = CStr(r(3)), .IdGrupoOpcaoDisciplinar = CInt(r(4)),
                .IdTipo = CInt(r(5)), .Parametro = CStr(r(6)), .IdArea = CInt(r(7)), .DescricaoArea = CStr(r(8)), .App = CType(CInt(r(9)), AppItem)}).ToList()
        End Function

        ''' <summary>
        ''' Gives each parameter to the destination course's subject of the same subject, option group and component, in
        ''' the school year, with its domain (the destination level's of the same code); a subject the course lacks is left.
        ''' </summary>
        Public Shared Sub SaveDominiosEParametros(idCursoDestino As Integer, anoLectivo As Integer, parametros As List(Of rParametroEDominio), utilizador As String)
            ' The destination level is read once and used to map every parameter's domain.
            Dim nivel = ParametrosDados.NivelDoCurso(idCursoDestino)
            For Each p In parametros
                ' Finds the destination matrix line with the same subject, option group and
                ' component. A line with no type row counts as component 0, matching IdTipo 0.
                Dim destino = BaseDados.Escalar("SELECT m.PK_MatrizCurricular FROM MatrizCurricular m LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                                "WHERE m.FK_Curso = @p0 AND m.FK_Disciplina = @p1 AND m.FK_GrupoOpcaoDisciplinar = @p2 AND IFNULL(t.FK_TipoDisciplina, 0) = @p3",
                                                idCursoDestino, p.IdDisciplina, p.IdGrupoOpcaoDisciplinar, p.IdTipo)
                ' A subject the destination course lacks gives Nothing, and that parameter is
                ' skipped.
                If destino Is Nothing Then Continue For
                ' Copies to the matrix line as a non-offer parameter (offer 0) of the given year,
                ' with the domain mapped to the destination level.
                ParametrosDados.CopiaParametro(p.IdParametro, CInt(destino), 0, anoLectivo, ParametrosDados.MapeiaDominio(p.IdArea, nivel, anoLectivo), utilizador)
            Next
        End Sub

        ''' <summary>
        ''' Gives each parameter to the destination offer's subject of the same subject, with its domain (the destination
        ''' offer's of the same description, created when missing).
        ''' </summary>
        Public Shared Sub SaveDominiosEParametrosProfissional(numeroOfertaOrigem As Integer, idCursoDestino As Integer, numeroOfertaDestino As Integer, anoLectivo As Integer,
                                                              parametros As List(Of rParametroEDominio), utilizador As String)
            For Each p In parametros
                ' The destination is matched on subject alone, among active matrix lines only.
                Dim destino = BaseDados.Escalar("SELECT PK_MatrizCurricular FROM ProfMatrizCurricular WHERE FK_Curso = @p0 AND FK_Disciplina = @p1 AND Activo = 1", idCursoDestino, p.IdDisciplina)
                If destino Is Nothing Then Continue For
                ' Offer parameters take year 0 and the destination offer number. The domain
                ' mapping may create domains in the destination offer.
                ParametrosDados.CopiaParametro(p.IdParametro, CInt(destino), numeroOfertaDestino, 0, MapeiaDominioProfissional(p.IdArea, numeroOfertaDestino, utilizador), utilizador)
            Next
        End Sub

        ''' <summary>The destination offer's domain of the same description as the origin's, created when missing (0: none).</summary>
        Friend Shared Function MapeiaDominioProfissional(pkDominio As Integer, ofertaDestino As Integer, utilizador As String) As Integer
            ' 0 means no domain and stays 0.
            If pkDominio = 0 Then Return 0
            Dim o = BaseDados.Consulta("SELECT FK_OfertaCurso, Ordem, Abreviatura, Descricao, Transversal FROM DominiosParaCriteriosProfissional WHERE Pk_DominiosParaCriteriosProfissional = @p0", pkDominio)
            ' An unknown domain key also maps to 0.
            If o.Rows.Count = 0 Then Return 0
            Dim r = o.Rows(0)
            ' A domain already in the destination offer is used as it is.
            If CInt(r(0)) = ofertaDestino Then Return pkDominio
            ' Matches on exact description, so two origin domains with the same description map to
            ' one destination domain. Later parameters with the same domain find the copy made for
            ' the first.
            Dim d = BaseDados.Escalar("SELECT Pk_DominiosParaCriteriosProfissional FROM DominiosParaCriteriosProfissional WHERE FK_OfertaCurso = @p0 AND Descricao = @p1", ofertaDestino, r(3))
            If d IsNot Nothing Then Return CInt(d)
            ' The copy takes the origin's order, abbreviation and description. Transversal is true
            ' for any nonzero stored value.
            Dim novo As New InovarDal.DALIDENT.DominiosParaCriteriosProfissional With {.NumeroOfertaCurso = ofertaDestino, .Ordem = CInt(r(1)), .Abreviatura = CStr(r(2)),
                .Descricao = CStr(r(3)), .Transversal = CLng(r(4)) <> 0}
            Call New InovarServices.Profissional.DominiosService().Save(novo, utilizador)
            ' Returns the key that Save leaves on the object.
            Return novo.Pk_DominiosParaCriteriosProfissional
        End Function
    End Class

    ''' <summary>Replicates one subject's parameters and domains to chosen subjects of a destination course.</summary>
    Public Class ReplicaDominiosEParametrosServices

        ''' <summary>A subject of the destination course.</summary>
        Public Class rDisciplinaParametro
            Public Property idMatriz As Integer
            Public Property idDisciplina As Integer
            Public Property disciplina As String = ""
            Public Property idGrupo As Integer
            Public Property idTipo As Integer
        End Class

        ''' <summary>The course's active subjects (a professional course's by its subjects' matrix).</summary>
        Public Shared Function GetDisciplinas(idCurso As Integer, numeroOfertaCurso As Integer, app As AppItem) As List(Of rDisciplinaParametro)
            ' The professional query returns 0 for group and type, so both queries give the same
            ' five columns.
            Dim sql = If(app = AppItem.Profissional,
                "SELECT m.PK_MatrizCurricular, m.FK_Disciplina, d.Nome, 0, 0 FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                "WHERE m.FK_Curso = @p0 AND m.Activo = 1 ORDER BY m.Ordem, d.Nome",
                "SELECT m.PK_MatrizCurricular, m.FK_Disciplina, d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, IFNULL(t.FK_TipoDisciplina, 0) FROM MatrizCurricular m " &
                "JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                "WHERE m.FK_Curso = @p0 AND m.Activo = 1 ORDER BY m.Ordem, d.NomeExtenso")
            Return BaseDados.Consulta(sql, idCurso).Rows.Cast(Of DataRow).Select(Function(r) New rDisciplinaParametro With {
                .idMatriz = CInt(r(0)), .idDisciplina = CInt(r(1)), .disciplina = CStr(r(2)), .idGrupo = CInt(r(3)), .idTipo = CInt(r(4))}).ToList()
        End Function

        ''' <summary>
        ''' Gives each chosen subject the origin subject's parameters of the school year with their domains (the destination
        ''' level's of the same code) and years; a parameter it already has in that domain is left. isTemp: the
        ''' destination is a secondary course, whose subjects' parameters are kept by subject, group and component.
        ''' </summary>
        Public Shared Sub SaveParametrosEDominiosEntreDisciplinas(idCursoDestino As Integer, idMatriz As Integer, anoLectivo As Integer, idDisciplina As Integer, idGrupo As Integer,
                                                                  idTipo As Integer, isTemp As Boolean, utilizador As String, disciplinas As List(Of rDisciplinaParametro))
            Dim nivel = ParametrosDados.NivelDoCurso(idCursoDestino)
            ' The origin parameters of the matrix line and year are read once, in order, and
            ' reused for every destination subject.
            Dim origem = BaseDados.Consulta("SELECT PK_ParametroAvaliacao, FK_Area FROM ParametroAvaliacao WHERE FK_MatrizCurricular = @p0 AND NumeroOfertaCurso = 0 AND AnoLectivo = @p1 " &
                                            "AND Secundario = 0 ORDER BY Ordem", idMatriz, anoLectivo).Rows.Cast(Of DataRow).ToList()
            ' Copies every origin parameter to every chosen subject. For example, 3 subjects and 4
            ' parameters give 12 copy attempts, each mapping its domain again.
            For Each d In disciplinas
                For Each r In origem
                    Dim area = ParametrosDados.MapeiaDominio(CInt(r(1)), nivel, anoLectivo)
                    If isTemp Then
                        ' Counts secondary rows (Secundario 1) of this subject, group, component
                        ' and year that have the same trimmed name and the mapped domain.
                        Dim ja = CLng(BaseDados.Escalar("SELECT COUNT(*) FROM ParametroAvaliacao a JOIN ParametroAvaliacao o ON o.PK_ParametroAvaliacao = @p0 WHERE a.Secundario = 1 " &
                                                        "AND a.FK_Disciplina = @p1 AND a.FK_GrupoOpcaoDisciplinar = @p2 AND a.FK_TipoDisciplina = @p3 AND a.AnoLectivo = @p4 " &
                                                        "AND TRIM(a.Parametro) = TRIM(o.Parametro) AND a.FK_Area = @p5", r(0), d.idDisciplina, d.idGrupo, d.idTipo, anoLectivo, area))
                        ' A parameter already present is skipped, and so are its years.
                        If ja > 0 Then Continue For
                        ' Stores a secondary row keyed by subject, group and component instead of
                        ' by matrix line. It copies name, order and App from the origin and takes
                        ' the mapped domain and this user.
                        Dim pk = BaseDados.Insere("INSERT INTO ParametroAvaliacao (Secundario, FK_Disciplina, FK_GrupoOpcaoDisciplinar, FK_TipoDisciplina, AnoLectivo, Parametro, Ordem, FK_Area, App, Utilizador) " &
                                                  "SELECT 1, @p1, @p2, @p3, @p4, Parametro, Ordem, @p5, App, @p6 FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao = @p0",
                                                  r(0), d.idDisciplina, d.idGrupo, d.idTipo, anoLectivo, area, utilizador)
                        ' Copies the origin parameter's year flags onto the new key from Insere.
                        ParametrosDados.CopiaAnos(CInt(r(0)), pk)
                    Else
                        ' Regular courses copy to the destination matrix line as a non-offer
                        ' parameter (offer 0) of the year.
                        ParametrosDados.CopiaParametro(CInt(r(0)), d.idMatriz, 0, anoLectivo, area, utilizador)
                    End If
                Next
            Next
        End Sub

        ''' <summary>The professional version: the origin offer's subject's parameters to the destination offer's subjects.</summary>
        Public Shared Sub SaveParametrosEDominiosEntreDisciplinasProfissional(idCursoOrigem As Integer, numeroOfertaOrigem As Integer, idCursoDestino As Integer, numeroOfertaDestino As Integer,
                                                                              idMatriz As Integer, idDisciplina As Integer, idGrupo As Integer, disciplinas As List(Of rDisciplinaParametro),
                                                                              anoLectivo As Integer, utilizador As String)
            ' Origin offer parameters are read by matrix line and offer number, with no year
            ' filter.
            Dim origem = BaseDados.Consulta("SELECT PK_ParametroAvaliacao, FK_Area FROM ParametroAvaliacao WHERE FK_MatrizCurricular = @p0 AND NumeroOfertaCurso = @p1 AND Secundario = 0 " &
                                            "ORDER BY Ordem", idMatriz, numeroOfertaOrigem).Rows.Cast(Of DataRow).ToList()
            For Each d In disciplinas
                For Each r In origem
                    ' Copies as offer parameters with year 0. The mapping may create domains in
                    ' the destination offer.
                    ParametrosDados.CopiaParametro(CInt(r(0)), d.idMatriz, numeroOfertaDestino, 0,
                                                   CopyParametrosEDominiosService.MapeiaDominioProfissional(CInt(r(1)), numeroOfertaDestino, utilizador), utilizador)
                Next
            Next
        End Sub
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    Public Class ProfisionalService

        ''' <summary>The years of study of a professional offer: one per class of the offer.</summary>
        Public Class DadosAnosNomeEscolarTurma
            ''' <summary>
            ''' Created with the object, so the list is never Nothing, even when no class is found.
            ''' </summary>
            Public Property ListaNomeAnoEscolar As New List(Of DTONomeAnoEscolar)
        End Class

        ''' <summary>
        ''' The offer's classes (that of idTurma) as its years of study (the professional level's 1.º to 3.º year), named
        ''' 1.º to 3.º or 10.º to 12.º (anoCurricular123).
        ''' </summary>
        Public Shared Function GetDadosAnosNomeEscolarTurma(idTurma As Integer, idCurso As Integer, anoCurricular123 As Boolean) As DadosAnosNomeEscolarTurma
            Dim r As New DadosAnosNomeEscolarTurma
            Dim i = 0
            ' Takes the class and the classes that share its non-null offer. A class with no offer
            ' matches only itself, because the subquery gives NULL. An unknown class matches
            ' nothing and yields an empty list.
            For Each t As DataRow In BaseDados.Consulta("SELECT PK_Turma FROM Turma WHERE PK_Turma = @p0 OR (FK_OfertaCurso IS NOT NULL AND FK_OfertaCurso = (SELECT FK_OfertaCurso FROM Turma WHERE PK_Turma = @p0)) " &
                                                        "ORDER BY Ano, PK_Turma", idTurma).Rows
                i += 1
                ' At most three classes become years, taken in order of Ano and then key.
                If i > 3 Then Exit For
                ' If returns the integer, which is then joined to ".º". The second class is "2.º"
                ' with anoCurricular123 and "11.º" without it.
                Dim nome = If(anoCurricular123, i, i + 9) & ".º"
                ' The year key is 460 + i, so the first three classes get 461, 462 and 463, with
                ' Ano 1 to 3. IdTurma ties each year to its class.
                r.ListaNomeAnoEscolar.Add(New DTONomeAnoEscolar With {.PK_NomeAnoEscolar = 460 + i, .FK_NivelEnsino = 46, .Ano = i, .Designacao = nome & " Ano",
                                                                      .NomeAbreviadoParaTurma = nome, .IdTurma = CInt(t(0))})
            Next
            Return r
        End Function
    End Class

End Namespace

Namespace InovarProfissionalDAL.DAL

    ''' <summary>A subject of a professional course's matrix, by its key.</summary>
    Public Class MatrizCurricular
        Public Property Pk_MatrizCurricular As Integer
        Public Property Fk_Curso As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Fk_GrupoOpcaoDisciplinar As Integer

        ''' <summary>
        ''' An unknown key leaves the loaded properties at 0.
        ''' </summary>
        Public Sub New(pk As Integer)
            Dim dt = BaseDados.Consulta("SELECT PK_MatrizCurricular, FK_Curso, FK_Disciplina FROM ProfMatrizCurricular WHERE PK_MatrizCurricular = @p0", pk)
            If dt.Rows.Count = 0 Then Return
            Pk_MatrizCurricular = CInt(dt.Rows(0)(0))
            Fk_Curso = CInt(dt.Rows(0)(1))
            Fk_Disciplina = CInt(dt.Rows(0)(2))
        End Sub
    End Class

    Partial Public Class CursoService
        ''' <summary>The name of the class's course.</summary>
        Public Function DaNomeCursoPelaTurma(idTurma As Integer) As String
            ' Passes the scalar, which is Nothing when no class matches, to Ler.Txt.
            Return Ler.Txt(BaseDados.Escalar("SELECT c.Nome FROM Turma t JOIN Curso c ON c.PK_Curso = t.FK_Curso WHERE t.PK_Turma = @p0", idTurma))
        End Function
    End Class

    ''' <summary>The professional school years.</summary>
    Partial Public Class AnoLectivoService
        Public Function DaListaAnosLectivos(pkEscola As Integer) As DataSet
            Dim ds As New DataSet
            ' Lists every school year, newest first. The Ano and AnoLectivoX aliases are the names
            ' that AnoLectivo.Columns holds.
            Dim dt = BaseDados.Consulta("SELECT PK_AnoLectivo AS Ano, Texto AS AnoLectivoX FROM AnoLectivo ORDER BY PK_AnoLectivo DESC")
            ds.Tables.Add(dt)
            Return ds
        End Function
    End Class

    Partial Public Class AnoLectivo
        ''' <summary>
        ''' Column names of the DataSet that DaListaAnosLectivos returns.
        ''' </summary>
        Public Class Columns
            Public Const Ano As String = "Ano"
            Public Const AnoLectivoX As String = "AnoLectivoX"
        End Class
    End Class

End Namespace

Namespace InovarDal.DataAcessFactorys

    ''' <summary>The criteria that use a domain.</summary>
    Partial Public Class CriteriosV2Factory
        ''' <summary>
        ''' Whether criteria of the application use the domain (the professional offers' domains: the professional
        ''' criteria; the parameters' domains: the other criteria).
        ''' </summary>
        Public Shared Function VerificaDominioEmUso(pkDominio As Integer, app As InovarMais.Core.Shared.AppItem) As Boolean
            ' Only this AppItem counts as professional here.
            Dim profissional = app = InovarMais.Core.Shared.AppItem.Gestao_do_Curso_EstruturaDescricritivaProf
            ' The IN test gives 1 or 0 and is compared with the flag. A professional caller counts
            ' only criteria from Profissional or ProfissionalPorModulo, and any other caller
            ' counts only the rest. A criterion with a NULL origin gives NULL and is counted by
            ' neither.
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM DominiosCriteriosSemestre d JOIN CriteriosSemestre c ON c.PK_Criterio = d.FK_Criterio " &
                                          "WHERE d.IDDominio = @p0 AND (c.AplicacaoOrigem IN (@p1, @p2)) = @p3", pkDominio,
                                          InovarMais.Core.Shared.AppItem.Profissional.ToString(), InovarMais.Core.Shared.AppItem.ProfissionalPorModulo.ToString(), profissional)) > 0
        End Function
    End Class

    Partial Public Class CriteriosFactory
        ''' <summary>Removes the domain from the regular courses' criteria.</summary>
        Public Shared Sub DeleteCriteriosDoDominio(pkDominio As Integer)
            ' Deletes only the domain's links to criteria whose origin is not one of the two
            ' professional applications; the criteria rows themselves stay. With a NULL origin,
            ' NOT IN gives NULL, so those links are kept.
            BaseDados.Executa("DELETE FROM DominiosCriteriosSemestre WHERE IDDominio = @p0 AND FK_Criterio IN (SELECT PK_Criterio FROM CriteriosSemestre WHERE AplicacaoOrigem NOT IN (@p1, @p2))",
                              pkDominio, InovarMais.Core.Shared.AppItem.Profissional.ToString(), InovarMais.Core.Shared.AppItem.ProfissionalPorModulo.ToString())
        End Sub
    End Class

End Namespace
