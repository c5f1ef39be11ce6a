Imports InovarDal

Namespace InovarServices.Semestres.Criterios

    ''' <summary>The percentage of the assessment (Inicio to Fim) that gives each level (1 to 5) of a curriculum in a school year.</summary>
    Public Class CorrespondenciaNiveisBasico
        ''' <summary>
        ''' Get takes this key and the year from its own arguments, not from the model it reads, so
        ''' they always echo what the caller asked for.
        ''' </summary>
        Public Property IDCurriculo As Integer
        Public Property AnoLectivo As Integer
        ''' <summary>
        ''' Starts as an empty list, so a new instance can be filled and passed to Save without a
        ''' null check.
        ''' </summary>
        Public Property Niveis As New List(Of Nivel)

        ''' <summary>
        ''' Inicio and Fim stay as free text, so nothing here checks that they are numbers or that
        ''' Inicio comes before Fim; both default to an empty string.
        ''' </summary>
        Public Class Nivel
            Public Property Nivel As Integer
            Public Property Inicio As String = ""
            Public Property Fim As String = ""
        End Class

        ''' <summary>
        ''' Reads through CriteriosDeAvaliacao.Models.CorrespondenciaNiveisBasico.Get and copies
        ''' each level into a new Nivel of this class, in the model's order. The result is a
        ''' separate list, so editing it does not change the model object.
        ''' </summary>
        Public Shared Function [Get](idCurriculo As Integer, anoLetivo As Integer) As CorrespondenciaNiveisBasico
            Dim c = CriteriosDeAvaliacao.Models.CorrespondenciaNiveisBasico.Get(idCurriculo, anoLetivo)
            Return New CorrespondenciaNiveisBasico With {.IDCurriculo = idCurriculo, .AnoLectivo = anoLetivo,
                .Niveis = c.Niveis.Select(Function(n) New Nivel With {.Nivel = n.Nivel, .Inicio = n.Inicio, .Fim = n.Fim}).ToList()}
        End Function

        ''' <summary>
        ''' Converts back into the model type and saves through it. The year property is AnoLectivo
        ''' here and AnoLetivo on the model. A Nothing Inicio or Fim is sent as an empty string, so
        ''' the model never gets Nothing from this path.
        ''' </summary>
        Public Shared Sub Save(c As CorrespondenciaNiveisBasico)
            CriteriosDeAvaliacao.Models.CorrespondenciaNiveisBasico.Save(New CriteriosDeAvaliacao.Models.CorrespondenciaNiveisBasico With {.IDCurriculo = c.IDCurriculo, .AnoLetivo = c.AnoLectivo,
                .Niveis = c.Niveis.Select(Function(n) New CriteriosDeAvaliacao.Models.CorrespondenciaNiveisBasico.Nivel With {.Nivel = n.Nivel, .Inicio = If(n.Inicio, ""), .Fim = If(n.Fim, "")}).ToList()})
        End Sub
    End Class

    ''' <summary>
    ''' The percentage of the assessment (Inicio to Fim) that gives each qualitative grade (NotaQualitativa) of the
    ''' curriculum's level, in a school year.
    ''' </summary>
    Public Class CorrespondenciaNiveisQualitBasico
        Public Property IDCurriculo As Integer
        Public Property AnoLectivo As Integer
        Public Property Niveis As New List(Of Nivel)

        Public Class Nivel
            ''' <summary>The qualitative grade (its description).</summary>
            Public Property Nivel As String = ""
            Public Property Inicio As String = ""
            Public Property Fim As String = ""
        End Class

        ''' <summary>The active qualitative grades of the course's level at its school, with the intervals saved for them.</summary>
        Public Shared Function [Get](idCurriculo As Integer, anoLetivo As Integer) As CorrespondenciaNiveisQualitBasico
            ' Loads every saved interval of the curriculum and year in one query, so the loop
            ' below matches grades in memory instead of querying once per grade.
            Dim guardados = BaseDados.Consulta("SELECT Nivel, Inicio, Fim FROM CorrespondenciaNiveisQualit WHERE IDCurriculo = @p0 AND AnoLetivo = @p1", idCurriculo, anoLetivo).Rows.Cast(Of DataRow).ToList()
            Dim c As New CorrespondenciaNiveisQualitBasico With {.IDCurriculo = idCurriculo, .AnoLectivo = anoLetivo}
            ' The grades come from the course's own level and school, active ones only, ordered by
            ' Ordem and then PK_TipoAvaliacao. The returned list follows these current grades, so
            ' a saved interval whose grade is no longer active or was renamed is not returned.
            For Each r As DataRow In BaseDados.Consulta("SELECT q.Descricao FROM NotaQualitativa q JOIN Curso c ON c.FK_NivelEnsino = q.FK_NivelEnsino AND c.FK_Escola = q.FK_Escola " &
                                                        "WHERE c.PK_Curso = @p0 AND q.Activo = 1 ORDER BY q.Ordem, q.PK_TipoAvaliacao", idCurriculo).Rows
                Dim nome = CStr(r(0))
                ' Matching uses the grade's description text; if several saved rows share it, the
                ' first one wins. A grade with no saved row gets empty Inicio and Fim, so a newly
                ' added grade shows "" to "" until it is saved.
                Dim g = guardados.FirstOrDefault(Function(x) CStr(x(0)) = nome)
                c.Niveis.Add(New Nivel With {.Nivel = nome, .Inicio = If(g Is Nothing, "", CStr(g(1))), .Fim = If(g Is Nothing, "", CStr(g(2)))})
            Next
            Return c
        End Function

        ''' <summary>
        ''' Writes one row per level, with the interval text trimmed and Nothing turned into "".
        ''' INSERT OR REPLACE overwrites a row that clashes on a unique constraint. Saved rows of
        ''' grades missing from c.Niveis are not touched.
        ''' </summary>
        Public Shared Sub Save(c As CorrespondenciaNiveisQualitBasico)
            For Each n In c.Niveis
                BaseDados.Executa("INSERT OR REPLACE INTO CorrespondenciaNiveisQualit (IDCurriculo, AnoLetivo, Nivel, Inicio, Fim) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                  c.IDCurriculo, c.AnoLectivo, n.Nivel, If(n.Inicio, "").Trim(), If(n.Fim, "").Trim())
            Next
        End Sub
    End Class

End Namespace
