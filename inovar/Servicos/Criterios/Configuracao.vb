Imports InovarDal
Imports InovarMais.Core.Shared

Namespace InovarServices.CriteriosDeAvaliacao

    ''' <summary>
    ''' How an application's criteria are entered, for all its courses: instruments' weights as a share of the domain
    ''' (Opcao 0) or of the final grade (Opcao 1), and whether only the grid's instruments may be used.
    ''' </summary>
    Public Class CriteriosDeAvaliacaoConfigCursos
        ''' <summary>
        ''' Stored in CriteriosConfigCursos as the text of app.ToString(), which is the key both for
        ''' reading and for saving.
        ''' </summary>
        Public Property AplicacaoOrigem As AppItem
        ''' <summary>
        ''' When the application was never saved this stays at the Integer default 0, the
        ''' domain-share mode.
        ''' </summary>
        Public Property Opcao As Integer
        Public Property ApenasIntrumentosDaGrelha As Boolean
    End Class

    ''' <summary>
    ''' Reads and writes the single configuration of an application; the Semestres service reuses
    ''' both methods.
    ''' </summary>
    Public Class CriteriosDeAvaliacaoConfigCursosService
        ''' <summary>The application's configuration (the defaults when it was never saved).</summary>
        Public Shared Function [Get](app As AppItem) As CriteriosDeAvaliacaoConfigCursos
            Return Le(Of CriteriosDeAvaliacaoConfigCursos)(app)
        End Function

        ''' <summary>
        ''' Generic so the Semestres subclass can be built from the same row; the New constraint
        ''' lets it create T itself.
        ''' </summary>
        Friend Shared Function Le(Of T As {CriteriosDeAvaliacaoConfigCursos, New})(app As AppItem) As T
            ' When there is no row, this object is returned as it is, with Opcao 0 and
            ' ApenasIntrumentosDaGrelha False.
            Dim c As New T With {.AplicacaoOrigem = app}
            Dim dt = BaseDados.Consulta("SELECT Opcao, ApenasIntrumentosDaGrelha FROM CriteriosConfigCursos WHERE AplicacaoOrigem = @p0", app.ToString())
            ' Only the first row is read.
            If dt.Rows.Count > 0 Then
                c.Opcao = CInt(dt.Rows(0)(0))
                c.ApenasIntrumentosDaGrelha = CBool(dt.Rows(0)(1))
            End If
            Return c
        End Function

        Public Shared Sub Save(opcao As Integer, apenasIntrumentosDaGrelha As Boolean, app As AppItem)
            ' INSERT OR REPLACE writes the whole row, and where a row conflicts on a unique key it
            ' replaces that row instead of failing.
            BaseDados.Executa("INSERT OR REPLACE INTO CriteriosConfigCursos (AplicacaoOrigem, Opcao, ApenasIntrumentosDaGrelha) VALUES (@p0, @p1, @p2)", app.ToString(), opcao, apenasIntrumentosDaGrelha)
        End Sub
    End Class

End Namespace

Namespace InovarServices.CriteriosDeAvaliacao.Models

    ''' <summary>Whether the criteria screen of a course (offer) lists only the subjects (modules) of the school year's grade sheet.</summary>
    Public Class PreferenciasMostrarDisciplinasPauta
        Public Property IDCurso As Integer
        Public Property AnoLetivo As Integer
        Public Property AplicacaoOrigem As AppItem
        Public Property SoDisciplinasPauta As Boolean

        ''' <summary>
        ''' The keys are echoed back as given; only SoDisciplinasPauta comes from the table.
        ''' </summary>
        Public Shared Function [Get](idCurso As Integer, anoLetivo As Integer, app As AppItem) As PreferenciasMostrarDisciplinasPauta
            Return New PreferenciasMostrarDisciplinasPauta With {.IDCurso = idCurso, .AnoLetivo = anoLetivo, .AplicacaoOrigem = app,
                                                                 .SoDisciplinasPauta = PreferenciasPauta.Le(idCurso, anoLetivo, app)}
        End Function

        Public Shared Sub Save(p As PreferenciasMostrarDisciplinasPauta)
            PreferenciasPauta.Grava(p.IDCurso, p.AnoLetivo, p.AplicacaoOrigem, p.SoDisciplinasPauta)
        End Sub
    End Class

    ''' <summary>The grade-sheet preference of a course, a school year and an application.</summary>
    Friend Module PreferenciasPauta
        Public Function Le(idCurso As Integer, anoLetivo As Integer, app As AppItem) As Boolean
            ' With no row, Escalar gives Nothing and If turns it into 0, so the result is False;
            ' any non-zero stored value counts as True, so 1 gives True.
            Return CInt(If(BaseDados.Escalar("SELECT SoDisciplinasPauta FROM PreferenciaDisciplinasPauta WHERE IDCurso = @p0 AND AnoLetivo = @p1 AND AplicacaoOrigem = @p2",
                                             idCurso, anoLetivo, app.ToString()), 0)) <> 0
        End Function

        Public Sub Grava(idCurso As Integer, anoLetivo As Integer, app As AppItem, so As Boolean)
            ' Keyed by course, school year and the text of the application, so each combination
            ' keeps its own preference.
            BaseDados.Executa("INSERT OR REPLACE INTO PreferenciaDisciplinasPauta (IDCurso, AnoLetivo, AplicacaoOrigem, SoDisciplinasPauta) VALUES (@p0, @p1, @p2, @p3)",
                              idCurso, anoLetivo, app.ToString(), so)
        End Sub
    End Module

