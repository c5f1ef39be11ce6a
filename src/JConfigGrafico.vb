' A form for editing the grade intervals of the secondary charts, with one grid row per interval
' holding its start, end and success type. PopulateForm fills the grid from the list it is given
' or, when none is given, from the service's default configuration. Saving first checks that every
' start and end is numeric, then writes the cell values back into the DTO kept in each row's Tag
' and persists the list. It then publishes the intervals, sorted by start, on the bus, raises
' PassaConfiguaracao with the same list and removes every subscriber.
Imports Gizmox.WebGUI.Forms
Imports InovarServices.GLOBAL_
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices
Imports InovarServices.DALDTOs

Public Class JConfigGrafico
    Inherits FormBase


    Public Delegate Sub PassaConfiguaracaoEventHandler(ByVal dt As List(Of DTOConfiguracaoGraficos))
    Public Event PassaConfiguaracao As PassaConfiguaracaoEventHandler

    Dim dirtyWarning As WarningOnDirty = New WarningOnDirty

    ''' <summary>
    ''' Warnings are switched off while the grid is filled so that the rows added here do not count
    ''' as user edits, then switched back on.
    ''' </summary>
    Sub PopulateForm(ByVal app As AppItem, Optional ByVal dt As List(Of DTOConfiguracaoGraficos) = Nothing)
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        FillConfigs(app, dt)
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub FillConfigs(app As AppItem, ByVal dt As List(Of DTOConfiguracaoGraficos))

        DGConfig.Clear()

        ' Coloca combo de tipos de sucesso
        Dim dict = New Dictionary(Of ConfiguracaoGraficosTipoSucesso, String)
        dict.Add(ConfiguracaoGraficosTipoSucesso.Insucesso, "Insucesso")
        dict.Add(ConfiguracaoGraficosTipoSucesso.Sucesso, "Sucesso")
        dict.Add(ConfiguracaoGraficosTipoSucesso.SucessoQualidade, "Sucesso de qualidade")

        ' The combo column stores the enum as the key and shows the label, so a row's TipoSucesso
        ' value selects the matching entry.
        dgtTipoSucesso.SetDataSource(dict.ToList, "Key", "Value")

        If dt Is Nothing Then
            dt = IntervalosNotasEstatisticaService.GetAndSaveDefaultConfigGraficosSecundario(app)
        End If

        ' 1-based row number shown in the first column, e.g. the third interval shows 3.
        Dim count As Integer = 1
        For Each Config In dt
            'Adiciona uma linha por intervalo
            Dim index As Integer = DGConfig.Rows.Add(count, Config.Inicio, Config.Fim, Config.TipoSucesso)
            Dim row As DataGridViewRow = DGConfig.Rows(index)
            ' The DTO is kept on the row so saving updates these same objects.
            row.Tag = Config

            row.Cells(dgtNum.Name()).Style.BackColor = Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(140, Byte), Integer))


            count += 1
        Next

    End Sub


    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Dim Grupo As New List(Of DTOConfiguracaoGraficos)
        ' Every row is checked before any DTO is changed, so a single bad cell leaves all of them
        ' untouched.
        For Each row As DataGridViewRow In DGConfig.Rows
            If Not IsNumeric(row.Cells(dgtInicio.Name()).Value) OrElse Not IsNumeric(row.Cells(dgtFim.Name()).Value) Then
                MyMsg.W("Nota inválida!")
                Return
            End If
        Next
        For Each row As DataGridViewRow In DGConfig.Rows
            Dim TmpConfig As DTOConfiguracaoGraficos = row.Tag
            TmpConfig.Inicio = CInt(row.Cells(dgtInicio.Name()).Value)
            TmpConfig.Fim = CInt(row.Cells(dgtFim.Name()).Value)

            TmpConfig.TipoSucesso = CInt(row.Cells(dgtTipoSucesso.Name()).Value)

            Grupo.Add(TmpConfig)
        Next

        IntervalosNotasEstatisticaService.SaveConfigGraficosSecundario(Grupo, SessionHelper.GetFromSession().User.Nome, GetCallerIP(Me))
        Close()
        Dispose()
        RefrescaIntervalosDeNotas(Grupo)
        RaiseEvent PassaConfiguaracao(Grupo)
        ' Runs after the event is raised, so current subscribers get this save once and are then
        ' detached.
        DisposeHandlers()
    End Sub


    Private Sub DGConfig_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGConfig.CellEndEdit
        Dim num As Object = DGConfig.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If Not IsNumeric(num) Then
            MyMsg.W("Nota inválida!")
            DGConfig.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            Return
        End If
        ' Only grades from 0 to 20 inclusive are kept, e.g. 21 or -1 clears the cell; non-numeric
        ' input was already cleared above.
        If num > 20 Or num < 0 Then
            MyMsg.W("Nota inválida!")
            DGConfig.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = ""
            Return
        End If
    End Sub

    ''' <summary>
    ''' Walks the invocation list and removes each delegate, leaving the event with no handlers.
    ''' </summary>
    Private Sub DisposeHandlers()
        'Unsubscribe
        If Not PassaConfiguaracaoEvent Is Nothing Then
            For Each d As [Delegate] In PassaConfiguaracaoEvent.GetInvocationList
                RemoveHandler PassaConfiguaracao, DirectCast(d, PassaConfiguaracaoEventHandler)
            Next
        End If
    End Sub


    Private Sub RefrescaIntervalosDeNotas(ByVal intervalos As List(Of DTOConfiguracaoGraficos))
        Dim uiIntervalos As New List(Of ClassesNotas)
        Dim utilService As New UtilService()
        Dim count As Integer = 1

        ' Numbering follows ascending start, and the third argument is True only when the start is
        ' above 9, e.g. 10-13 gives True and 5-9 gives False.
        For Each intervalo In From x In intervalos Order By x.Inicio
            uiIntervalos.Add(New ClassesNotas(
                             String.Join(" - ", intervalo.Inicio, intervalo.Fim),
                             count, intervalo.Inicio > 9,
                             utilService.ForXtoY_String(intervalo.Inicio, intervalo.Fim),
                             ClassesNotas.TipoSucessoFrom(intervalo.TipoSucesso)))
            count += 1
        Next
        Bus.Publish(New Msg.AlterouClassesNotas(SessionId, uiIntervalos))
    End Sub

    Private Sub JConfigGrafico_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Ties the save button to the dirty warning and watches the form's controls for changes.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
