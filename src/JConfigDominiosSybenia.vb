' Lists the domains of one course offering in a grid and lets the user add, edit and delete them
' through DominiosService. PopulateForm must run first: it stores the offering number and the
' callback, then loads lDominios and the grid, with each row's Tag holding its domain object. Grid
' clicks take currentDomino from that Tag, the add panel edits it, and saving writes it and
' reloads. Closing the form invokes the stored callback.
Imports InovarDal.DALIDENT
Imports InovarServices.Profissional
Imports InovarMais.Core.Web
Public Class JConfigDominiosSybenia
    Inherits FormBase

    Dim runAfter As Action
    Dim sDominio As New DominiosService
    Dim lDominios As List(Of DominiosParaCriteriosProfissional)
    Dim currentDomino As DominiosParaCriteriosProfissional
    Dim dirtyWarning As New WarningOnDirty
    Dim numeroOferta As Integer

    Public Sub PopulateForm(ByVal oferta As Integer, ByVal runAfter As Action)
        ' Warnings stay off while the form is filled, so the initial load does not mark it dirty.
        ' They are switched back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.runAfter = runAfter
        numeroOferta = oferta

        PAAdicionar.Visible = False
        txtOrdem.Validator = Utils.PositiveInteger
        PreencheDominios()

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheDominios()
        lDominios = sDominio.GetDominios(numeroOferta)
        DG.Clear()
        For Each domino In lDominios
            DG.Rows.Add(domino.Ordem, domino.Abreviatura, domino.Descricao, domino.Transversal)
            ' The Tag holds the same instance that is in lDominios, so the selection handlers and
            ' the Remove call in Apaga work on that object.
            DG.LastRow.Tag = domino
        Next
    End Sub

    Private Sub DG_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        ' While the add panel is visible, a single click leaves currentDomino alone, so the record
        ' being edited is not swapped.
        If DG.CurrentRow IsNot Nothing AndAlso Not PAAdicionar.Visible Then currentDomino = DG.CurrentRow.Tag
    End Sub

    Private Sub BtNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNovo.Click
        currentDomino = New DominiosParaCriteriosProfissional
        FillAddArea()
    End Sub

    Private Sub BtApagar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtApagar.Click
        If DG.CurrentRow Is Nothing Then
            MyMsg.W("Tem que selecionar um dominio antes de apagar.")
        Else
            PAAdicionar.Visible = False
            currentDomino = DG.CurrentRow.Tag
            ' Apaga runs only if the user answers yes. currentDomino is set first, so the callback
            ' deletes this row.
            MyMsg.YN("Deseja apagar o dominio selecionado?", AddressOf Apaga)
        End If
    End Sub

    Private Sub Apaga()
        If currentDomino IsNot Nothing Then
            sDominio.DeleteDominio(currentDomino.Pk_DominiosParaCriteriosProfissional)
            lDominios.Remove(currentDomino)
            currentDomino = Nothing
            ' The deleted domain is taken out of lDominios as well as the grid.
            DG.Rows.Remove(DG.CurrentRow)
        End If
    End Sub

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click

        ' Each check skips the record being edited by comparing primary keys. For example, saving
        ' domain 7 again with order 3 finds only itself and passes. descrRepetido tests the order
        ' number and abrevRepetida tests the description.
        Dim descrRepetido = lDominios.Find(Function(x) x.Ordem = txtOrdem.Text And x.Pk_DominiosParaCriteriosProfissional <> currentDomino.Pk_DominiosParaCriteriosProfissional)
        Dim abrevRepetida = lDominios.Find(Function(x) x.Descricao = txtDesignacao.Text And x.Pk_DominiosParaCriteriosProfissional <> currentDomino.Pk_DominiosParaCriteriosProfissional)

        If descrRepetido IsNot Nothing Then
            MyMsg.W("Numero de ordem já em uso.")
            Return
        End If
        If abrevRepetida IsNot Nothing Then
            MyMsg.W("Designação já em uso.")
            Return
        End If

        currentDomino.NumeroOfertaCurso = numeroOferta
        currentDomino.Ordem = txtOrdem.Text
        currentDomino.Abreviatura = txtAbrev.Text
        currentDomino.Descricao = txtDesignacao.Text
        currentDomino.Transversal = ckbGlobal.Checked

        sDominio.Save(currentDomino, SessionHelper.GetFromSession.User.Nome)
        ' Reloading rebuilds both lDominios and the grid from the service, so a new record gets a
        ' row whose Tag holds its stored object.
        PreencheDominios()
    End Sub

    Private Sub FillAddArea()
        txtOrdem.Text = currentDomino.Ordem.ToString
        txtAbrev.Text = currentDomino.Abreviatura
        txtDesignacao.Text = currentDomino.Descricao
        ckbGlobal.Checked = currentDomino.Transversal
        PAAdicionar.Visible = True
    End Sub

    Private Sub DG_CellDoubleClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If DG.CurrentRow IsNot Nothing Then
            currentDomino = DG.CurrentRow.Tag
            FillAddArea()
        End If
    End Sub

    Private Sub JConfigDominios_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.FormClosed
        ' Runs the callback passed to PopulateForm.
        runAfter.Invoke()
    End Sub

    Private Sub JConfigDominios_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' BtGravar is the control the dirty warning reacts to, and every control under the form is
        ' watched for changes.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({Me})

    End Sub
End Class
