' A checklist form that shows year/discipline configurations and passes the ticked ones to a
' callback set by the caller. PopulateForm adds one item per configuration, shows a label and
' keeps the configuration object in the item's Tag. The save button reads those Tags back from the
' checked items. A WarningOnDirty instance is tied to the save button on Load, switched off while
' PopulateForm fills the list, and put into edit mode when a click leaves any item checked.
Imports System.Collections.Generic
Imports System.Linq
Imports Gizmox.WebGUI.Forms
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Extensions
Imports InovarServices.EnsinoBasico

Public Class JCopiarParaPro

    Public Sub PopulateForm(l As IEnumerable(Of AnosDisciplinarParaAplicarConfig))

        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Dim h As Dictionary(Of Integer, String) = UtilService.HashNomesGrupoOpcaoDisciplinar(l.[Select](Function(x) x.Fk_GrupoOpcaoDisciplinar).Distinct(), True)
        Dim hModulos = UtilService.HashNomeModulosProfissional(l.Select(Function(x) x.FK_Modulo).Distinct)


        ' The second OrderBy is a stable sort, so OrdemAno is the main key and OrdemDisciplina
        ' only orders ties. For example, all year-1 rows come before year-2 rows, each group in
        ' discipline order.
        For Each anodisciplina In l.OrderBy(Function(x) x.OrdemDisciplina).OrderBy(Function(x) x.OrdemAno)

            Dim lvi As New ListViewItem

            ' Unknown group or module keys are looked up with an empty string given as the
            ' fallback.
            Dim texto As String = "» {0} {1} {2} - Módulo: {3}".FormatWith(anodisciplina.Disciplina, h.Try(anodisciplina.Fk_GrupoOpcaoDisciplinar, ""), anodisciplina.Curso, hModulos.Try(anodisciplina.FK_Modulo, ""))
            ' The label goes into a subitem; the item's own Text is left unset.
            lvi.SubItems.Add(texto)
            lvi.Tag = anodisciplina

            lvAnosDisciplinas.Items.Add(lvi)
        Next

        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub


    Public OnSelecionou As Action(Of IEnumerable(Of AnosDisciplinarParaAplicarConfig))

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click

        Dim lAplicarAnosDisciplinas As New List(Of AnosDisciplinarParaAplicarConfig)
        For Each lvi As ListViewItem In lvAnosDisciplinas.Items
            If lvi.Checked Then
                lAplicarAnosDisciplinas.Add(CType(lvi.Tag, AnosDisciplinarParaAplicarConfig))
            End If
        Next

        ' With nothing checked, the user is warned and the callback is not called.
        If Not lAplicarAnosDisciplinas.Any() Then
            MyMsg.W("Tem que selecionar pelo menos um registo.")
            Return
        End If

        ' The callback is optional; if it is unset, saving does nothing further.
        If Not IsNothing(OnSelecionou) Then OnSelecionou(lAplicarAnosDisciplinas)
    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        Dim bl = cbxSelectAll.Checked
        For Each lvi As ListViewItem In lvAnosDisciplinas.Items
            lvi.Checked = bl
        Next
        lvAnosDisciplinas.Update()
    End Sub

    Dim dirtyWarning As New WarningOnDirty

    Private Sub JCopiarPara_Load(sender As Object, e As EventArgs) Handles Me.Load

        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarning.SetWarningControl(Me.btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})

    End Sub

    Private Sub lvAnosDisciplinas_Click(sender As Object, e As EventArgs) Handles lvAnosDisciplinas.Click
        lvAnosDisciplinas.Update()
        For Each l As ListViewItem In lvAnosDisciplinas.Items
            ' This only ever sets edit mode on. Unchecking every item later does not turn it off
            ' here.
            If l.Checked Then dirtyWarning.IsInEditMode = True
        Next
    End Sub

End Class
