Imports InovarDal
Imports InovarDal.IdentOrmModel
Imports InovarMais.Core.Shared

Namespace InovarDal.IdentOrmModel

    ''' <summary>A subdomain (competence) the criteria of the school's domains may weigh.</summary>
    Public Class SubDominios
        Public Property Id As Integer
        ''' <summary>
        ''' Defaults to an empty string, so a new instance never holds Nothing in its text fields.
        ''' </summary>
        Public Property Designacao As String = ""
        Public Property Abreviatura As String = ""
    End Class

    ''' <summary>
    ''' A subdomain's criterion in a domain of a subject (year, module) of a curriculum, in a school year, an
    ''' organisation and an application: its weight per period (% of the final grade) and the dates it is assessed between.
    ''' </summary>
    Public Class CriteriosAvalV2
        ''' <summary>
        ''' Holds 0 until the criterion is written. Grava uses a positive value to choose UPDATE
        ''' over INSERT, and it stores the newly inserted key here.
        ''' </summary>
        Public Property Id As Integer
        Public Property IDCurriculo As Integer
        Public Property AnoLetivo As Integer
        Public Property IDOrganizacao As Integer
        ''' <summary>
        ''' Stored in CriterioV2 as the enum member's name (ToString) and read back with Enum.Parse.
        ''' A stored text that matches no member of AppItem makes the read throw.
        ''' </summary>
        Public Property AplicacaoOrigem As AppItem
        Public Property IDAno As Integer
        Public Property IDDisciplina As Integer
        Public Property IDGrupoOpcaoDisciplinar As Integer
        Public Property IDTipoDisciplina As Integer
        Public Property IDModulo As Integer
        Public Property IDDominio As Integer
        Public Property IDSubDominio As Integer
        ''' <summary>
        ''' Grava writes this as "yyyy-MM-dd" text and Data parses it back with the invariant
        ''' culture. An unset value is written and read back as Nothing.
        ''' </summary>
        Public Property DataInico As Date?
        Public Property DataFim As Date?
        ''' <summary>
        ''' Holds one entry per period that has a weight. Grava deletes the criterion's stored
        ''' weights and inserts this list, so a period missing here loses its weight, and an empty
        ''' list clears them all.
        ''' </summary>
        Public Property Pesos As New List(Of PesoPorPerido)

        Public Class PesoPorPerido
            Public Property Periodo As Integer
            Public Property Peso As Double
        End Class

        ''' <summary>The weight in the period (0 when it has none).</summary>
        Public Function PesoDoPeriodo(periodo As Integer) As Double
            ' Adds up every entry for the period rather than picking one, so duplicate entries add
            ' together. For example, 20 and 10 for period 2 give 30.
            Return Pesos.Where(Function(p) p.Periodo = periodo).Sum(Function(p) p.Peso)
        End Function
    End Class

End Namespace

