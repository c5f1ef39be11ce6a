Imports InovarDal
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico.ParametroAvaliacao

' A course's special criteria (the CriteriosGaldenix screen): its domains' weights and its subjects' parameters'
' weights in each year of study, and the mention of each level. The domains are the level's
' AreaParametroCurriculoDisciplina rows and the parameters ParametroAvaliacao rows.

Namespace InovarServices

    ''' <summary>
    ''' Holds the lookups and weight storage shared by the domain and parameter criteria classes
    ''' below. Pesos and GravaPesos take the weights table as an argument, so
    ''' CriterioDominioCursoPeso and CriterioParametroCursoPeso are read and written the same way.
    ''' In both tables, FK_Criterio points at the owning criterion row and FK_NomeAnoEscolar at the
    ''' year of study.
    ''' </summary>
    Public Class GestaoCriteriosEspeciaisHelper

        ''' <summary>A year of study of the course (ID: PK_NomeAnoEscolar).</summary>
        Public Class AnoEscolar
            Public Property ID As Integer
            Public Property Nome As String = ""
        End Class

        ''' <summary>A level (Valor, 1 to 5) with the course's mention and its abbreviation in a school year.</summary>
        Public Class EscalaCriterios
            Public Property IDCurso As Integer
            Public Property AnoLetivo As Integer
            Public Property Valor As Integer
            Public Property Qualitativa As String = ""
            Public Property Abreviatura As String = ""
        End Class

        ''' <summary>The years of study of the course's teaching level, in order.</summary>
        Public Shared Function DaListaAnosDoCurso(idCurso As Integer) As List(Of AnoEscolar)
            ' The course's teaching level is looked up first. That level's years are then turned
            ' into ID/name pairs, keeping the order in which Contexto returns them.
            Return Contexto.AnosDoNivel(Contexto.NivelDoCurso(idCurso)).Select(Function(a) New AnoEscolar With {.ID = a.PK_NomeAnoEscolar, .Nome = a.Designacao}).ToList()
        End Function

        ''' <summary>The domains' descriptions by key.</summary>
        Public Shared Function HashDominios(ids As IEnumerable(Of Integer)) As Dictionary(Of Integer, String)
            ' The "{0}" in the SQL is filled by PorChave with one parameter marker per distinct
            ' id. Ids that have no row in the table are simply missing from the dictionary.
            Return PorChave("SELECT PK_AreaParametroCurriculoDisciplina, Descricao FROM AreaParametroCurriculoDisciplina WHERE PK_AreaParametroCurriculoDisciplina IN ({0})", ids,
                            Function(r) CStr(r(1)))
        End Function

        ''' <summary>The domains' order by key.</summary>
        Public Shared Function HashOrdemDominios(ids As IEnumerable(Of Integer)) As Dictionary(Of Integer, Integer)
            Return PorChave("SELECT PK_AreaParametroCurriculoDisciplina, Ordem FROM AreaParametroCurriculoDisciplina WHERE PK_AreaParametroCurriculoDisciplina IN ({0})", ids,
                            Function(r) CInt(r(1)))
        End Function

        ''' <summary>The parameters' order by key.</summary>
        Public Shared Function HashOrdemParametros(ids As IEnumerable(Of Integer)) As Dictionary(Of Integer, Integer)
            Return PorChave("SELECT PK_ParametroAvaliacao, Ordem FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao IN ({0})", ids, Function(r) CInt(r(1)))
        End Function

        ''' <summary>The parameters' names, with their subdomain when they have one, by key.</summary>
        Public Shared Function HashParametros(ids As IEnumerable(Of Integer)) As Dictionary(Of Integer, String)
            ' Each row's name and subdomain go through ComSubDominio. For example, parameter
            ' "Leitura" with subdomain "Oral" becomes "Leitura (Oral)", and an empty subdomain
            ' leaves "Leitura".
            Return PorChave("SELECT PK_ParametroAvaliacao, Parametro, SubDominio FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao IN ({0})", ids,
                            Function(r) ComSubDominio(CStr(r(1)), CStr(r(2))))
        End Function

        ''' <summary>
        ''' GetParametros uses the same helper, so its labels match the ones built here. An empty
        ''' subdomain returns the parameter name unchanged, with no empty brackets.
        ''' </summary>
        Friend Shared Function ComSubDominio(parametro As String, subDominio As String) As String
            Return If(subDominio = "", parametro, parametro & " (" & subDominio & ")")
        End Function

        ''' <summary>
        ''' Shared by the four Hash functions above. It builds a parameterised IN list, runs it, and
        ''' keys each row by its first column, turning the row into a value with the given selector.
        ''' </summary>
        Private Shared Function PorChave(Of T)(sql As String, ids As IEnumerable(Of Integer), valor As Func(Of DataRow, T)) As Dictionary(Of Integer, T)
            Dim lista = ids.Distinct().ToList()
            ' An empty id list returns an empty dictionary without running any query.
            If lista.Count = 0 Then Return New Dictionary(Of Integer, T)
            ' Ids are deduplicated first, so each one gets exactly one marker. For example, ids
            ' {7, 3, 7} become [7, 3] and the markers "@p0, @p1", and the values are passed in
            ' that same order.
            Dim marcas = String.Join(", ", lista.Select(Function(x, i) "@p" & i))
            Return BaseDados.Consulta(String.Format(sql, marcas), lista.Cast(Of Object).ToArray()).Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(0)), valor)
        End Function

        ''' <summary>The levels 1 to 5, each with the mention saved for the course in the school year (blank when none).</summary>
        Public Shared Function GetEquivalencias(idCurso As Integer, anoLetivo As Integer) As List(Of EscalaCriterios)
            ' Saved mentions are keyed by their level (Valor). Levels that were never saved are
            ' not in this dictionary.
            Dim guardadas = BaseDados.Consulta("SELECT Valor, Qualitativa, Abreviatura FROM CriterioMencaoCurso WHERE FK_Curso = @p0 AND AnoLectivo = @p1", idCurso, anoLetivo).
                Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(0)))
            Dim res As New List(Of EscalaCriterios)
            ' Always returns exactly five entries. A level with no saved row keeps the blank
            ' Qualitativa and Abreviatura from the class defaults, so the screen can show every
            ' level.
            For nivel = 1 To 5
                Dim e As New EscalaCriterios With {.IDCurso = idCurso, .AnoLetivo = anoLetivo, .Valor = nivel}
                Dim r As DataRow = Nothing
                If guardadas.TryGetValue(nivel, r) Then
                    e.Qualitativa = CStr(r(1))
                    e.Abreviatura = CStr(r(2))
                End If
                res.Add(e)
            Next
            Return res
        End Function

        ''' <summary>
        ''' Writes one row per mention and skips Nothing entries. Nothing texts are stored as empty
        ''' strings.
        ''' </summary>
        Public Shared Sub Save(mencoes As List(Of EscalaCriterios))
            For Each e In mencoes.Where(Function(x) x IsNot Nothing)
                ' INSERT OR REPLACE replaces an existing row when it clashes on a unique key
                ' instead of adding a second one, so saving the same level again overwrites its
                ' mention.
                BaseDados.Executa("INSERT OR REPLACE INTO CriterioMencaoCurso (FK_Curso, AnoLectivo, Valor, Qualitativa, Abreviatura) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                  e.IDCurso, e.AnoLetivo, e.Valor, If(e.Qualitativa, ""), If(e.Abreviatura, ""))
            Next
        End Sub

        ''' <summary>The weights (text, by PK_NomeAnoEscolar) of a criterion row in a weights table.</summary>
        Friend Shared Function Pesos(tabela As String, id As Integer) As Dictionary(Of Integer, String)
            ' Id 0 means the criterion row has not been saved, so there can be no weights and no
            ' query is run.
            If id = 0 Then Return New Dictionary(Of Integer, String)
            Return BaseDados.Consulta("SELECT FK_NomeAnoEscolar, Peso FROM " & tabela & " WHERE FK_Criterio = @p0", id).Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CInt(r(0)), Function(r) CStr(r(1)))
        End Function

        ''' <summary>
        ''' Replaces all of a criterion's weights. The old rows are deleted and only the non-blank
        ''' values are inserted back, so clearing a year's text removes that year's weight. A
        ''' Nothing dictionary leaves the criterion with no weights. The id must already be a saved
        ''' key, which is why both Save methods insert the criterion row first.
        ''' </summary>
        Friend Shared Sub GravaPesos(tabela As String, id As Integer, pesos As Dictionary(Of Integer, String))
            BaseDados.Executa("DELETE FROM " & tabela & " WHERE FK_Criterio = @p0", id)
            For Each p In If(pesos, New Dictionary(Of Integer, String))
                ' VB's Trim returns "" for Nothing, so Nothing values are skipped just like blank
                ' ones.
                If Trim(p.Value) <> "" Then BaseDados.Executa("INSERT INTO " & tabela & " (FK_Criterio, FK_NomeAnoEscolar, Peso) VALUES (@p0, @p1, @p2)", id, p.Key, p.Value)
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Weights of the school's domains for one course, per year of study. Each criterion row
    ''' (CriterioDominioCurso) ties a course, a school year and a domain together, and its weights
    ''' sit in CriterioDominioCursoPeso.
    ''' </summary>
    Public Class GestaoCriteriosDominioCurso

        ''' <summary>A domain of the course with its weight in each year of study (Id 0: not saved yet).</summary>
        Public Class CriteriosPorDominioCursoEscola
            Public Property Id As Integer
            Public Property IDCurso As Integer
            Public Property AnoLetivo As Integer
            Public Property IDDominio As Integer
            Public Property Pesos As New Dictionary(Of Integer, String)
        End Class

        ''' <summary>The school's domains of the course's level in the school year, with the course's weights.</summary>
        Public Shared Function GetDominios(idCurso As Integer, anoLetivo As Integer, idEscola As Integer) As List(Of CriteriosPorDominioCursoEscola)
            ' The LEFT JOIN lists every domain of the school, level and year, even those the
            ' course has no criterion for; those come back with Id 0 through IFNULL. @p1 filters
            ' both the criterion's year and the domain's year. Each row's weights are then read
            ' with a separate query, and rows with Id 0 skip it.
            Return BaseDados.Consulta("SELECT a.PK_AreaParametroCurriculoDisciplina, IFNULL(c.PK_CriterioDominioCurso, 0) FROM AreaParametroCurriculoDisciplina a " &
                                      "LEFT JOIN CriterioDominioCurso c ON c.FK_Area = a.PK_AreaParametroCurriculoDisciplina AND c.FK_Curso = @p0 AND c.AnoLectivo = @p1 " &
                                      "WHERE a.FK_Escola = @p2 AND a.FK_NivelEnsino = @p3 AND a.AnoLectivo = @p1 ORDER BY a.Ordem, a.Codigo",
                                      idCurso, anoLetivo, idEscola, Contexto.NivelDoCurso(idCurso)).Rows.Cast(Of DataRow).
                Select(Function(r) New CriteriosPorDominioCursoEscola With {.IDDominio = CInt(r(0)), .Id = CInt(r(1)), .IDCurso = idCurso, .AnoLetivo = anoLetivo,
                    .Pesos = GestaoCriteriosEspeciaisHelper.Pesos("CriterioDominioCursoPeso", CInt(r(1)))}).ToList()
        End Function

        ''' <summary>
        ''' Returns Nothing when no domain has that key. Otherwise the columns are passed to NewDTO
        ''' by position, and App, stored as an integer, is cast back to AppItem.
        ''' </summary>
        Public Shared Function GetDominioByID(id As Integer) As DTOAreasParametrosCurriculos
            Dim r = BaseDados.Consulta("SELECT PK_AreaParametroCurriculoDisciplina, Codigo, Abreviatura, Descricao, FK_NivelEnsino, AnoLectivo, Ordem, App FROM AreaParametroCurriculoDisciplina " &
                                       "WHERE PK_AreaParametroCurriculoDisciplina = @p0", id).Rows.Cast(Of DataRow).FirstOrDefault()
            If r Is Nothing Then Return Nothing
            Return New DTOAreasParametrosCurriculos().NewDTO(CInt(r(0)), CStr(r(1)), CStr(r(2)), CStr(r(3)), CInt(r(4)), CInt(r(5)), CInt(r(6)), CType(CInt(r(7)), InovarMais.Core.Shared.AppItem))
        End Function

        ''' <summary>Writes each domain's weights (a new row gets its key).</summary>
        Public Shared Sub Save(dominios As List(Of CriteriosPorDominioCursoEscola))
            For Each d In dominios.Where(Function(x) x IsNot Nothing)
                ' The new key is written back onto the object. Saving the same object again
                ' therefore updates its weights instead of inserting another criterion row.
                If d.Id = 0 Then d.Id = BaseDados.Insere("INSERT INTO CriterioDominioCurso (FK_Curso, AnoLectivo, FK_Area) VALUES (@p0, @p1, @p2)", d.IDCurso, d.AnoLetivo, d.IDDominio)
                ' Weights are rewritten in full on every save, for new and existing rows alike.
                GestaoCriteriosEspeciaisHelper.GravaPesos("CriterioDominioCursoPeso", d.Id, d.Pesos)
            Next
        End Sub

        Public Shared Sub Delete(id As Integer)
            ' The weight rows that reference the criterion are deleted before the criterion row
            ' itself.
            BaseDados.Executa("DELETE FROM CriterioDominioCursoPeso WHERE FK_Criterio = @p0", id)
            BaseDados.Executa("DELETE FROM CriterioDominioCurso WHERE PK_CriterioDominioCurso = @p0", id)
        End Sub
    End Class

    ''' <summary>
    ''' Weights of a subject's parameters for one course and option group, per year of study. It
    ''' mirrors GestaoCriteriosDominioCurso, with CriterioParametroCurso rows and weights in
    ''' CriterioParametroCursoPeso.
    ''' </summary>
    Public Class GestaoCriteriosPorParametroCurso

        ''' <summary>A parameter of a course's subject with its weight in each year of study (Id 0: not saved yet).</summary>
        Public Class CriteriosPorParametroCurso
            Public Property Id As Integer
            Public Property IDCurso As Integer
            Public Property IDDisciplina As Integer
            Public Property IDGrupoOpcaoDisciplinar As Integer
            Public Property AnoLetivo As Integer
            Public Property IDParametro As Integer
            Public Property IDDominio As Integer
            Public Property Dominio As String = ""
            Public Property ParametroComSub As String = ""
            Public Property Pesos As New Dictionary(Of Integer, String)

            ''' <summary>The parameter's subdomain ("" when it has none).</summary>
            Public Function SubDominio() As String
                ' Runs a new query on each call. A Nothing result becomes "".
                Return CStr(If(BaseDados.Escalar("SELECT SubDominio FROM ParametroAvaliacao WHERE PK_ParametroAvaliacao = @p0", IDParametro), ""))
            End Function
        End Class

        ''' <summary>
        ''' The subject's parameters in the course and school year (those of its matrix subject and the course-wide ones
        ''' of the kind), with the course's weights.
        ''' </summary>
        Public Shared Function GetParametros(idCurso As Integer, idDisciplina As Integer, idGrupoOpcao As Integer, anoLetivo As Integer, tipo As TipoParametro) As List(Of CriteriosPorParametroCurso)
            ' Only parameters of the school year with Secundario = 0 and NumeroOfertaCurso = 0 are
            ' kept. They must either belong to one of the course's matrix rows for the subject and
            ' option group, or have no matrix row (0) and name the course, subject and group
            ' directly while being of the requested kind. The criterion join also matches course,
            ' subject, group and year, so another course's weights never show up. Sorting by Ordem
            ' and then by key gives a stable order when Ordem values tie.
            Return BaseDados.Consulta("SELECT p.PK_ParametroAvaliacao, p.FK_Area, IFNULL(a.Descricao, ''), p.Parametro, p.SubDominio, IFNULL(c.PK_CriterioParametroCurso, 0) FROM ParametroAvaliacao p " &
                                      "LEFT JOIN AreaParametroCurriculoDisciplina a ON a.PK_AreaParametroCurriculoDisciplina = p.FK_Area " &
                                      "LEFT JOIN CriterioParametroCurso c ON c.FK_ParametroAvaliacao = p.PK_ParametroAvaliacao AND c.FK_Curso = @p0 AND c.FK_Disciplina = @p1 " &
                                      "AND c.FK_GrupoOpcaoDisciplinar = @p2 AND c.AnoLectivo = @p3 " &
                                      "WHERE p.AnoLectivo = @p3 AND p.Secundario = 0 AND p.NumeroOfertaCurso = 0 AND (p.FK_MatrizCurricular IN (SELECT PK_MatrizCurricular FROM MatrizCurricular " &
                                      "WHERE FK_Curso = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2) OR (p.FK_MatrizCurricular = 0 AND p.FK_Curso = @p0 " &
                                      "AND p.FK_Disciplina = @p1 AND p.FK_GrupoOpcaoDisciplinar = @p2 AND p.TipoParametro = @p4)) ORDER BY p.Ordem, p.PK_ParametroAvaliacao",
                                      idCurso, idDisciplina, idGrupoOpcao, anoLetivo, tipo.GetName()).Rows.Cast(Of DataRow).
                Select(Function(r) New CriteriosPorParametroCurso With {.IDParametro = CInt(r(0)), .IDDominio = CInt(r(1)), .Dominio = CStr(r(2)),
                    .ParametroComSub = GestaoCriteriosEspeciaisHelper.ComSubDominio(CStr(r(3)), CStr(r(4))), .Id = CInt(r(5)), .IDCurso = idCurso, .IDDisciplina = idDisciplina,
                    .IDGrupoOpcaoDisciplinar = idGrupoOpcao, .AnoLetivo = anoLetivo, .Pesos = GestaoCriteriosEspeciaisHelper.Pesos("CriterioParametroCursoPeso", CInt(r(5)))}).ToList()
        End Function

        Public Shared Function GetDParametroByID(id As Integer) As DTOParametroCurriculoDisciplina
            ' The area is LEFT JOINed, so a parameter whose domain row is missing still loads,
            ' with an empty description.
            Dim r = BaseDados.Consulta("SELECT p.PK_ParametroAvaliacao, p.FK_MatrizCurricular, p.NumeroOfertaCurso, p.Parametro, p.Ordem, IFNULL(a.Descricao, ''), p.AnoLectivo, p.FK_Area, p.App " &
                                       "FROM ParametroAvaliacao p LEFT JOIN AreaParametroCurriculoDisciplina a ON a.PK_AreaParametroCurriculoDisciplina = p.FK_Area " &
                                       "WHERE p.PK_ParametroAvaliacao = @p0", id).Rows.Cast(Of DataRow).FirstOrDefault()
            ' Returns Nothing when no parameter has that key.
            If r Is Nothing Then Return Nothing
            ' The row's columns are passed to the constructor by position, and App is cast from
            ' its stored integer.
            Return New DTOParametroCurriculoDisciplina(CInt(r(0)), CInt(r(1)), CInt(r(2)), CStr(r(3)), CInt(r(4)), CStr(r(5)), CInt(r(6)), CInt(r(7))) With {
                .App = CType(CInt(r(8)), InovarMais.Core.Shared.AppItem)}
        End Function

        ''' <summary>Writes each parameter's weights (a new row gets its key).</summary>
        Public Shared Sub Save(parametros As List(Of CriteriosPorParametroCurso))
            For Each p In parametros.Where(Function(x) x IsNot Nothing)
                ' As with domains, the generated key is stored on the object, so a second save of
                ' the same object only rewrites its weights.
                If p.Id = 0 Then p.Id = BaseDados.Insere("INSERT INTO CriterioParametroCurso (FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, AnoLectivo, FK_ParametroAvaliacao) " &
                                                         "VALUES (@p0, @p1, @p2, @p3, @p4)", p.IDCurso, p.IDDisciplina, p.IDGrupoOpcaoDisciplinar, p.AnoLetivo, p.IDParametro)
                GestaoCriteriosEspeciaisHelper.GravaPesos("CriterioParametroCursoPeso", p.Id, p.Pesos)
            Next
        End Sub

        Public Shared Sub Delete(id As Integer)
            ' The weights go first, then the criterion row they belong to.
            BaseDados.Executa("DELETE FROM CriterioParametroCursoPeso WHERE FK_Criterio = @p0", id)
            BaseDados.Executa("DELETE FROM CriterioParametroCurso WHERE PK_CriterioParametroCurso = @p0", id)
        End Sub
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Partial Public Class CurriculosService

        ''' <summary>Writes one domain and gives it back (with its key when new).</summary>
        Public Function GravaAreaParametro(pkEscola As Integer, dominio As DTOAreasParametrosCurriculos, utilizador As String, ip As String) As DTOAreasParametrosCurriculos
            ' Wraps the single domain in a list for the list overload, then returns the same
            ' instance that was passed in. Whatever that overload sets on it, such as a new key,
            ' is what the caller gets back.
            GravaAreaParametro(pkEscola, New List(Of DTOAreasParametrosCurriculos) From {dominio}, utilizador, ip)
            Return dominio
        End Function

        ''' <summary>A domain may be deleted while no parameter of the level and no criteria use it.</summary>
        Public Function VerificaPodeApagarAreaParametro(pkArea As Integer, pkNivelEnsino As Integer) As Boolean
            ' Both conditions must hold. AndAlso checks criteria use (with AppItem.Disciplina)
            ' only when no parameter of the level refers to the domain.
            Return GetParametrosUsadosPorDominio(pkArea, pkNivelEnsino).Count = 0 AndAlso
                Not InovarDal.DataAcessFactorys.CriteriosV2Factory.VerificaDominioEmUso(pkArea, InovarMais.Core.Shared.AppItem.Disciplina)
        End Function

        ''' <summary>Writes one parameter and gives it back (with its key when new).</summary>
        Public Function GravaParametro(parametro As DTOParametroCurriculoDisciplina, utilizador As String, ip As String) As DTOParametroCurriculoDisciplina
            ' Same pattern as GravaAreaParametro: a one-item list goes to the list method, and the
            ' caller gets back the same object.
            GravaParametrosDisciplinaCurriculo(New List(Of DTOParametroCurriculoDisciplina) From {parametro}, utilizador, ip)
            Return parametro
        End Function
    End Class

End Namespace
