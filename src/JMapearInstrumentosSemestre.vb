' A form for mapping each instrument from the previous school year to a current-year instrument,
' or to an option that creates a new one. PopulateForm must run first: it keeps the mapping list,
' fills the combo column and adds one grid row per entry, tagged with that entry. Combo edits
' write straight into the tagged entry, so the grid and the list share state. On save, entries
' marked for creation get new instruments, then the form closes and raises MapeouInstrumentos with
' the updated list, asking first if any entry is still unmatched.
Imports InovarServices.Semestres
Imports InovarServices.Semestres.Criterios
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices

Public Class JMapearInstrumentosSemestre

    Public Event MapeouInstrumentos(l As List(Of MapeadorDeInstrumentos))

    Dim mapa As List(Of MapeadorDeInstrumentos)
    Dim dirtyWarning As New WarningOnDirty()
    ''' <summary>
    ''' Sentinel ID offered in the combo as the create option; entries still holding it when saving
    ''' get a newly created current-year instrument.
    ''' </summary>
    Private Const KeyCriaInstrumento As Integer = 9999
    Dim _anoLetivo As Integer

    Public Sub PopulateForm(l As List(Of MapeadorDeInstrumentos), idCurriculo As Integer, anoLectivo As Integer)

        ' Warnings are switched off while the grid is filled, so the rows added here are not
        ' flagged as user changes, and switched back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        mapa = l
        _anoLetivo = anoLectivo

        PreencheInstrumentos(idCurriculo, anoLectivo)

        For Each actual As MapeadorDeInstrumentos In mapa
            DG.Rows.Add(
                actual.InstrumentoAnoAnterior,
                actual.IDInstrumento
                )
            ' The tag lets the CellValueChanged handler find the entry behind this row.
            DG.LastRow.Tag = actual
        Next

        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

    Private Sub PreencheInstrumentos(idCurriculo As Integer, anoLectivo As Integer)

        Dim table = New DataTable()
        table.Columns.Add("ID", GetType(Integer))
        table.Columns.Add("Nome", GetType(String))

        ' ID 0 is the blank choice meaning no match; saving counts entries left at 0 to decide
        ' whether to ask for confirmation.
        table.Rows.Add(0, "")
        table.Rows.Add(KeyCriaInstrumento, "<Criar instrumento>")

        For Each actual In New ModelosDeInstrumentosDeAvaliacao(anoLectivo).GetInstrumentos
            table.Rows.Add(actual.CodigoInstrumento, actual.Nome)
        Next

        dgtComboDominios.SetDataSource(table, "ID", "Nome")

    End Sub

    Private Sub btnGravar_Click(sender As System.Object, e As System.EventArgs) Handles btnGravar.Click

        If mapa.Where(Function(x) x.IDInstrumento = KeyCriaInstrumento).Any Then

            Dim AnoAnterior As Integer = _anoLetivo - 1
            Dim instrumentosAnoAnterior = (New ModelosDeInstrumentosDeAvaliacao(AnoAnterior)).GetInstrumentos
            Dim servico = New ModelosDeInstrumentosDeAvaliacao(_anoLetivo)

            ' If the previous-year instrument is found by code, its name and flags are copied;
            ' otherwise the row's name is used with active set, Inovar cleared and a fixed
            ' applicability list.
            For Each registo In mapa.Where(Function(x) x.IDInstrumento = KeyCriaInstrumento)

                Dim iGetData = registo.IDInstrumentoAnoAnterior
                Dim instrumentoEncontrado = instrumentosAnoAnterior.Find(Function(x) x.CodigoInstrumento = iGetData)
                If instrumentoEncontrado IsNot Nothing Then
                    Dim adicionado = servico.Add(instrumentoEncontrado.Nome, instrumentoEncontrado.Ativo, instrumentoEncontrado.Inovar, instrumentoEncontrado.Aplicavel, SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me))
                    ' Writing the new code back replaces the sentinel, so the raised list carries
                    ' real instrument IDs.
                    mapa.Find(Function(x) x.IDInstrumentoAnoAnterior = iGetData).IDInstrumento = adicionado.CodigoInstrumento
                Else
                    Dim adicionado = servico.Add(registo.InstrumentoAnoAnterior, True, False, {1, 2, 3, 4, 14}.ToList(), SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me))
                    mapa.Find(Function(x) x.IDInstrumentoAnoAnterior = iGetData).IDInstrumento = adicionado.CodigoInstrumento
                End If
            Next
        End If

        If mapa.Where(Function(x) x.IDInstrumento = 0).Count > 0 Then

            MyMsg.YN("Existem instrumentos sem correspondência." & vbNewLine & "Esta recuperação só pode ser feita uma vez." & vbNewLine & "Tem a certeza que pretende prosseguir com a recuperação?", AddressOf TerminaProcesso)

        Else

            ' The form is closed and disposed before the event is raised; handlers still get the
            ' list through the field.
            Me.Close()
            Me.Dispose()
            RaiseEvent MapeouInstrumentos(mapa)

        End If

    End Sub

    ''' <summary>
    ''' Callback for a yes answer to the unmatched-instruments prompt; it ends the form the same way
    ''' as a fully matched save.
    ''' </summary>
    Private Sub TerminaProcesso()
        Me.Close()
        Me.Dispose()
        RaiseEvent MapeouInstrumentos(mapa)
    End Sub

    Private Sub DGIntevalosNiveis_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellValueChanged

        ' Only cells with a non-negative row index belong to a grid row.
        If e.RowIndex >= 0 Then
            Dim row = DirectCast(sender, Gizmox.WebGUI.Forms.DataGridView).Rows(e.RowIndex)
            ' Picking the create option stores 9999 here, which saving later replaces.
            Dim valorDominio = CInt(row.Cells(dgtComboDominios.Name).Value)
            Dim c = TryCast(row.Tag, MapeadorDeInstrumentos)
            c.IDInstrumento = valorDominio
        End If

    End Sub

    Private Sub JMapearDominios_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' The save button is the warning control, and the whole form is watched for changes.
        dirtyWarning.SetWarningControl(Me.btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})

    End Sub
End Class
