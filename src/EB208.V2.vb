''' <summary>Report EB208 in a school year whose criteria are by subdomain: the selected subject's subdomains per domain, with their weights per period.</summary>
Partial Public Class EB208

    ''' <summary>The selected course's criteria of the school year are by subdomain.</summary>
    Private Shared Function DeCriteriosV2(r As InovarMais.Core.Web.SessionReport) As Boolean
        Dim ano = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        ' Both conditions must hold: the year uses the subdomain criteria, and the selected offer
        ' has at least one CriterioV2 row that year. AndAlso skips the count query when the first
        ' condition is false.
        Return InovarDal.DataAcessFactorys.CriteriosV2Factory.UsaCriteriosV2(ano) AndAlso
               CInt(InovarDal.BaseDados.Escalar("SELECT COUNT(*) FROM CriterioV2 WHERE IDCurriculo = @p0 AND AnoLetivo = @p1", r.IDOfertaCurso_EB208, ano)) > 0
    End Function

    Private Function DadosV2(r As InovarMais.Core.Web.SessionReport) As DataTable
        Dim dt As New DataTable
        For Each coluna In {"Disciplina", "Domínio", "Subdomínio", "Datas", "Período", "Peso na nota final"}
            dt.Columns.Add(coluna)
        Next
        ' Each flag passed as @p2, @p4 or @p6 switches off its filter when it is 0, so an unset
        ' flag keeps every subject, year or module. Weights of 0 are left out. The query gives one
        ' row per criterion and period, ordered by domain.
        For Each l As DataRow In InovarDal.BaseDados.Consulta(
            "SELECT d.NomeExtenso, dm.Descricao, s.Designacao, COALESCE(c.DataInicio, ''), COALESCE(c.DataFim, ''), p.Periodo, p.Peso FROM CriterioV2 c " &
            "JOIN Disciplina d ON d.PK_Disciplina = c.IDDisciplina LEFT JOIN AreaParametroCurriculoDisciplina dm ON dm.PK_AreaParametroCurriculoDisciplina = c.IDDominio LEFT JOIN SubDominio s ON s.PK_SubDominio = c.IDSubDominio " &
            "JOIN PesoCriterioV2 p ON p.FK_CriterioV2 = c.PK_CriterioV2 WHERE c.IDCurriculo = @p0 AND c.AnoLetivo = @p1 AND p.Peso <> 0 " &
            "AND (@p2 = 0 OR c.IDDisciplina = @p3) AND (@p4 = 0 OR c.IDAno = @p5) AND (@p6 = 0 OR c.IDModulo = @p7) ORDER BY dm.Ordem, c.IDDominio, c.PK_CriterioV2, p.Periodo",
            r.IDOfertaCurso_EB208, SessionHelper.GetFromSession.AnoLectivo.Inteiro, _porDisciplina, r.IDDisciplina_EB208, _porAno, r.IDAno_EB208, _porModulo, r.IDModulo_EB208).Rows
            ' Datas is empty when there is no start date, and otherwise "start - end". The weight
            ' goes through Percentagem, so 12.5 becomes "12.5%".
            dt.Rows.Add(l(0), If(l(1), ""), If(l(2), ""), If(CStr(l(3)) = "", "", CStr(l(3)) & " - " & CStr(l(4))), l(5), Percentagem(CDec(l(6))))
        Next
        Return dt
    End Function

End Class
