' Edits the alínea entries for one teaching level in a grid. They are loaded from
' CurriculosService for the current school and school year and saved back in a single call. The
' caller sets _PK_NivelEnsino and then calls PopulateForm; each grid row keeps its
' DTOTipoAvaliacao in its Tag, and new rows get one with key 0. Saving runs BadDataOn first, then
' GetDGDataUpdatingTags copies the cell values into those tagged DTOs before sending them. The
' dirty-warning helper watches the grid for unsaved edits.
Imports Gizmox.WebGUI.Common.Interfaces
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.Extensions
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico


Public Class JAlineas
#Region "Declarations"
    Private dirtyWarning As WarningOnDirty = New WarningOnDirty()
    ''' <summary>
    ''' Key of the teaching level being edited; set it through _PK_NivelEnsino before PopulateForm,
    ''' because loading, saving and copying all pass it to the service.
    ''' </summary>
    Private pkNivelEnsino As Integer
#End Region

#Region "Properties"
    <System.ComponentModel.Browsable(False)>
    WriteOnly Property _PK_NivelEnsino As Integer
        Set(ByVal value As Integer)
            Me.pkNivelEnsino = value
        End Set
    End Property
#End Region

#Region "Public Methods"
    Public Sub PopulateForm(soLeitura As Boolean)
        PreencheTabelaAlineas()

        ' Warnings stay off while the grid is refilled and the buttons change, so loading is not
        ' counted as an edit; they are turned back on at the end.
        Me.dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        ' In read-only mode all four action buttons are hidden and the grid is locked, so the form
        ' only displays the entries.
        Me.btnAdd.Visible = Not soLeitura
        Me.btnSave.Visible = Not soLeitura
        Me.btnDel.Visible = Not soLeitura
        Me.btnCopy.Visible = Not soLeitura
        Me.DGAlinea.ReadOnly = soLeitura

        If soLeitura Then
            Me.Text = "ALÍNEAS"
        End If

        Me.dirtyWarning.SetWarningsToEnableTo(True)
    End Sub
#End Region

