Imports InovarDal

Namespace InovarMais.Core.Web

    ''' <summary>The criteria screens' selection, which the criteria report (EB208) prints.</summary>
    Partial Public Class SessionReport
        Public Property IDOfertaCurso_EB208 As Integer
        Public Property IDAno_EB208 As Integer
        Public Property IDDisciplina_EB208 As Integer
        Public Property IDGrupoOpcaoDisciplinar_EB208 As Integer
        Public Property IDModulo_EB208 As Integer
    End Class

End Namespace

Namespace InovarServices.CriteriosDeAvaliacao.Models

    ''' <summary>
    ''' The percentage of the assessment (Inicio to Fim, as typed) that gives each level (1 to 5) of a curriculum in a
    ''' school year.
    ''' </summary>
    Public Class CorrespondenciaNiveisBasico
        Public Property IDCurriculo As Integer
        Public Property AnoLetivo As Integer
        Public Property Niveis As New List(Of Nivel)

        Public Class Nivel
            Public Property Nivel As Integer
            Public Property Inicio As String = ""
            Public Property Fim As String = ""
        End Class

        ''' <summary>The five levels, with the intervals saved for them (blank when none).</summary>
        Public Shared Function [Get](idCurriculo As Integer, anoLetivo As Integer) As CorrespondenciaNiveisBasico
            Dim guardados = BaseDados.Consulta("SELECT Nivel, Inicio, Fim FROM CorrespondenciaNiveis WHERE IDCurriculo = @p0 AND AnoLetivo = @p1", idCurriculo, anoLetivo).Rows.Cast(Of DataRow).ToList()
            Dim c As New CorrespondenciaNiveisBasico With {.IDCurriculo = idCurriculo, .AnoLetivo = anoLetivo}
            For n = 1 To 5
                Dim nivel = n
                Dim r = guardados.FirstOrDefault(Function(x) CInt(x(0)) = nivel)
                c.Niveis.Add(New Nivel With {.Nivel = n, .Inicio = If(r Is Nothing, "", CStr(r(1))), .Fim = If(r Is Nothing, "", CStr(r(2)))})
            Next
            Return c
        End Function

        Public Shared Sub Save(c As CorrespondenciaNiveisBasico)
            For Each n In c.Niveis
                BaseDados.Executa("INSERT OR REPLACE INTO CorrespondenciaNiveis (IDCurriculo, AnoLetivo, Nivel, Inicio, Fim) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                  c.IDCurriculo, c.AnoLetivo, n.Nivel, If(n.Inicio, "").Trim(), If(n.Fim, "").Trim())
            Next
        End Sub
    End Class

    ''' <summary>The check the interval dialogs share on the levels' ranges (Inicio to Fim, as typed).</summary>
    Public Module GamasDeNiveis
        ''' <summary>
        ''' True when two ranges hold a common value, that is, when each starts no later than the other ends: 0–49 and
        ''' 49–100 share 49, and 10–20,5 and 20,2–30 share 20,2 to 20,5. Ranges with Inicio equal to Fim, with an empty
        ''' bound, or that end below their start take no part.
        ''' </summary>
        Public Function Intersetam(gamas As IEnumerable(Of Tuple(Of String, String))) As Boolean
            Dim l = gamas.Where(Function(x) x.Item1 <> x.Item2 AndAlso x.Item1.Trim <> "" AndAlso x.Item2.Trim <> "" AndAlso CDbl(x.Item1) <= CDbl(x.Item2)).ToList()
            Return l.Any(Function(a) l.Any(Function(b) b IsNot a AndAlso CDbl(a.Item1) <= CDbl(b.Item2) AndAlso CDbl(b.Item1) <= CDbl(a.Item2)))
        End Function
    End Module

End Namespace

Namespace InovarProfissionalDAL

    ''' <summary>
    ''' The professional criteria of the earlier version: the domains of each professional subject (and option group) in
    ''' a professional school year, each with its weight in the module's grade in the course's 1st, 2nd and 3rd year.
    ''' </summary>
    Public Class CriteriosServices

        ''' <summary>A subject taught in the professional courses of the school year.</summary>
        Public Class rDisciplina
            Public Property idDisciplina As Integer
            Public Property idGrupo As Integer
            Public Property designacao As String = ""
        End Class

        Public Class Dominio
            Public Property Pk_Dominios As Integer
            Public Property AnoLetivo As Integer
            Public Property Fk_Disciplina As Integer
            Public Property Fk_Grupo As Integer
            Public Property Ordem As Integer
            Public Property Abreviatura As String = ""
            Public Property Designacao As String = ""
        End Class

        ''' <summary>A domain's weights (%) in the module's grade in the course's 1st (10), 2nd (11) and 3rd (12) year.</summary>
        Public Class Criterio
            Public Property Peso10 As Double
            Public Property Peso11 As Double
            Public Property Peso12 As Double
        End Class

        Public Class CriterioDominio
            Public Property rDominio As Dominio
            Public Property rCriterio As New Criterio
        End Class

        ''' <summary>The subjects of the professional courses with a class in the school year.</summary>
        Public Function GetDisciplinas(anoLetivo As Integer) As List(Of rDisciplina)
            Return BaseDados.Consulta("SELECT DISTINCT d.PK_Disciplina, d.Nome FROM Turma t JOIN ProfMatrizCurricular m ON m.FK_Curso = t.FK_Curso AND m.Activo = 1 " &
                                      "JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE t.AnoLectivo = @p0 AND t.FK_OfertaCurso IS NOT NULL ORDER BY d.Nome", anoLetivo).
                Rows.Cast(Of DataRow).Select(Function(r) New rDisciplina With {.idDisciplina = CInt(r(0)), .designacao = CStr(r(1))}).ToList()
        End Function

        ''' <summary>The subject's domains in the school year, each with its weights.</summary>
        Public Function GetCriterios(d As rDisciplina, anoLetivo As Integer) As List(Of CriterioDominio)
            Return New DominiosService().GetDominios(anoLetivo, d.idDisciplina, d.idGrupo).Select(
                Function(x)
                    Dim r = BaseDados.Consulta("SELECT Peso10, Peso11, Peso12 FROM ProfCriterioV1 WHERE FK_Dominio = @p0", x.Pk_Dominios)
                    Dim c As New Criterio
                    If r.Rows.Count > 0 Then c = New Criterio With {.Peso10 = CDbl(r.Rows(0)(0)), .Peso11 = CDbl(r.Rows(0)(1)), .Peso12 = CDbl(r.Rows(0)(2))}
                    Return New CriterioDominio With {.rDominio = x, .rCriterio = c}
                End Function).ToList()
        End Function

        Public Sub SaveCriterios(criterios As List(Of CriterioDominio))
            For Each c In criterios
                BaseDados.Executa("INSERT OR REPLACE INTO ProfCriterioV1 (FK_Dominio, Peso10, Peso11, Peso12) VALUES (@p0, @p1, @p2, @p3)",
                                  c.rDominio.Pk_Dominios, c.rCriterio.Peso10, c.rCriterio.Peso11, c.rCriterio.Peso12)
            Next
        End Sub

        ''' <summary>
        ''' Gives the subject the domains of the criteria (by designation, created when it lacks one) with their weights.
        ''' </summary>
        Public Sub CopiaCriterios(criterios As List(Of CriterioDominio), destino As rDisciplina, anoLetivo As Integer, logUtilizadorIP As Boolean)
            Dim servico As New DominiosService()
            Dim dominios = servico.GetDominios(anoLetivo, destino.idDisciplina, destino.idGrupo)
            Dim copias As New List(Of CriterioDominio)
            For Each c In criterios
                Dim origem = c
                Dim dominio = dominios.FirstOrDefault(Function(x) String.Equals(x.Designacao, origem.rDominio.Designacao, StringComparison.CurrentCultureIgnoreCase))
                If dominio Is Nothing Then
                    dominio = New Dominio With {.AnoLetivo = anoLetivo, .Fk_Disciplina = destino.idDisciplina, .Fk_Grupo = destino.idGrupo,
                                                .Ordem = If(dominios.Any(), dominios.Max(Function(x) x.Ordem), 0) + 1, .Abreviatura = c.rDominio.Abreviatura, .Designacao = c.rDominio.Designacao}
                    servico.Save(dominio, logUtilizadorIP)
                    dominios.Add(dominio)
                End If
                copias.Add(New CriterioDominio With {.rDominio = dominio, .rCriterio = New Criterio With {.Peso10 = c.rCriterio.Peso10, .Peso11 = c.rCriterio.Peso11, .Peso12 = c.rCriterio.Peso12}})
            Next
            SaveCriterios(copias)
        End Sub

        ''' <summary>The domains of the earlier version's criteria.</summary>
        Public Class DominiosService
            Public Function GetDominios(anoLetivo As Integer, idDisciplina As Integer, idGrupo As Integer) As List(Of Dominio)
                Return BaseDados.Consulta("SELECT Pk_Dominios, Ordem, Abreviatura, Designacao FROM ProfDominioV1 WHERE AnoLetivo = @p0 AND Fk_Disciplina = @p1 AND Fk_Grupo = @p2 ORDER BY Ordem",
                                          anoLetivo, idDisciplina, idGrupo).Rows.Cast(Of DataRow).Select(Function(r) New Dominio With {
                                              .Pk_Dominios = CInt(r(0)), .AnoLetivo = anoLetivo, .Fk_Disciplina = idDisciplina, .Fk_Grupo = idGrupo,
                                              .Ordem = CInt(r(1)), .Abreviatura = CStr(r(2)), .Designacao = CStr(r(3))}).ToList()
            End Function

            ''' <summary>Writes the domain (a new one gets its key) and logs it, by the user (with his address when the school logs it).</summary>
            Public Sub Save(d As Dominio, logUtilizadorIP As Boolean)
                Dim anterior = ""
                If d.Pk_Dominios = 0 Then
                    d.Pk_Dominios = BaseDados.Insere("INSERT INTO ProfDominioV1 (AnoLetivo, Fk_Disciplina, Fk_Grupo, Ordem, Abreviatura, Designacao) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                                     d.AnoLetivo, d.Fk_Disciplina, d.Fk_Grupo, d.Ordem, If(d.Abreviatura, ""), If(d.Designacao, ""))
                Else
                    anterior = CStr(If(BaseDados.Escalar("SELECT Designacao FROM ProfDominioV1 WHERE Pk_Dominios = @p0", d.Pk_Dominios), ""))
                    BaseDados.Executa("UPDATE ProfDominioV1 SET Ordem = @p1, Abreviatura = @p2, Designacao = @p3 WHERE Pk_Dominios = @p0",
                                      d.Pk_Dominios, d.Ordem, If(d.Abreviatura, ""), If(d.Designacao, ""))
                End If
                Call New DAL.LogService().SaveLog("GRAVOU DOMINIO", "", d.Designacao, anterior, Nothing, DAL.ProfDados.UtilizadorLog(logUtilizadorIP), d.Pk_Dominios)
            End Sub

            Public Sub DeleteDominio(pkDominio As Integer)
                BaseDados.Executa("DELETE FROM ProfDominioV1 WHERE Pk_Dominios = @p0", pkDominio)
            End Sub
        End Class

    End Class

End Namespace
