Imports InovarDal

Namespace InovarDal.DALIDENT

    ''' <summary>
    ''' A domain (or competence) a professional course offer assesses in its criteria. NumeroOfertaCurso is the offer
    ''' (PK_OfertaCurso); Transversal: it runs across the subjects.
    ''' </summary>
    Public Class DominiosParaCriteriosProfissional
        Public Property Pk_DominiosParaCriteriosProfissional As Integer
        ''' <summary>
        ''' Holds the offer's key. GetDominios fills it from its argument, and Save writes it to
        ''' FK_OfertaCurso only when inserting, so an update never moves a domain to another offer.
        ''' </summary>
        Public Property NumeroOfertaCurso As Integer
        ''' <summary>
        ''' This is the sort key. GetDominios orders by it and then by the key, so domains with
        ''' equal Ordem come back in key order.
        ''' </summary>
        Public Property Ordem As Integer
        Public Property Abreviatura As String = ""
        Public Property Descricao As String = ""
        Public Property Transversal As Boolean
    End Class

End Namespace

Namespace InovarServices.Profissional

    ''' <summary>The domains of a professional course offer's criteria.</summary>
    Public Class DominiosService

        ''' <summary>
        ''' Reads the offer's domains in Ordem and then key order, and an offer without domains
        ''' gives an empty list. NumeroOfertaCurso is copied from the argument rather than read from
        ''' the row.
        ''' </summary>
        Public Function GetDominios(oferta As Integer) As List(Of DALIDENT.DominiosParaCriteriosProfissional)
            Return BaseDados.Consulta("SELECT Pk_DominiosParaCriteriosProfissional, Ordem, Abreviatura, Descricao, Transversal FROM DominiosParaCriteriosProfissional " &
                                      "WHERE FK_OfertaCurso = @p0 ORDER BY Ordem, Pk_DominiosParaCriteriosProfissional", oferta).Rows.Cast(Of DataRow) _
                .Select(Function(r) New DALIDENT.DominiosParaCriteriosProfissional With {
                    .Pk_DominiosParaCriteriosProfissional = CInt(r(0)), .NumeroOfertaCurso = oferta, .Ordem = CInt(r(1)),
                    .Abreviatura = CStr(r(2)), .Descricao = CStr(r(3)), .Transversal = CBool(r(4))}).ToList()
        End Function

        ''' <summary>Writes the domain (a new one gets its key).</summary>
        Public Sub Save(dominio As DALIDENT.DominiosParaCriteriosProfissional, utilizador As String)
            ' A key of 0 marks a domain not yet written. Insere returns the new key, and it is
            ' stored back on the object, so a second Save of the same object updates instead of
            ' inserting again.
            If dominio.Pk_DominiosParaCriteriosProfissional = 0 Then
                dominio.Pk_DominiosParaCriteriosProfissional = BaseDados.Insere(
                    "INSERT INTO DominiosParaCriteriosProfissional (FK_OfertaCurso, Ordem, Abreviatura, Descricao, Transversal, Utilizador) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                    dominio.NumeroOfertaCurso, dominio.Ordem, If(dominio.Abreviatura, ""), If(dominio.Descricao, ""), dominio.Transversal, utilizador)
            Else
                ' Updates every column except FK_OfertaCurso. A Nothing text is written as an
                ' empty string, and Utilizador is overwritten with whoever saved last.
                BaseDados.Executa("UPDATE DominiosParaCriteriosProfissional SET Ordem = @p1, Abreviatura = @p2, Descricao = @p3, Transversal = @p4, Utilizador = @p5 " &
                                  "WHERE Pk_DominiosParaCriteriosProfissional = @p0",
                                  dominio.Pk_DominiosParaCriteriosProfissional, dominio.Ordem, If(dominio.Abreviatura, ""), If(dominio.Descricao, ""), dominio.Transversal, utilizador)
            End If
        End Sub

        ''' <summary>Removes the domain, with its weights and instruments in its offer's criteria.</summary>
        Public Sub DeleteDominio(pkDominio As Integer)
            ' Removes the domain's DominiosCriteriosSemestre rows first. Only criteria of the
            ' domain's own offer (IDCurriculo holds the offer here) and of the two professional
            ' applications are touched, with the applications passed as enum names, the form in
            ' which they are stored. This must run before the next delete, because the subquery
            ' reaches the offer through the domain row.
            BaseDados.Executa("DELETE FROM DominiosCriteriosSemestre WHERE IDDominio = @p0 AND FK_Criterio IN (SELECT c.PK_Criterio FROM CriteriosSemestre c " &
                              "JOIN DominiosParaCriteriosProfissional d ON d.FK_OfertaCurso = c.IDCurriculo WHERE d.Pk_DominiosParaCriteriosProfissional = @p0 AND c.AplicacaoOrigem IN (@p1, @p2))",
                              pkDominio, InovarMais.Core.Shared.AppItem.Profissional.ToString(), InovarMais.Core.Shared.AppItem.ProfissionalPorModulo.ToString())
            ' Only after the dependent rows are gone is the domain itself deleted. An unknown key
            ' deletes nothing.
            BaseDados.Executa("DELETE FROM DominiosParaCriteriosProfissional WHERE Pk_DominiosParaCriteriosProfissional = @p0", pkDominio)
        End Sub
    End Class

End Namespace

