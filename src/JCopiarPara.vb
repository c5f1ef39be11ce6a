' Shows a checkable list of year and discipline configurations and raises Selecionou with the ones
' the user ticks. PopulateForm fills the list with the dirty warning switched off, so loading
' items does not count as an edit. The Load handler ties that warning to the save button. Clicking
' the list or ticking "select all" can put the form into edit mode. Saving collects the ticked
' items' original objects from their Tag.
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections

Partial Public Class JCopiarPara
    Inherits InovarMais.Core.Web.FormBase

    Public Event Selecionou(l As IEnumerable(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig))

    Public Sub PopulateForm(l As IEnumerable(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig))

        Me.dirtyWarning.SetWarningsToEnableTo(False)
        Me.dirtyWarning.SetOriginalWarningControlTemplate()

        Dim l_Opcoes = InovarServices.CriteriosDeAvaliacao.Service.HashGruposOpcao()
        ' OrderBy is a stable sort, so the second call sets the main order. For example, items
        ' with year orders 2,1,1 and discipline orders 1,3,2 end up as (1,2), (1,3), (2,1).
        For Each o In l.OrderBy(Function(x) x.OrdemDisciplina).OrderBy(Function(x) x.OrdemAno)
            Dim li = New Gizmox.WebGUI.Forms.ListViewItem()
            ' The third slot is always an empty string, which leaves an extra gap in the text.
            Dim s = " {0}  {1} {2} {3}  {4}".FormatWith(o.Ano, o.Disciplina, "", l_Opcoes.Try(o.Fk_GrupoOpcaoDisciplinar, ""), o.Curso)
            li.SubItems.Add(s)
            ' The Tag keeps the source object so btnGravar_Click can return it without mapping
            ' back from the text.
            li.Tag = o
            Me.lvAnosDisciplinas.Items.Add(li)
        Next

        Me.dirtyWarning.SetWarningsToEnableTo(True)

    End Sub
    Private dirtyWarning As New WarningOnDirty

    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim lst As New List(Of InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig)
        For Each li As Gizmox.WebGUI.Forms.ListViewItem In lvAnosDisciplinas.Items
            If Not li.Checked Then Continue For
            lst.Add(DirectCast(li.Tag, InovarDal.IdentOrmModel.CriteriosSemestre.AnosDisciplinarParaAplicarConfig))
        Next
        ' With nothing ticked, the user is warned and Selecionou is not raised.
        If Not lst.Any() Then MyMsg.W("Tem que selecionar pelo menos um registo.") : Exit Sub
        RaiseEvent Selecionou(lst)
    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged

        Dim b = cbxSelectAll.Checked
        For Each li As Gizmox.WebGUI.Forms.ListViewItem In lvAnosDisciplinas.Items
            li.Checked = b
        Next
        Me.lvAnosDisciplinas.Update()

    End Sub

    Private Sub JCopiarPara_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Me.dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        Me.dirtyWarning.SetWarningControl(btnGravar)
        Me.dirtyWarning.SetControlsToHandlerWhenDirty(Me)

    End Sub

    Private Sub lvAnosDisciplinas_Click(sender As Object, e As EventArgs) Handles lvAnosDisciplinas.Click
        Me.lvAnosDisciplinas.Update()
        For Each li As Gizmox.WebGUI.Forms.ListViewItem In Me.lvAnosDisciplinas.Items
            ' Edit mode is only ever set to True here, so unticking every item does not clear it.
            If li.Checked Then Me.dirtyWarning.IsInEditMode = True
        Next
    End Sub
End Class