Namespace InovarDal.DataAcessFactorys

    ''' <summary>The subdomains and the criteria by subdomain (CriterioV2, PesoCriterioV2).</summary>
    Public Class CriteriosV2Factory

        ''' <summary>
        ''' Returns every subdomain, sorted by name, with no filter by school or year; AddSubdominio
        ''' relies on it to look for a name that already exists.
        ''' </summary>
        Public Shared Function GetSubdominios() As List(Of SubDominios)
            Return BaseDados.Consulta("SELECT PK_SubDominio, Designacao, Abreviatura FROM SubDominio ORDER BY Designacao").Rows.Cast(Of DataRow).
                Select(Function(r) New SubDominios With {.Id = CInt(r(0)), .Designacao = CStr(r(1)), .Abreviatura = CStr(r(2))}).ToList()
        End Function

        ''' <summary>Creates a subdomain (or gives the one of that name).</summary>
        Public Shared Function AddSubdominio(designacao As String, abreviatura As String) As SubDominios
            ' Compares the trimmed name to each stored name, ignoring case under the current
            ' culture. On a match, the existing subdomain is returned unchanged and the given
            ' abreviatura is ignored. Trim is called on designacao, so it must not be Nothing;
            ' abreviatura may be.
            Dim existente = GetSubdominios().FirstOrDefault(Function(x) String.Equals(x.Designacao, designacao.Trim(), StringComparison.CurrentCultureIgnoreCase))
            If existente IsNot Nothing Then Return existente
            ' The new Id is the value BaseDados.Insere returns for the inserted row. Both text
            ' values are trimmed, matching the comparison above.
            Return New SubDominios With {.Designacao = designacao.Trim(), .Abreviatura = If(abreviatura, "").Trim(),
                .Id = BaseDados.Insere("INSERT INTO SubDominio (Designacao, Abreviatura) VALUES (@p0, @p1)", designacao.Trim(), If(abreviatura, "").Trim())}
        End Function

        ''' <summary>Whether students were assessed in the criterion (AvaliacaoSubDominio, which the assessment module enters).</summary>
        Public Shared Function VerificaEmUso(idCriterio As Integer) As Boolean
            ' AndAlso short-circuits, so an id of 0 or less (a criterion not yet saved) counts as
            ' not in use and runs no query.
            Return idCriterio > 0 AndAlso CInt(BaseDados.Escalar("SELECT COUNT(*) FROM AvaliacaoSubDominio WHERE FK_CriterioV2 = @p0", idCriterio)) > 0
        End Function

        ''' <summary>
        ''' For each id, the weights are deleted before the criterion row, so no PesoCriterioV2 row
        ''' is left pointing at a removed key. Nothing here checks VerificaEmUso; CopyTo filters its
        ''' ids first. An empty list does nothing.
        ''' </summary>
        Public Shared Sub DeleteById(ids As List(Of Integer))
            For Each id In ids
                BaseDados.Executa("DELETE FROM PesoCriterioV2 WHERE FK_CriterioV2 = @p0", id)
                BaseDados.Executa("DELETE FROM CriterioV2 WHERE PK_CriterioV2 = @p0", id)
            Next
        End Sub

        ''' <summary>Whether the school year's criteria are by subdomain (CriteriosV2AnoLetivo).</summary>
        Public Shared Function UsaCriteriosV2(anoLetivo As Integer) As Boolean
            ' Any row for the year is enough; only the year column is checked.
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM CriteriosV2AnoLetivo WHERE AnoLetivo = @p0", anoLetivo)) > 0
        End Function

        ''' <summary>
        ''' Counts only criteria of exactly this organisation, application and curriculum.
        ''' CriteriosFactory.ExistCriteriosNoCurso also accepts an organisation of the same kind.
        ''' </summary>
        Public Shared Function ExistCriteriosNoCurso(idCurso As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem) As Boolean
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM CriterioV2 WHERE IDCurriculo = @p0 AND AnoLetivo = @p1 AND IDOrganizacao = @p2 AND AplicacaoOrigem = @p3",
                                          idCurso, anoLetivo, idOrganizacao, app.ToString())) > 0
        End Function

        ''' <summary>
        ''' The column order fixes the indexes Le reads: 0 is the key, 4 the application's name, and
        ''' 12 and 13 the dates. The trailing space lets Le append a WHERE clause directly.
        ''' </summary>
        Private Const Colunas As String = "SELECT PK_CriterioV2, IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina, IDGrupoOpcaoDisciplinar, IDTipoDisciplina, " &
                                          "IDModulo, IDDominio, IDSubDominio, DataInicio, DataFim FROM CriterioV2 "

        ''' <summary>
        ''' sql must be a filter with no ORDER BY, because ordering by key is appended here. After
        ''' the main read, each criterion's weights are loaded with one extra query, sorted by
        ''' period. N criteria therefore cost N+1 queries.
        ''' </summary>
        Private Shared Function Le(sql As String, ParamArray p As Object()) As List(Of CriteriosAvalV2)
            Dim lista = BaseDados.Consulta(Colunas & sql & " ORDER BY PK_CriterioV2", p).Rows.Cast(Of DataRow).Select(Function(r) New CriteriosAvalV2 With {
                .Id = CInt(r(0)), .IDCurriculo = CInt(r(1)), .AnoLetivo = CInt(r(2)), .IDOrganizacao = CInt(r(3)), .AplicacaoOrigem = CType([Enum].Parse(GetType(AppItem), CStr(r(4))), AppItem),
                .IDAno = CInt(r(5)), .IDDisciplina = CInt(r(6)), .IDGrupoOpcaoDisciplinar = CInt(r(7)), .IDTipoDisciplina = CInt(r(8)), .IDModulo = CInt(r(9)),
                .IDDominio = CInt(r(10)), .IDSubDominio = CInt(r(11)), .DataInico = Data(r(12)), .DataFim = Data(r(13))}).ToList()
            For Each c In lista
                c.Pesos = BaseDados.Consulta("SELECT Periodo, Peso FROM PesoCriterioV2 WHERE FK_CriterioV2 = @p0 ORDER BY Periodo", c.Id).Rows.Cast(Of DataRow).
                    Select(Function(r) New CriteriosAvalV2.PesoPorPerido With {.Periodo = CInt(r(0)), .Peso = CDbl(r(1))}).ToList()
            Next
            Return lista
        End Function

        ''' <summary>
        ''' DBNull or Nothing gives no date. Any other value is read as text and parsed with the
        ''' invariant culture, which accepts the "yyyy-MM-dd" text Grava writes.
        ''' </summary>
        Private Shared Function Data(v As Object) As Date?
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            Return Date.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture)
        End Function

        ''' <summary>The criteria of a subject (year, module) of the curriculum.</summary>
        Public Shared Function GetCriterios(idCurriculo As Integer, anoLetivo As Integer, idDisciplina As Integer, idGrupoOpcaoDisciplinar As Integer, idTipoDisciplina As Integer,
                                            idAno As Integer, idOrganizacao As Integer, idModulo As Integer, app As AppItem) As List(Of CriteriosAvalV2)
            ' Every key part must match exactly, including 0 for parts that do not apply. A
            ' subject saved with IDModulo 0, for instance, is found only by passing 0.
            Return Le("WHERE IDCurriculo = @p0 AND AnoLetivo = @p1 AND IDDisciplina = @p2 AND IDGrupoOpcaoDisciplinar = @p3 AND IDTipoDisciplina = @p4 AND IDAno = @p5 " &
                      "AND IDOrganizacao = @p6 AND IDModulo = @p7 AND AplicacaoOrigem = @p8",
                      idCurriculo, anoLetivo, idDisciplina, idGrupoOpcaoDisciplinar, idTipoDisciplina, idAno, idOrganizacao, idModulo, app.ToString())
        End Function

        ''' <summary>Writes the criteria (a new one gets its key) with their weights.</summary>
        Public Shared Sub Grava(criterios As IEnumerable(Of CriteriosAvalV2), utilizador As String)
            For Each c In criterios
                ' One argument array serves both statements. Items 0 to 13 fill the columns in
                ' order, and item 14, the key, is referenced only by the UPDATE's WHERE. Dates
                ' become "yyyy-MM-dd" text, or Nothing when unset.
                Dim v = New Object() {c.IDCurriculo, c.AnoLetivo, c.IDOrganizacao, c.AplicacaoOrigem.ToString(), c.IDAno, c.IDDisciplina, c.IDGrupoOpcaoDisciplinar, c.IDTipoDisciplina,
                                      c.IDModulo, c.IDDominio, c.IDSubDominio, If(c.DataInico.HasValue, c.DataInico.Value.ToString("yyyy-MM-dd"), Nothing),
                                      If(c.DataFim.HasValue, c.DataFim.Value.ToString("yyyy-MM-dd"), Nothing), utilizador, c.Id}
                ' A positive Id updates the existing row. Otherwise the row is inserted and the
                ' new key is written back into c, so after the call the caller's objects carry
                ' their keys.
                If c.Id > 0 Then
                    BaseDados.Executa("UPDATE CriterioV2 SET IDCurriculo = @p0, AnoLetivo = @p1, IDOrganizacao = @p2, AplicacaoOrigem = @p3, IDAno = @p4, IDDisciplina = @p5, " &
                                      "IDGrupoOpcaoDisciplinar = @p6, IDTipoDisciplina = @p7, IDModulo = @p8, IDDominio = @p9, IDSubDominio = @p10, DataInicio = @p11, DataFim = @p12, " &
                                      "Utilizador = @p13 WHERE PK_CriterioV2 = @p14", v)
                Else
                    c.Id = BaseDados.Insere("INSERT INTO CriterioV2 (IDCurriculo, AnoLetivo, IDOrganizacao, AplicacaoOrigem, IDAno, IDDisciplina, IDGrupoOpcaoDisciplinar, IDTipoDisciplina, " &
                                            "IDModulo, IDDominio, IDSubDominio, DataInicio, DataFim, Utilizador) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)", v)
                End If
                ' Weights are replaced, not merged. This runs after the insert so that c.Id is the
                ' new key by the time the weight rows are written.
                BaseDados.Executa("DELETE FROM PesoCriterioV2 WHERE FK_CriterioV2 = @p0", c.Id)
                For Each p In c.Pesos
                    BaseDados.Executa("INSERT OR REPLACE INTO PesoCriterioV2 (FK_CriterioV2, Periodo, Peso) VALUES (@p0, @p1, @p2)", c.Id, p.Periodo, p.Peso)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Brings last year's criteria of the course (in its organisation idOrganizacao's kind) into the school year's
        ''' organisation, each domain as the one de_para gives (the same when it gives none), dates a year on.
        ''' </summary>
        Public Shared Sub RecuperaCriterios(anoLetivo As Integer, idCurso As Integer, app As AppItem, utilizador As String, de_para As Dictionary(Of Integer, Integer), idOrganizacao As Integer)
            ' With idOrganizacao 0 the source organisation is 0 as well. Otherwise the source is
            ' last year's organisation of the same kind, and the lookup also gives 0 when none
            ' exists. In both zero cases only rows saved with organisation 0 are copied.
            Dim anterior = If(idOrganizacao = 0, 0, OrganizacaoFactory.GetIdDoMesmoTipoDeOutroAno(idOrganizacao, anoLetivo - 1))
            ' Le returns new objects with their weights loaded. They are changed in place below
            ' and then written as new rows, which leaves last year's rows untouched.
            Dim copias = Le("WHERE IDCurriculo = @p0 AND AnoLetivo = @p1 AND IDOrganizacao = @p2 AND AplicacaoOrigem = @p3", idCurso, anoLetivo - 1, anterior, app.ToString())
            For Each c In copias
                ' Resetting Id to 0 makes Grava insert a new row instead of overwriting last
                ' year's row.
                c.Id = 0 : c.AnoLetivo = anoLetivo : c.IDOrganizacao = idOrganizacao
                ' A domain that de_para lacks, or maps to 0, keeps its old id. For example, with
                ' {5→12}, domain 5 becomes 12 and domain 7 stays 7.
                If de_para IsNot Nothing AndAlso de_para.ContainsKey(c.IDDominio) AndAlso de_para(c.IDDominio) <> 0 Then c.IDDominio = de_para(c.IDDominio)
                ' AddYears keeps the day and month; 29 February becomes 28 February in a non-leap
                ' year.
                If c.DataInico.HasValue Then c.DataInico = c.DataInico.Value.AddYears(1)
                If c.DataFim.HasValue Then c.DataFim = c.DataFim.Value.AddYears(1)
            Next
            Grava(copias, utilizador)
        End Sub

    End Class

