' A form for listing, adding, deleting and saving the domains of one course offering. PopulateForm
' must run first: it stores the offering number and the callback, then fills the grid from
' DominiosService. Each grid row keeps its domain object in Tag, and every later step reads the
' domain back from there. Cell edits copy values into that object, BtNovo adds a blank one, and a
' delete first checks that the domain is not in use and then asks for confirmation. Saving rejects
' repeated order numbers or descriptions, saves each domain and closes the form, and closing runs
' the callback.
Imports InovarMais.Core.Web
Imports InovarDal.DALIDENT
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports InovarAlunos.EmbeddedResources

Public Class JConfigDominios
    Inherits FormBase

    Private _runAfter As Action
    Private sDominio As New InovarServices.Profissional.DominiosService
    ''' <summary>
    ''' The domain that a delete acts on, set by a cell click, by BtNovo or by a cell edit.
    ''' </summary>
    Private currentDomino As DominiosParaCriteriosProfissional
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Set by PopulateForm, used both to load domains and to stamp each new domain.
    ''' </summary>
    Private numeroOferta As Integer
    Public Sub PopulateForm(oferta As Integer, runAfter As Action)
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        _runAfter = runAfter
        ' Stored before PreencheDominios because the load reads numeroOferta.
        numeroOferta = oferta
        PreencheDominios()
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheDominios()

        Dim lista = sDominio.GetDominios(numeroOferta)

        DG.Clear()
        ' Detached while rows are added so the fill does not run DG_CellValueChanged, and attached
        ' again after the loop.
        RemoveHandler DG.CellValueChanged, AddressOf DG_CellValueChanged
        For Each item In lista
            DG.Rows.Add(item.Ordem, item.Abreviatura, item.Descricao)
            ' The Tag is the link between a grid row and its domain object.
            DG.LastRow.Tag = item
        Next
        AddHandler DG.CellValueChanged, AddressOf DG_CellValueChanged
    End Sub

    Private Sub DG_CellBeginEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DG.CellBeginEdit
    End Sub

    Private Sub DG_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        If DG.CurrentRow IsNot Nothing Then
            ' Besides BtNovo and a cell edit (which takes its own row's), this sets currentDomino,
            ' the domain a delete acts on.
            currentDomino = DirectCast(DG.CurrentRow.Tag, DominiosParaCriteriosProfissional)
        End If
    End Sub

    Private Sub BtNovo_Click(sender As Object, e As EventArgs) Handles BtNovo.Click
        currentDomino = New DominiosParaCriteriosProfissional
        currentDomino.NumeroOfertaCurso = numeroOferta
        DG.Rows.Add()
        DG.LastRow.Tag = currentDomino

    End Sub

    Private Sub BtApagar_Click(sender As Object, e As EventArgs) Handles BtApagar.Click

        ' With an empty grid there is nothing to delete, so the method returns without a message.
        If DG Is Nothing OrElse DG.Rows Is Nothing OrElse DG.Rows.Count = 0 Then Return

        If DG.CurrentRow Is Nothing OrElse currentDomino Is Nothing Then
            MyMsg.W("Tem que selecionar um dominio antes de apagar.")
            Exit Sub
        End If

        If currentDomino IsNot Nothing Then
            ' If the domain is in use in the evaluation criteria, the delete is refused.
            Dim emuso = InovarDal.DataAcessFactorys.CriteriosV2Factory.VerificaDominioEmUso(currentDomino.Pk_DominiosParaCriteriosProfissional, InovarMais.Core.Shared.AppItem.Gestao_do_Curso_EstruturaDescricritivaProf)

            If emuso Then
                MyMsg.W("Não é possível eliminar este domínio porque está em uso nos critérios de avaliação.")
                Exit Sub
            End If

        End If
        ' Apaga runs only if the user answers yes.
        MyMsg.YN("Deseja apagar o dominio selecionado?", AddressOf Apaga)


    End Sub

    Private Sub Apaga()
        If currentDomino IsNot Nothing Then
            ' A key of zero or below skips the service call, but the row is still removed from the
            ' grid.
            If currentDomino.Pk_DominiosParaCriteriosProfissional > 0 Then
                sDominio.DeleteDominio(currentDomino.Pk_DominiosParaCriteriosProfissional)
            End If
            For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
                ' The row is matched by object reference to its Tag.
                If r.Tag Is currentDomino Then
                    DG.Rows.Remove(r)
                    Exit For
                End If
            Next
            ' Clearing it means a further delete needs a new selection.
            currentDomino = Nothing
        End If
    End Sub
    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Dim list = New List(Of DominiosParaCriteriosProfissional)()
        For Each x As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            list.Add(DirectCast(x.Tag, DominiosParaCriteriosProfissional))
        Next

        ' For example, orders 1, 2, 2 give two distinct values against three rows, so a warning is
        ' shown and nothing is saved. Two blank new rows also count as repeats.
        Dim distinctOrder = list.Select(Function(x) x.Ordem).Distinct()
        Dim distinctDesc = list.Select(Function(x) x.Descricao).Distinct()

        If distinctOrder.Count <> list.Count Then
            MyMsg.W("Existem numero de ordem repetidos.")
            Exit Sub
        End If


        If distinctDesc.Count <> list.Count Then
            MyMsg.W("Existem designações repetidas.")
            Exit Sub
        End If

        ' Each domain is saved on its own, with the session user's name.
        list.ForEach(Sub(x) sDominio.Save(x, SessionHelper.GetFromSession.User.Nome))
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' This handles FormClosed, so the callback runs on any close, not only after a save.
    ''' </summary>
    Private Sub JConfigDominios_Disposed(sender As Object, e As EventArgs) Handles MyBase.FormClosed
        _runAfter.Invoke()
    End Sub


    Private Sub JConfigDominios_Load(sender As Object, e As EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Private Sub DG_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs)
        If DG.SkipCellClick(e) Then Return
        ' Detached because writing Ordem back on the next lines would raise this event again.
        RemoveHandler DG.CellValueChanged, AddressOf DG_CellValueChanged
        Dim row As Gizmox.WebGUI.Forms.DataGridViewRow = DG.Rows(e.RowIndex)
        ' An edit also makes this row the target of a later delete.
        currentDomino = DirectCast(row.Tag, DominiosParaCriteriosProfissional)
        'LOAD IT INTO DATACLASS
        currentDomino.Ordem = CInteger(row.Cells(dgtOrdem.Index).Value)
        ' The cell is rewritten so it shows the number that the object now holds.
        row.Cells(dgtOrdem.Index).Value = currentDomino.Ordem

        currentDomino.Abreviatura = CStr(row.Cells(dgtAbrev.Index).Value)
        currentDomino.Descricao = CStr(row.Cells(dgtDesignacao.Index).Value)

        AddHandler DG.CellValueChanged, AddressOf DG_CellValueChanged


    End Sub
    Private Sub DG_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellEndEdit
    End Sub
End Class
