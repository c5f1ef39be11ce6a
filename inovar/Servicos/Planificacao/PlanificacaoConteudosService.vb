Imports InovarDal
Imports InovarMais.Core.Shared
Imports InovarServices.DALDTOs

Namespace InovarServices.GLOBAL_.ConteudosProgramaticos

    ''' <summary>
    ''' The subjects' content plans (PlanificacaoConteudos): read one, save its items, delete items, and the items that
    ''' lesson summaries (Sumario) already use.
    ''' </summary>
    Public Class PlanificacaoConteudosService

        Private Const Colunas As String = "PK_PlanificacaoConteudos, FK_Curso, FK_Ano, FK_Disciplina, FK_GrupoOpcaoDisciplinar, FK_TipoDisciplina, FK_Modulo, " &
                                          "AnoLectivo, AplicacaoOrigem, NumeroOrdem, Conteudo, SubConteudo, TotalSumarios, UsarNosSumarios"

        ''' <summary>The plan's items, by order number.</summary>
        Public Shared Function DaPlanificacaoDisciplina(fkCurso As Integer, fkAno As Integer, fkDisciplina As Integer, fkGrupoOpcaoDisciplinar As Integer,
                                                        fkTipoDisciplina As Integer, fkModulo As Integer, anoLectivo As Integer, aplicacaoOrigem As AppItem) As IEnumerable(Of DTOPlanificacaoConteudos)
            Return BaseDados.Consulta("SELECT " & Colunas & " FROM PlanificacaoConteudos WHERE FK_Curso = @p0 AND FK_Ano = @p1 AND FK_Disciplina = @p2 " &
                                      "AND FK_GrupoOpcaoDisciplinar = @p3 AND FK_TipoDisciplina = @p4 AND FK_Modulo = @p5 AND AnoLectivo = @p6 AND AplicacaoOrigem = @p7 " &
                                      "ORDER BY NumeroOrdem, PK_PlanificacaoConteudos",
                                      fkCurso, fkAno, fkDisciplina, fkGrupoOpcaoDisciplinar, fkTipoDisciplina, fkModulo, anoLectivo, aplicacaoOrigem.ToString()).
                Rows.Cast(Of DataRow).Select(AddressOf DaDTO).ToList()
        End Function

        Private Shared Function DaDTO(r As DataRow) As DTOPlanificacaoConteudos
            Return New DTOPlanificacaoConteudos(CInt(r(0)), CInt(r(1)), CInt(r(2)), CInt(r(3)), CInt(r(4)), CInt(r(5)), CInt(r(6)), CInt(r(7)),
                                                CType([Enum].Parse(GetType(AppItem), CStr(r(8))), AppItem), CInt(r(9)), CStr(r(10)), CStr(r(11)), CInt(r(12)), CLng(r(13)) <> 0)
        End Function

        ''' <summary>Of these items, the ones that lesson summaries use (they can't be deleted).</summary>
        Public Shared Function DaListaPksPlanificacaoEmUso(pks As IEnumerable(Of Integer)) As IEnumerable(Of Integer)
            Dim lista = pks.Where(Function(x) x <> 0).Distinct().ToList()
            If lista.Count = 0 Then Return New List(Of Integer)
            Return BaseDados.Consulta("SELECT DISTINCT FK_PlanificacaoConteudos FROM Sumario WHERE FK_PlanificacaoConteudos IN (" &
                                      String.Join(", ", lista.Select(Function(x, i) "@p" & i)) & ")", lista.Cast(Of Object).ToArray()).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>Whether teachers pick the plan's items when writing summaries: so when any of its items says so.</summary>
        Public Shared Function VerificaSeDeveUsarPlanificacao(planificacao As IEnumerable(Of DTOPlanificacaoConteudos)) As Boolean
            Return planificacao.Any(Function(x) x.UsarNosSumarios)
        End Function

        ''' <summary>Inserts the new items (key 0, which then get theirs) and updates the others; the number of items written.</summary>
        Public Shared Function CriaActualizaPlanificacoes(planificacoes As IEnumerable(Of DTOPlanificacaoConteudos), utilizador As String, ip As String) As Integer
            Dim n = 0
            For Each p In planificacoes
                If p.PK_PlanificacaoConteudos = 0 Then
                    p.PK_PlanificacaoConteudos = BaseDados.Insere(
                        "INSERT INTO PlanificacaoConteudos (FK_Curso, FK_Ano, FK_Disciplina, FK_GrupoOpcaoDisciplinar, FK_TipoDisciplina, FK_Modulo, AnoLectivo, AplicacaoOrigem, " &
                        "NumeroOrdem, Conteudo, SubConteudo, TotalSumarios, UsarNosSumarios) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12)",
                        p.FK_Curso, p.FK_Ano, p.FK_Disciplina, p.FK_GrupoOpcaoDisciplinar, p.FK_TipoDisciplina, p.FK_Modulo, p.AnoLectivo, p.AplicacaoOrigem.ToString(),
                        p.NumeroOrdem, If(p.Conteudo, ""), If(p.SubConteudo, ""), p.TotalSumarios, p.UsarNosSumarios)
                    If p.PK_PlanificacaoConteudos <> 0 Then n += 1
                Else
                    n += BaseDados.Executa("UPDATE PlanificacaoConteudos SET NumeroOrdem = @p1, Conteudo = @p2, SubConteudo = @p3, TotalSumarios = @p4, UsarNosSumarios = @p5 " &
                                           "WHERE PK_PlanificacaoConteudos = @p0", p.PK_PlanificacaoConteudos, p.NumeroOrdem, If(p.Conteudo, ""), If(p.SubConteudo, ""),
                                           p.TotalSumarios, p.UsarNosSumarios)
                End If
            Next
            If n > 0 Then LogCurriculos.Regista(utilizador, ip, "Gravou {0} conteúdos da planificação: {1}", n,
                                                                          String.Join(",", planificacoes.Select(Function(x) x.PK_PlanificacaoConteudos)))
            Return n
        End Function

        ''' <summary>Deletes the items no lesson summary uses; the number deleted. quem: who did it, as the records keep it.</summary>
        Public Shared Function ApagaPlanificacoes(pks As IEnumerable(Of Integer), quem As String) As Integer
            Dim n = 0
            For Each pk In pks
                n += BaseDados.Executa("DELETE FROM PlanificacaoConteudos WHERE PK_PlanificacaoConteudos = @p0 " &
                                       "AND NOT EXISTS (SELECT 1 FROM Sumario WHERE FK_PlanificacaoConteudos = @p0)", pk)
            Next
            If n > 0 Then LogCurriculos.Regista(quem, "", "Apagou {0} conteúdos da planificação: {1}", n, String.Join(",", pks))
            Return n
        End Function

        ''' <summary>
        ''' The school's content plans of a school year, for the report (EB207): each item with its course, year of study
        ''' and subject (with its option group), by course, year, subject and order number.
        ''' </summary>
        Public Shared Function DaListagemPlanificacoes(anoLectivo As Integer) As DataTable
            Return BaseDados.Consulta(
                "SELECT c.Nome AS Curso, IFNULL(a.Designacao, '') AS Ano, d.NomeExtenso || IFNULL(' (' || g.Designacao || ')', '') AS Disciplina, p.NumeroOrdem, p.Conteudo, " &
                "p.SubConteudo, p.TotalSumarios FROM PlanificacaoConteudos p JOIN Curso c ON c.PK_Curso = p.FK_Curso JOIN Disciplina d ON d.PK_Disciplina = p.FK_Disciplina " &
                "LEFT JOIN NomeAnoEscolar a ON a.PK_NomeAnoEscolar = p.FK_Ano LEFT JOIN GrupoOpcaoDisciplinar g ON g.PK_GrupoOpcaoDisciplinar = p.FK_GrupoOpcaoDisciplinar " &
                "WHERE p.AnoLectivo = @p0 AND c.FK_Escola = @p1 ORDER BY c.Nome, p.FK_Ano, d.NomeExtenso, p.FK_GrupoOpcaoDisciplinar, p.NumeroOrdem", anoLectivo, Escola())
        End Function

    End Class

End Namespace
