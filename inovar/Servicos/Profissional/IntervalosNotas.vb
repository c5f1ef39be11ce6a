Imports InovarDal
Imports InovarMais.Core.Web

Namespace InovarServices.DALDTOs

    ''' <summary>
    ''' The numbers are the TipoSucesso integers stored in IntervaloNotasEstatistica. Reads cast the
    ''' stored integer to this enum and saves write CInt back, so renumbering would misread saved
    ''' rows. ClassesNotas.TipoSucessoFrom maps these values by name, so the names must also exist
    ''' in ClassesNotas.TipoSucesso.
    ''' </summary>
    Public Enum ConfiguracaoGraficosTipoSucesso
        Insucesso = 0
        Sucesso = 1
        SucessoQualidade = 2
    End Enum

    ''' <summary>A grade interval of the statistics charts and the kind of success it is.</summary>
    Public Class DTOConfiguracaoGraficos
        ''' <summary>
        ''' The interval's row key. SaveConfigGraficosSecundario updates by this key alone, so an
        ''' interval must first be read from the table before it can be saved.
        ''' </summary>
        Public Property PK_IntervaloNotas As Integer
        ''' <summary>
        ''' Both bounds belong to the interval: the defaults 0-9 and 10-13 meet with no gap or
        ''' overlap.
        ''' </summary>
        Public Property Inicio As Integer
        Public Property Fim As Integer
        Public Property TipoSucesso As ConfiguracaoGraficosTipoSucesso
    End Class

End Namespace

Namespace InovarServices

    ''' <summary>The school's grade intervals for the statistics of an application.</summary>
    Public Class IntervalosNotasEstatisticaService
        ''' <summary>The intervals saved, by start (Nothing when none was ever saved).</summary>
        Public Shared Function GetConfigGraficosSecundario(app As InovarMais.Core.Shared.AppItem) As List(Of DALDTOs.DTOConfiguracaoGraficos)
            ' The rows are scoped to the session's school and to app.ToString(). ORDER BY Inicio
            ' returns the lowest interval first.
            Dim dt = BaseDados.Consulta("SELECT PK_IntervaloNotas, Inicio, Fim, TipoSucesso FROM IntervaloNotasEstatistica WHERE FK_Escola = @p0 AND App = @p1 ORDER BY Inicio",
                                        ApplicationHelper.GetFromApplication().Escola.ID, app.ToString())
            ' This returns Nothing rather than an empty list, so a caller can tell that nothing
            ' was ever saved and fall back to GetAndSaveDefaultConfigGraficosSecundario.
            If dt.Rows.Count = 0 Then Return Nothing
            ' Columns are read by position, in the order of the SELECT.
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) New DALDTOs.DTOConfiguracaoGraficos With {
                .PK_IntervaloNotas = CInt(r(0)), .Inicio = CInt(r(1)), .Fim = CInt(r(2)), .TipoSucesso = CType(CInt(r(3)), DALDTOs.ConfiguracaoGraficosTipoSucesso)}).ToList()
        End Function

        ''' <summary>The usual intervals (0-9 failure, 10-13 success, 14-20 quality success), saved for the application.</summary>
        Public Shared Function GetAndSaveDefaultConfigGraficosSecundario(app As InovarMais.Core.Shared.AppItem) As List(Of DALDTOs.DTOConfiguracaoGraficos)
            Dim escola = ApplicationHelper.GetFromApplication().Escola.ID
            ' The delete runs first so that the three defaults replace whatever the school had for
            ' this application instead of being added to it.
            BaseDados.Executa("DELETE FROM IntervaloNotasEstatistica WHERE FK_Escola = @p0 AND App = @p1", escola, app.ToString())
            ' Each tuple is (Inicio, Fim, TipoSucesso). For example, (10, 13, 1) is the 10-13
            ' interval as Sucesso.
            For Each i In {Tuple.Create(0, 9, 0), Tuple.Create(10, 13, 1), Tuple.Create(14, 20, 2)}
                BaseDados.Executa("INSERT INTO IntervaloNotasEstatistica (FK_Escola, App, Inicio, Fim, TipoSucesso) VALUES (@p0, @p1, @p2, @p3, @p4)", escola, app.ToString(), i.Item1, i.Item2, i.Item3)
            Next
            ' The rows are read back because their PK_IntervaloNotas keys are only known once the
            ' database has inserted them.
            Return GetConfigGraficosSecundario(app)
        End Function

        ''' <summary>
        ''' This only updates existing rows by key. It never inserts or deletes, so the number of
        ''' intervals stays the same. One log entry covers the whole list.
        ''' </summary>
        Public Shared Sub SaveConfigGraficosSecundario(intervalos As List(Of DALDTOs.DTOConfiguracaoGraficos), utilizador As String, ip As String)
            For Each i In intervalos
                BaseDados.Executa("UPDATE IntervaloNotasEstatistica SET Inicio = @p1, Fim = @p2, TipoSucesso = @p3 WHERE PK_IntervaloNotas = @p0", i.PK_IntervaloNotas, i.Inicio, i.Fim, CInt(i.TipoSucesso))
            Next
            ' The log text lists the bounds separated by spaces. The defaults give "0-9 10-13
            ' 14-20".
            Call New InovarProfissionalDAL.DAL.LogService().SaveLog("INTERVALOS DE NOTAS", ip, String.Join(" ", intervalos.Select(Function(x) x.Inicio & "-" & x.Fim)), "", Nothing, utilizador, 0)
        End Sub
    End Class

    Namespace GLOBAL_
        Partial Public Class UtilService
            ''' <summary>The grades from one to another: "10, 11, 12, 13".</summary>
            Public Function ForXtoY_String(inicio As Integer, fim As Integer) As String
                ' Math.Max keeps the count from going negative, so fim < inicio gives "". For
                ' inicio 10 and fim 13 the count is 4, giving "10, 11, 12, 13".
                Return String.Join(", ", Enumerable.Range(inicio, Math.Max(0, fim - inicio + 1)))
            End Function
        End Class
    End Namespace

End Namespace
