Imports InovarDal
Imports InovarMais.Core.Shared

Namespace InovarServices.CriteriosDeAvaliacao

    ''' <summary>
    ''' The domains a regular course's criteria assess in a school year (DominioCriterio), shared by the criteria screens
    ''' of every application (the app names which screen asks).
    ''' </summary>
    Public Class DominiosHelper

        ''' <summary>The course's domains of the school year, in their order: id and name.</summary>
        Public Shared Function GetDominios(idCurriculo As Integer, anoLetivo As Integer, app As AppItem) As List(Of KeyValuePair(Of Integer, String))
            Return BaseDados.Consulta("SELECT PK_Dominio, Designacao FROM DominioCriterio WHERE IDCurriculo = @p0 AND AnoLetivo = @p1 ORDER BY Ordem, PK_Dominio", idCurriculo, anoLetivo).
                Rows.Cast(Of DataRow).Select(Function(r) New KeyValuePair(Of Integer, String)(CInt(r(0)), CStr(r(1)))).ToList()
        End Function

        Public Shared Function GetNomeDominio(idDominio As Integer, app As AppItem) As String
            Return CStr(If(BaseDados.Escalar("SELECT Designacao FROM DominioCriterio WHERE PK_Dominio = @p0", idDominio), ""))
        End Function

        ''' <summary>
        ''' Brings last year's domains of the course into the school year, when the year has none yet (the school
        ''' maps them by hand otherwise).
        ''' </summary>
        Public Shared Sub ExecutaMigracaoDeDominios(idCurriculo As Integer, anoLetivo As Integer, utilizador As String, ip As String)
            If CInt(BaseDados.Escalar("SELECT COUNT(*) FROM DominioCriterio WHERE IDCurriculo = @p0 AND AnoLetivo = @p1", idCurriculo, anoLetivo)) > 0 Then Return
            BaseDados.Executa("INSERT INTO DominioCriterio (IDCurriculo, AnoLetivo, Designacao, Abreviatura, Ordem) SELECT IDCurriculo, @p1, Designacao, Abreviatura, Ordem " &
                              "FROM DominioCriterio WHERE IDCurriculo = @p0 AND AnoLetivo = @p2 ORDER BY Ordem, PK_Dominio", idCurriculo, anoLetivo, anoLetivo - 1)
        End Sub

    End Class

End Namespace
