' Lets the user map each previous-year assessment instrument to a current-year instrument, or ask
' for one to be created. PopulateForm must run first: it stores the mapping list, fills the combo
' with current-year instruments and adds one grid row per mapping, with the mapping kept in the
' row's Tag. Editing a combo cell writes the chosen ID straight back into that mapping. On save,
' mappings marked for creation get a new current-year instrument. Unmatched rows need the user's
' confirmation, then the form closes and raises MapeouInstrumentos with the same list.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports InovarServices
Imports InovarServices.CriteriosDeAvaliacao
Imports InovarServices.ModelosDeInstrumentosDeAvaliacao

Partial Public Class JMapearInstrumentos
    Inherits InovarMais.Core.Web.FormBase

    Dim mapa As List(Of MapeadorDeInstrumentos)
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Sentinel combo ID meaning "create a new instrument"; it must not clash with a real
    ''' instrument code.
    ''' </summary>
    Const KeyCriaInstrumento As Integer = 9999
    Private _anoLetivo As Integer

    Public Sub PopulateForm(l As List(Of MapeadorDeInstrumentos), idCurriculo As Integer, anoLectivo As Integer)

        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        mapa = l
        _anoLetivo = anoLectivo

        PreencheInstrumentos(idCurriculo, anoLectivo)

        For Each r In mapa
            DG.Rows.Add(r.InstrumentoAnoAnterior, r.IDInstrumento)
            DG.LastRow.Tag = r
        Next

        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

    Private Sub PreencheInstrumentos(idCurriculo As Integer, anoLectivo As Integer)
        Dim dtInstrumentos As New DataTable
        dtInstrumentos.Columns.Add("ID", GetType(System.Int32))
        dtInstrumentos.Columns.Add("Nome", GetType(System.String))

        ' ID 0 is the blank choice; btnGravar_Click treats any mapping still at 0 as having no
        ' match.
        dtInstrumentos.Rows.Add(0, "")
        dtInstrumentos.Rows.Add(KeyCriaInstrumento, "<Criar instrumento>")

        For Each i As Instrumento In (New ModelosDeInstrumentosDeAvaliacao(anoLectivo)).GetInstrumentos()
            dtInstrumentos.Rows.Add(i.CodigoInstrumento, i.Nome)
        Next

        dgtComboDominios.SetDataSource(dtInstrumentos, "ID", "Nome")

    End Sub

    Public Event MapeouInstrumentos(ByVal l As List(Of MapeadorDeInstrumentos))

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click

        Dim l = (From x In mapa Where x.IDInstrumento = KeyCriaInstrumento)
        If l.Any Then
            ' Loads the previous year's instruments so that a new instrument can copy the old
            ' one's attributes.
            Dim instrumentosAntigos = (New ModelosDeInstrumentosDeAvaliacao(_anoLetivo - 1)).GetInstrumentos()
            Dim mim = (New ModelosDeInstrumentosDeAvaliacao(_anoLetivo))
            For Each i In l

                Dim idInstrumentoAntigo = i.IDInstrumentoAnoAnterior
                Dim instrumentoAntigo = instrumentosAntigos.Find(Function(x As Instrumento) x.CodigoInstrumento = idInstrumentoAntigo)

                If instrumentoAntigo IsNot Nothing Then
                    Dim instrumentoNovo = mim.Add(instrumentoAntigo.Nome, instrumentoAntigo.Ativo, instrumentoAntigo.Inovar, instrumentoAntigo.Aplicavel, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
                    ' Writes the new code into the mapping whose previous-year ID matches,
                    ' replacing the sentinel.
                    mapa.Find(Function(x) x.IDInstrumentoAnoAnterior = idInstrumentoAntigo).IDInstrumento = instrumentoNovo.CodigoInstrumento
                Else
                    ' When the old instrument is not found, the new one is built from the row's
                    ' text name with fixed default flags.
                    Dim instrumentoNovo = mim.Add(i.InstrumentoAnoAnterior, True, False, {1, 2, 3, 4, 14}.ToList(), SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
                    mapa.Find(Function(x) x.IDInstrumentoAnoAnterior = idInstrumentoAntigo).IDInstrumento = instrumentoNovo.CodigoInstrumento
                End If
            Next
        End If

        Dim l2 = (From x In mapa Where x.IDInstrumento = 0)
        If l2.Count > 0 Then
            ' TerminaProcesso runs only if the user confirms. Exiting here keeps the event from
            ' being raised without that confirmation.
            MyMsg.YN("Existem instrumentos sem correspondência." & vbCrLf & "Esta recuperação só pode ser feita uma vez." & vbCrLf & "Tem a certeza que pretende prosseguir com a recuperação?", AddressOf TerminaProcesso)
            Exit Sub

        End If

        Me.Close()
        Me.Dispose()

        ' Raised after Dispose; it passes the mapping list, which this form still holds.
        RaiseEvent MapeouInstrumentos(mapa)
    End Sub

    Private Sub TerminaProcesso()
        Me.Close()
        Me.Dispose()

        RaiseEvent MapeouInstrumentos(mapa)
    End Sub

    Private Sub DGIntevalosNiveis_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellValueChanged
        If e.RowIndex < 0 Then Exit Sub
        Dim grid As DataGridView = sender
        Dim r = grid.Rows(e.RowIndex)
        Dim v = CInt(r.Cells(dgtComboDominios.Name).Value)
        ' The Tag was set in PopulateForm, so the cell change updates the same object that the
        ' event later hands out.
        Dim m = TryCast(r.Tag, MapeadorDeInstrumentos)
        m.IDInstrumento = v
    End Sub

    Private Sub JMapearDominios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnGravar)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)

    End Sub
End Class