#Region "Private Methods"
    Private Sub PreencheTabelaAlineas()
        Me.Cursor = Cursors.WaitCursor
        ' Clearing first lets this method run again, as it does after a copy, without duplicating
        ' rows.
        Me.DGAlinea.Clear()
        Dim bl As CurriculosService = New CurriculosService()
        For Each alinea As DTOTipoAvaliacao In bl.DaListaNotasAlineasPorNivelEnsino(ApplicationHelper.GetFromApplication.Escola.ID, pkNivelEnsino, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            Me.DGAlinea.Rows.Add(alinea.Valor, alinea.Descricao, alinea.PK_TipoAvaliacao, alinea.Activo)
            ' The DTO stored in the Tag is the same object that is later updated and saved, so its
            ' key survives edits to the cells.
            Me.DGAlinea.LastRow.Tag = alinea
        Next

        Me.DGAlinea.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[True]
        Me.DGAlinea.AutoResizeRows()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub JAlineas_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub btAdicionar_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Me.DGAlinea.Rows.Add()
        ' Key 0 marks a row that is not stored yet; BadDataOn and btnDel_Click skip their service
        ' checks for keys that are not above 0.
        Me.DGAlinea.LastRow.Tag = New DTOTipoAvaliacao(0, "", "", False, 0, True)
    End Sub

    Private Function BadDataOn() As Boolean
        Dim abrvs = New List(Of String)
        Dim niveisBL As CurriculosService = New CurriculosService
        For Each row As DataGridViewRow In Me.DGAlinea.Rows
            ' Abbreviations are compared trimmed and lower-cased, so "a)" and " A) " clash; a
            ' blank cell rejects the whole save.
            Dim abreviatura = CString(row.Cells(dgtAbreviatura.Index).Value).ToLower.Trim()
            If abreviatura = "" Then
                MyMsg.W("Não podem existir alíneas sem abreviatura.")
                Return True
            End If
            If abrvs.Contains(abreviatura) Then
                MyMsg.W("Não é possível gravar pois existem alíneas repetidas." + vbCrLf + "Atenção, a) e A) são consideradas como a mesma alínea." + vbCrLf + vbCrLf + "Repetições encontradas: " & abreviatura)
                Return True
            Else
                abrvs.Add(abreviatura)
            End If
            Dim dtoAlinea = CType(row.Tag, DTOTipoAvaliacao)
            Dim activo = CBool(row.Cells(dgtchkActiva.Index).Value)
            ' Only stored entries that are being unticked are checked with the service; for
            ' example, key 12 unticked and reported as in use stops the save.
            If dtoAlinea.PK_TipoAvaliacao > 0 AndAlso Not niveisBL.VerificaPodeDesactivarAlinea(dtoAlinea.PK_TipoAvaliacao) And Not activo Then
                MyMsg.W("A alínea " & abreviatura & " não pode ser desativada pois está em utilização.")
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If BadDataOn() Then
            Exit Sub
        End If

        Dim niveisBL As CurriculosService = New CurriculosService
        Dim session = SessionHelper.GetFromSession()
        ' GetDGDataUpdatingTags changes the row DTOs in place, and the list is then sent with the
        ' school, level, year, user name and caller IP.
        niveisBL.GravaNotasAlineas(GetDGDataUpdatingTags, ApplicationHelper.GetFromApplication.Escola.ID, pkNivelEnsino, session.AnoLectivo.Inteiro, session.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        Me.Close()
        Me.Dispose()
    End Sub

    Private Function GetDGDataUpdatingTags() As List(Of DTOTipoAvaliacao)
        Dim alineas = New List(Of DTOTipoAvaliacao)
        For Each row As DataGridViewRow In Me.DGAlinea.Rows
            Dim alinea As DTOTipoAvaliacao = row.Tag
            alinea.Valor = CString(row.Cells(Me.dgtAbreviatura.Index).Value).Trim
            alinea.Descricao = CString(row.Cells(Me.dgtDescricao.Index).Value).Trim
            alinea.Activo = CBool(row.Cells(Me.dgtchkActiva.Index).Value)
            ' Rows whose abbreviation is blank are not included in the returned list.
            If alinea.Valor.Trim <> "" Then
                alineas.Add(alinea)
            End If
        Next
        Return alineas
    End Function

    Private Sub btnDel_Click(sender As Object, e As EventArgs) Handles btnDel.Click
        If Me.DGAlinea.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Dim nivelEnsinoNotasAlineaCurrent = Me.DGAlinea.CurrentTag(Of DTOTipoAvaliacao)(-1)
        ' A stored entry must pass VerificaPodeApagarNotaAlinea before the prompt; an unsaved row
        ' goes straight to confirmation.
        If nivelEnsinoNotasAlineaCurrent.PK_TipoAvaliacao > 0 AndAlso Not (New CurriculosService).VerificaPodeApagarNotaAlinea(nivelEnsinoNotasAlineaCurrent.PK_TipoAvaliacao) Then
            MyMsg.W("Não é possível eliminar a alínea selecionada.")
            Exit Sub
        End If
        ' The key reaches ApagarAlinea only if the user confirms.
        MyMsg.YN("Apagar alínea selecionada?", AddressOf ApagarAlinea, nivelEnsinoNotasAlineaCurrent.PK_TipoAvaliacao)
    End Sub

    Private Sub ApagarAlinea(pkAlinea As Integer)
        Dim niveisCurBL As CurriculosService = New CurriculosService()
        ' An unsaved row is only removed from the grid; nothing is sent to the service. The row
        ' removed is whichever one is current when the user confirms.
        If pkAlinea > 0 Then
            niveisCurBL.ApagaNotaAlinea(pkAlinea, SessionHelper.GetFromSession().User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
        End If
        Me.DGAlinea.CurrentRow.Remove()
    End Sub

    Private Sub btnCopy_Click(sender As Object, e As EventArgs) Handles btnCopy.Click
        Using formCopiarAlineas = New JCopiarAlineas()
            ' When the dialog reports copied entries, the grid is reloaded from the service, which
            ' discards any unsaved cell edits.
            AddHandler formCopiarAlineas.AlineasCopiadas, AddressOf PreencheTabelaAlineas
            formCopiarAlineas.PopulateForm(pkNivelEnsino)
            formCopiarAlineas.ShowDialog()
        End Using
    End Sub

    Private Sub JAlineas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Ties the save button and the grid to the dirty-warning helper once the form loads.
        Me.dirtyWarning.SetWarningControl(btnSave, True)
        Me.dirtyWarning.SetControlsToHandlerWhenDirty(Me.DGAlinea)
    End Sub
#End Region
End Class
