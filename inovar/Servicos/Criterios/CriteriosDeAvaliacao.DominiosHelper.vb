Imports InovarDal
Imports InovarMais.Core.Shared

Namespace InovarServices.CriteriosDeAvaliacao

    ''' <summary>
    ''' The domains of the regular courses' criteria: the assessment domains (areas of the parameters) of the course's
    ''' teaching level in the school year.
    ''' </summary>
    Public Class DominiosHelper

        Private Shared Function Nivel(idCurso As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT FK_NivelEnsino FROM Curso WHERE PK_Curso = @p0", idCurso), 0))
        End Function

        Private Shared Function Escola() As Integer
            Return InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID
        End Function

        ''' <summary>The course level's domains of the year, in their order: id and name.</summary>
        Public Shared Function GetDominios(idCurriculo As Integer, anoLetivo As Integer, app As AppItem) As List(Of KeyValuePair(Of Integer, String))
            Return BaseDados.Consulta("SELECT PK_AreaParametroCurriculoDisciplina, Descricao FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 " &
                                      "AND AnoLectivo = @p2 ORDER BY Ordem, PK_AreaParametroCurriculoDisciplina", Escola(), Nivel(idCurriculo), anoLetivo).Rows.Cast(Of DataRow) _
                .Select(Function(r) New KeyValuePair(Of Integer, String)(CInt(r(0)), CStr(r(1)))).ToList()
        End Function

        ''' <summary>A domain's name.</summary>
        Public Shared Function GetNomeDominio(idDominio As Integer, app As AppItem) As String
            Return CStr(If(BaseDados.Escalar("SELECT Descricao FROM AreaParametroCurriculoDisciplina WHERE PK_AreaParametroCurriculoDisciplina = @p0", idDominio), ""))
        End Function

        ''' <summary>
        ''' Gives the course level's year the previous year's domains it lacks (by code, or by description where there is
        ''' no code).
        ''' </summary>
        Public Shared Sub ExecutaMigracaoDeDominios(idCurso As Integer, anoLetivo As Integer, utilizador As String, ip As String)
            Dim n = Nivel(idCurso)
            Dim sql = "SELECT Codigo, Abreviatura, Descricao, Ordem, App FROM AreaParametroCurriculoDisciplina WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 AND AnoLectivo = @p2"
            Dim atuais = BaseDados.Consulta(sql, Escola(), n, anoLetivo).Rows.Cast(Of DataRow).ToList()
            For Each r As DataRow In BaseDados.Consulta(sql & " ORDER BY Ordem", Escola(), n, anoLetivo - 1).Rows
                Dim anterior = r
                If atuais.Any(Function(a) MesmoDominio(CStr(a(0)), CStr(a(2)), CStr(anterior(0)), CStr(anterior(2)))) Then Continue For
                BaseDados.Executa("INSERT INTO AreaParametroCurriculoDisciplina (FK_Escola, FK_NivelEnsino, AnoLectivo, Codigo, Abreviatura, Descricao, Ordem, App) " &
                                  "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", Escola(), n, anoLetivo, r(0), r(1), r(2), r(3), r(4))
            Next
        End Sub

        Private Shared Function MesmoDominio(codigo1 As String, descricao1 As String, codigo2 As String, descricao2 As String) As Boolean
            If codigo1 <> "" AndAlso codigo2 <> "" Then Return String.Equals(codigo1, codigo2, StringComparison.CurrentCultureIgnoreCase)
            Return String.Equals(descricao1, descricao2, StringComparison.CurrentCultureIgnoreCase)
        End Function
    End Class

End Namespace