Namespace InovarProfissionalDAL.DAL

    ''' <summary>A module (or UFCD) of a professional subject.</summary>
    Public Class ModuloCurricular
        Public Property Pk_ModuloCurricular As Integer
        ''' <summary>
        ''' Numero comes from the curriculum matrix (ProfMatrizModulo), while Codigo and Designacao
        ''' come from the module itself.
        ''' </summary>
        Public Property Numero As Integer
        Public Property Codigo As String = ""
        Public Property Designacao As String = ""
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    Partial Public Class ProfissionalCursoService
        ''' <summary>
        ''' A subject's modules in the course of a professional offer, by their number (or by their code where the school
        ''' orders modules so). soDoAnoLetivo: only those with hours in the offer's class of the school year; the modules
        ''' made inactive and those that ended before the school year only when asked for.
        ''' </summary>
        Public Shared Function GetListaModulosProfissional(oferta As Integer, idDisciplina As Integer, idGrupoOpcaoDisciplinar As Integer, soDoAnoLetivo As Boolean,
                                                           anoLetivo As Integer, incluiInativos As Boolean, incluiTerminados As Boolean) As List(Of InovarProfissionalDAL.DAL.ModuloCurricular)
            ' The school is found through the offer's course, because the module order setting is
            ' read per school.
            Dim escola = InovarProfissionalDAL.DAL.ProfDados.Inteiro(InovarDal.BaseDados.Escalar(
                "SELECT c.FK_Escola FROM OfertaCurso o JOIN Curso c ON c.PK_Curso = o.FK_Curso WHERE o.PK_OfertaCurso = @p0", oferta))
            ' OrdemNaturalModulos picks the ORDER BY: number then code when it is set, and code
            ' alone otherwise.
            Dim ordemNatural = New InovarProfissionalDAL.DAL.Configuracao(InovarProfissionalDAL.DAL.Configuracao.Columns.Fk_Escola, escola).OrdemNaturalModulos
            ' The three booleans are compared with 0 and 1 in the SQL. False for soDoAnoLetivo
            ' switches the hours test off, and True for incluiInativos or incluiTerminados
            ' switches that filter off. AnoLetivoFim 0 counts as never ended: with school year 5,
            ' a module ending in 4 is dropped and one ending in 5 is kept. A module in two
            ' matrices of the subject can still come back twice with different Numero values
            ' despite DISTINCT, and the GroupBy keeps the first one in the chosen order.
            Return InovarDal.BaseDados.Consulta(
                "SELECT DISTINCT mo.PK_Modulo, mm.Numero, mo.Codigo, mo.Designacao FROM OfertaCurso o JOIN ProfMatrizCurricular m ON m.FK_Curso = o.FK_Curso " &
                "JOIN ProfMatrizModulo mm ON mm.FK_MatrizCurricular = m.PK_MatrizCurricular JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo " &
                "WHERE o.PK_OfertaCurso = @p0 AND m.FK_Disciplina = @p1 AND (@p2 = 0 OR EXISTS (SELECT 1 FROM ProfDistribuicaoModulo d " &
                "JOIN ProfOfertaCurricular oc ON oc.PK_OfertaCurricular = d.FK_OfertaCurricular JOIN Turma t ON t.PK_Turma = oc.FK_Turma " &
                "WHERE t.FK_OfertaCurso = o.PK_OfertaCurso AND t.AnoLectivo = @p3 AND oc.FK_MatrizCurricular = m.PK_MatrizCurricular AND d.FK_Modulo = mo.PK_Modulo AND d.Horas > 0)) " &
                "AND (@p4 = 1 OR mo.Inativo = 0) AND (@p5 = 1 OR mo.AnoLetivoFim = 0 OR mo.AnoLetivoFim >= @p3) ORDER BY " & If(ordemNatural, "mm.Numero, mo.Codigo", "mo.Codigo"),
                oferta, idDisciplina, soDoAnoLetivo, anoLetivo, incluiInativos, incluiTerminados).Rows.Cast(Of DataRow) _
                .Select(Function(r) New InovarProfissionalDAL.DAL.ModuloCurricular With {.Pk_ModuloCurricular = CInt(r(0)), .Numero = CInt(r(1)), .Codigo = CStr(r(2)), .Designacao = CStr(r(3))}) _
                .GroupBy(Function(x) x.Pk_ModuloCurricular).Select(Function(g) g.First()).ToList()
        End Function
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Partial Public Class UtilService
        ''' <summary>The names of the subjects' option groups, by group (in brackets when asked).</summary>
        Public Shared Function HashNomesGrupoOpcaoDisciplinar(ids As IEnumerable(Of Integer), Optional entreParenteses As Boolean = False) As Dictionary(Of Integer, String)
            Dim res As New Dictionary(Of Integer, String)
            ' Each repeated id is looked up only once, and id 0 is skipped, so it never gets an
            ' entry.
            For Each id In ids.Distinct().Where(Function(x) x <> 0)
                Dim nome = BaseDados.Escalar("SELECT Designacao FROM GrupoOpcaoDisciplinar WHERE PK_GrupoOpcaoDisciplinar = @p0", id)
                ' Ids with no row get no entry, so reading them through the indexer throws. With
                ' entreParenteses a name such as Artes becomes "(Artes)".
                If nome IsNot Nothing Then res(id) = If(entreParenteses, "(" & CStr(nome) & ")", CStr(nome))
            Next
            Return res
        End Function

        ''' <summary>The professional modules' code and name ("P1 » Português 1"), by module.</summary>
        Public Shared Function HashNomeModulosProfissional(ids As IEnumerable(Of Integer)) As Dictionary(Of Integer, String)
            Dim res As New Dictionary(Of Integer, String)
            ' Each distinct id costs one query.
            For Each id In ids.Distinct()
                Dim r = BaseDados.Consulta("SELECT Codigo, Designacao FROM ProfModulo WHERE PK_Modulo = @p0", id)
                ' Only the first row is read. Code and name are joined by " » ", and modules that
                ' are not found get no entry.
                If r.Rows.Count > 0 Then res(id) = CStr(r.Rows(0)(0)) & " » " & CStr(r.Rows(0)(1))
            Next
            Return res
        End Function
    End Class

End Namespace