End Namespace

Namespace InovarServices.CriteriosV2

    ''' <summary>Whether a subject of a course is shown in the grade sheet.</summary>
    Public Class DisciplinasPauta
        Public Property IDDisciplina As Integer
        Public Property MostraNaPauta As Boolean
    End Class

    ''' <summary>A subject (of a year, a module) of a curriculum whose criteria are configured.</summary>
    Public Class DisciplinaParaCriterios
        Public Property IDAno As Integer
        Public Property Ano As String = ""
        ''' <summary>
        ''' In the INOVARMAIS path this is filled with the year number itself, the same value as
        ''' IDAno.
        ''' </summary>
        Public Property OrdemAno As Integer
        Public Property IDDisciplina As Integer
        Public Property Disciplina As String = ""
        Public Property OrdemDisciplina As Integer
        Public Property IDGrupoOpcaoDisciplinar As Integer
        Public Property IDTipoDisciplina As Integer
        Public Property IDModulo As Integer
        ''' <summary>
        ''' In the INOVARMAIS path this is the module's code and description joined by a space.
        ''' </summary>
        Public Property Modulo As String = ""
    End Class

    ''' <summary>The criteria by subdomain of the regular courses.</summary>
    Public Class Service

        ''' <summary>
        ''' Reuses the regular courses' visibility list and drops its IDGrupoOpcaoDisciplinar.
        ''' </summary>
        Public Shared Function VisibilidaDisciplinasPauta(idCurso As Integer) As List(Of DisciplinasPauta)
            Return Semestres.Criterios.Service.VisibilidaDisciplinasPauta(idCurso).Select(Function(x) New DisciplinasPauta With {.IDDisciplina = x.IDDisciplina, .MostraNaPauta = x.MostraNaPauta}).ToList()
        End Function

        ''' <summary>
        ''' The course's subjects per year of study in the order of its matrix; in INOVARMAIS, each subject's modules
        ''' (soDoAno: those of the school year's years of study taught in a class).
        ''' </summary>
        Public Shared Function GetDisciplinasParaCriterios(idCurso As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem, soDoAno As Boolean) As List(Of DisciplinaParaCriterios)
            ' Takes the copy lines from the regular service and keeps only those of this course,
            ' because that source can list other courses too.
            Dim linhas = Semestres.Criterios.Service.GetDisciplinasAnosParaCopia(idCurso, anoLetivo, False, app).Where(Function(x) x.IDCurso = idCurso).ToList()
            ' Outside INOVARMAIS there are no modules, so IDModulo and IDTipoDisciplina stay 0 and
            ' Modulo stays empty; the soDoAno filter only applies in the query below.
            If app <> AppItem.INOVARMAIS Then
                Return linhas.Select(Function(d) New DisciplinaParaCriterios With {.IDAno = d.Fk_Ano, .Ano = d.Ano, .OrdemAno = d.OrdemAno, .IDDisciplina = d.Fk_Disciplina,
                    .Disciplina = d.Disciplina, .OrdemDisciplina = d.OrdemDisciplina, .IDGrupoOpcaoDisciplinar = d.Fk_GrupoOpcaoDisciplinar}).ToList()
            End If
            ' Returns one row per module and per year of study it is distributed to, ordered by
            ' subject, module order and then year. @p1 is soDoAno: when it is false the EXISTS
            ' test is bypassed. When it is true, a module-year is kept only if the course has a
            ' class in that year of study in the school year, so a year with no class drops its
            ' modules.
            Return BaseDados.Consulta("SELECT m.FK_Disciplina, d.NomeExtenso, m.Ordem, m.FK_GrupoOpcaoDisciplinar, v.PK_MatrizModuloVocacional, v.Cod, v.Descricao, n.Ano, n.Designacao, n.Ano " &
                                      "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina JOIN MatrizModuloVocacional v ON v.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                      "JOIN DistribuicaoModulo dm ON dm.FK_MatrizModuloVocacional = v.PK_MatrizModuloVocacional JOIN NomeAnoEscolar n ON n.PK_NomeAnoEscolar = dm.FK_NomeAnoEscolar " &
                                      "WHERE m.FK_Curso = @p0 AND m.Activo = 1 AND (@p1 = 0 OR EXISTS (SELECT 1 FROM Turma t WHERE t.FK_Curso = m.FK_Curso AND t.AnoLectivo = @p2 AND t.Ano = n.Ano)) " &
                                      "ORDER BY m.Ordem, v.OrdemModulo, n.Ano", idCurso, soDoAno, anoLetivo).Rows.Cast(Of DataRow).
                Select(Function(r) New DisciplinaParaCriterios With {.IDDisciplina = CInt(r(0)), .Disciplina = CStr(r(1)), .OrdemDisciplina = CInt(r(2)), .IDGrupoOpcaoDisciplinar = CInt(r(3)),
                    .IDModulo = CInt(r(4)), .Modulo = CStr(r(5)) & " " & CStr(r(6)), .IDAno = CInt(r(7)), .Ano = CStr(r(8)), .OrdemAno = CInt(r(9))}).ToList()
        End Function

        ''' <summary>Writes the criteria of a subject's domains.</summary>
        Public Shared Sub Save(criterios As List(Of CriteriosAvalV2))
            ' Utilizador comes from the current web session, so this needs a session with a user.
            ' The Ids of new criteria are set on the list's objects.
            DataAcessFactorys.CriteriosV2Factory.Grava(criterios, InovarMais.Core.Web.SessionHelper.GetFromSession().User.Username)
        End Sub

        ''' <summary>
        ''' Gives each chosen subject (year, module) the criteria: those of the same domains it had are replaced (its
        ''' criteria in use stay), the others kept.
        ''' </summary>
        Public Shared Sub CopyTo(criterios As List(Of CriteriosAvalV2), destinos As IEnumerable(Of DisciplinaParaCriterios), idCurso As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem)
            ' For each destination, the steps run in this order: read its current criteria, delete
            ' the replaceable ones, then insert fresh copies. Reversing the last two steps would
            ' delete the new copies.
            For Each d In destinos
                Dim existentes = DataAcessFactorys.CriteriosV2Factory.GetCriterios(idCurso, anoLetivo, d.IDDisciplina, d.IDGrupoOpcaoDisciplinar, d.IDTipoDisciplina, d.IDAno, idOrganizacao, d.IDModulo, app)
                ' Deletes a destination criterion only when its domain appears in the incoming
                ' list and no student was assessed in it. A criterion in use therefore survives
                ' next to the new copy for its domain.
                DataAcessFactorys.CriteriosV2Factory.DeleteById(existentes.Where(Function(x) criterios.Any(Function(c) c.IDDominio = x.IDDominio) AndAlso Not DataAcessFactorys.CriteriosV2Factory.VerificaEmUso(x.Id)).Select(Function(x) x.Id).ToList())
                ' Copies the loop variable into a local, so the lambda below captures this
                ' iteration's destination.
                Dim destino = d
                ' Each copy starts with Id 0, so Grava inserts it, and it gets its own weight
                ' objects. The source criteria and their Ids are left unchanged. The session user
                ' is read again for every destination.
                DataAcessFactorys.CriteriosV2Factory.Grava(criterios.Select(Function(c) New CriteriosAvalV2 With {
                    .IDCurriculo = idCurso, .AnoLetivo = anoLetivo, .IDOrganizacao = idOrganizacao, .AplicacaoOrigem = app, .IDAno = destino.IDAno, .IDDisciplina = destino.IDDisciplina,
                    .IDGrupoOpcaoDisciplinar = destino.IDGrupoOpcaoDisciplinar, .IDTipoDisciplina = destino.IDTipoDisciplina, .IDModulo = destino.IDModulo, .IDDominio = c.IDDominio,
                    .IDSubDominio = c.IDSubDominio, .DataInico = c.DataInico, .DataFim = c.DataFim,
                    .Pesos = c.Pesos.Select(Function(p) New CriteriosAvalV2.PesoPorPerido With {.Periodo = p.Periodo, .Peso = p.Peso}).ToList()}).ToList(),
                    InovarMais.Core.Web.SessionHelper.GetFromSession().User.Username)
            Next
        End Sub

    End Class

End Namespace