End Namespace

Namespace InovarServices.Semestres.Criterios

    ''' <summary>
    ''' An empty subclass, so the semester screens have their own type while sharing the base
    ''' class's data.
    ''' </summary>
    Public Class CriteriosDeAvaliacaoConfigCursos
        Inherits CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursos
    End Class

    Public Class CriteriosDeAvaliacaoConfigCursosService
        Public Shared Function [Get](app As AppItem) As CriteriosDeAvaliacaoConfigCursos
            ' Reads the same CriteriosConfigCursos row as the base service for that application,
            ' so a save through either service shows up in both.
            Return CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursosService.Le(Of CriteriosDeAvaliacaoConfigCursos)(app)
        End Function

        Public Shared Sub Save(opcao As Integer, apenasIntrumentosDaGrelha As Boolean, app As AppItem)
            ' Delegates the save; it writes the same row that the base Get reads.
            CriteriosDeAvaliacao.CriteriosDeAvaliacaoConfigCursosService.Save(opcao, apenasIntrumentosDaGrelha, app)
        End Sub
    End Class

    ''' <summary>Whether the criteria screen of a course (offer) lists only the subjects (modules) of the school year's grade sheet.</summary>
    Public Class PreferenciasMostraDisciplinasPauta
        Public Property IDCurso As Integer
        Public Property AnoLetivo As Integer
        Public Property AplicacaoOrigem As AppItem
        Public Property SoDisciplinasPauta As Boolean

        Public Shared Function [Get](idCurso As Integer, anoLetivo As Integer, app As AppItem) As PreferenciasMostraDisciplinasPauta
            ' Goes through the same PreferenciasPauta module as the Models class, so both classes
            ' read and write one shared preference per course, year and application.
            Return New PreferenciasMostraDisciplinasPauta With {.IDCurso = idCurso, .AnoLetivo = anoLetivo, .AplicacaoOrigem = app,
                                                                .SoDisciplinasPauta = CriteriosDeAvaliacao.Models.PreferenciasPauta.Le(idCurso, anoLetivo, app)}
        End Function

        Public Shared Sub Save(p As PreferenciasMostraDisciplinasPauta)
            CriteriosDeAvaliacao.Models.PreferenciasPauta.Grava(p.IDCurso, p.AnoLetivo, p.AplicacaoOrigem, p.SoDisciplinasPauta)
        End Sub
    End Class

End Namespace
