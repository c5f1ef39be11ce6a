' Shows year/subject configuration records as checkable list items and hands the checked ones to
' whoever assigned OnSelecionou. PopulateForm fills the list, with dirty warnings switched off
' while items are added and switched back on afterwards, so filling does not count as an edit. On
' load the warning is tied to btnGravar, and a list click turns edit mode on once any item is
' checked. Saving gathers the checked records and passes them to the callback.
Imports Gizmox.WebGUI.Forms
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Imports InovarServices.EnsinoBasico

Public Class JCopiarParaSybenia

    ''' <summary>
    ''' Receives the checked records on save; if it is Nothing, saving only validates the selection.
    ''' </summary>
    Public OnSelecionou As Action(Of IEnumerable(Of AnosDisciplinarParaAplicarConfig))

    Private dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm(l As IEnumerable(Of AnosDisciplinarParaAplicarConfig))
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        ' ------------------------------------------------------
        ' Preparar objectos que vao ser necessarios para corrs.
        ' ------------------------------------------------------
        Dim hashOpcoes = UtilService.HashNomesGrupoOpcaoDisciplinar(l.Select(Function(x) x.Fk_GrupoOpcaoDisciplinar).Distinct(), True)
        ' Group and module names are fetched once for the distinct keys, rather than once per
        ' record inside the loop.
        Dim hashModulos = UtilService.HashNomeModulosProfissional(l.Select(Function(x) x.FK_Modulo).Distinct())

        ' ------------------------------------------------------

        For Each s In l.OrderBy(Function(x) x.OrdemDisciplina).ThenBy(Function(x) x.OrdemAno)
            ' Criar o ITEM DA LISTA (E GUARDAR O OBJECTO RECORD 'AnosDisciplina_ParaAplicarConfig')...
            Dim item As New ListViewItem()
            ' Missing group or module names fall back to an empty string, leaving a gap in the
            ' text.
            Dim txt = "» {0} {1} {2} - Módulo: {3}".FormatWith(s.Disciplina, hashOpcoes.Try(s.Fk_GrupoOpcaoDisciplinar, ""), s.Curso, hashModulos.Try(s.FK_Modulo, ""))
            item.SubItems.Add(txt) ' <- tem que ser assm.
            ' btnGravar_Click reads the record back from Tag, so each item must carry it.
            item.Tag = s
            lvAnosDisciplinas.Items.Add(item)

        Next

        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim l As New List(Of AnosDisciplinarParaAplicarConfig)
        For Each it As ListViewItem In lvAnosDisciplinas.Items

            If it.Checked Then
                l.Add(it.Tag)

            End If

        Next

        ' With nothing checked, the user is warned and the callback is not called.
        If Not l.Any Then
            MyMsg.W("Tem que selecionar pelo menos um registo.")
            Return

        End If

        If OnSelecionou IsNot Nothing Then
            OnSelecionou(l)

        End If

    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        Dim flag = cbxSelectAll.Checked
        For Each it As ListViewItem In lvAnosDisciplinas.Items
            it.Checked = flag

        Next
        lvAnosDisciplinas.Update()

    End Sub

    Private Sub JCopiarPara_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)

    End Sub

    Private Sub lvAnosDisciplinas_Click(sender As Object, e As EventArgs) Handles lvAnosDisciplinas.Click
        lvAnosDisciplinas.Update()
        For Each it As ListViewItem In lvAnosDisciplinas.Items
            If it.Checked Then
                ' Edit mode is only ever turned on here, never back off.
                dirtyWarning.IsInEditMode = True
            End If

        Next
    End Sub

End Class
