Imports InovarDal
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Shared

Namespace InovarServices.Semestres.Criterios

    ''' <summary>The criteria rows of a regular course: its subjects per year of study.</summary>
    Partial Public Class Service

        ''' <summary>A regular course's subjects in each year of study they have hours in, each with the course's domains of the year.</summary>
        Private Shared Sub AcrescentaLinhasDoCurriculo(idCurriculo As Integer, anoLetivo As Integer, idOrganizacao As Integer, app As AppItem, linhas As List(Of AnosCriteriosAvaliacaoSemestres))
            Dim dominios = CriteriosDeAvaliacao.DominiosHelper.GetDominios(idCurriculo, anoLetivo, app)
            For Each r As DataRow In LinhasDoCurso(idCurriculo, False).Rows
                linhas.Add(New AnosCriteriosAvaliacaoSemestres With {
                    .IDDisciplina = CInt(r(0)), .Disciplina = CStr(r(1)), .OrdemDisciplina = CInt(r(2)), .IDGrupoOpcaoDisciplinar = CInt(r(3)), .Visivel = CInt(r(4)) <> 0,
                    .IDAno = CInt(r(5)), .Ano = CStr(r(6)), .OrdemAno = CInt(r(5)),
                    .Dominios = dominios.Select(Function(d, i) New DominiosCriteriosAvaliacaoSemestres With {.IDDominio = d.Key, .Dominio = d.Value, .Ordem = i}).ToList()})
            Next
        End Sub

        ''' <summary>The course's active subjects in each year of study (its number) with hours (soPauta: only those shown on the grade sheet).</summary>
        Private Shared Function LinhasDoCurso(idCurso As Integer, soPauta As Boolean) As DataTable
            Return BaseDados.Consulta("SELECT m.FK_Disciplina, d.NomeExtenso, m.Ordem, m.FK_GrupoOpcaoDisciplinar, m.Activo, a.Ano, a.Designacao " &
                                      "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                      "JOIN NomeAnoEscolar a ON a.PK_NomeAnoEscolar = dc.FK_NomeAnoEscolar WHERE m.FK_Curso = @p0 AND m.Activo = 1 AND dc.CargaHoraria > 0 " &
                                      "AND (@p1 = 0 OR m.MostraDisciplinaNaPauta = 1) ORDER BY a.Ano, m.Ordem, m.PK_MatrizCurricular", idCurso, soPauta)
        End Function

        ''' <summary>The course's subjects per year of study that criteria may be copied to.</summary>
        Private Shared Sub AcrescentaDestinosDeCopia(idCurso As Integer, anoLetivo As Integer, soVisiveis As Boolean, app As AppItem, destinos As List(Of AnosDisciplinarParaAplicarConfig))
            Dim curso = CStr(If(BaseDados.Escalar("SELECT Nome FROM Curso WHERE PK_Curso = @p0", idCurso), ""))
            For Each r As DataRow In LinhasDoCurso(idCurso, soVisiveis).Rows
                destinos.Add(New AnosDisciplinarParaAplicarConfig With {
                    .IDCurso = idCurso, .Curso = curso, .Fk_Disciplina = CInt(r(0)), .Disciplina = CStr(r(1)), .OrdemDisciplina = CInt(r(2)),
                    .Fk_GrupoOpcaoDisciplinar = CInt(r(3)), .Fk_Ano = CInt(r(5)), .Ano = CStr(r(6)), .OrdemAno = CInt(r(5)), .AplicacaoOrigem = app})
            Next
        End Sub

    End Class

End Namespace
