' Lists year and discipline records in a checkable list view and returns the checked ones to the
' caller through the Selecionou event. PopulateForm fills the list, with the WarningOnDirty
' helper's warnings switched off while items are added. The Load handler ties that helper to the
' save button and the whole form. Clicking the list puts the helper into edit mode.
Imports Gizmox.WebGUI.Forms
Imports InovarDal.IdentOrmModel.CriteriosSemestre
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Extensions
Partial Public Class JCopiarParaSemestres

#Region " Windows Form Designer generated code "

#End Region

#Region "Events"
    Public Event Selecionou(ByVal l As IEnumerable(Of AnosDisciplinarParaAplicarConfig))
#End Region

#Region "Fields"
    Private dirtyWarning As New WarningOnDirty()
#End Region

#Region "Public Interface"
    Public Sub PopulateForm(ByVal l As IEnumerable(Of AnosDisciplinarParaAplicarConfig))
        dirtyWarning.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()

        Dim gOpD = InovarServices.EnsinoBasico.UtilService.HashNomesGrupoOpcaoDisciplinar(l.Select(Function(x) x.Fk_GrupoOpcaoDisciplinar), True)
        ' The second Order By re-sorts the whole list, so rows end up ordered by OrdemAno. Because
        ' LINQ sorting is stable, rows with the same OrdemAno keep their OrdemDisciplina order.
        For Each a In (From x In l Order By x.OrdemDisciplina Order By x.OrdemAno)
            Dim item As New ListViewItem
            Dim s As String = " {0}  {1} {2} {3}  {4}".FormatWith(a.Ano, a.Disciplina, "", gOpD.Try(a.Fk_GrupoOpcaoDisciplinar, ""), a.Curso)
            item.SubItems.Add(s)
            ' The record is stored in Tag so btnGravar_Click can return it unchanged.
            item.Tag = a
            Me.lvAnosDisciplinas.Items.Add(item)
        Next

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub
#End Region

#Region "UI Event Handlers"

    Private Sub btnGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim l = New List(Of AnosDisciplinarParaAplicarConfig)
        For Each item As ListViewItem In Me.lvAnosDisciplinas.Items

            If item.Checked Then
                l.Add(item.Tag)
            End If

        Next

        ' With nothing checked, the user is warned and the form stays open without raising
        ' Selecionou.
        If l.Any = False Then
            MyMsg.W("Tem que selecionar pelo menos um registo.")
            Return
        End If

        ' The event is raised before Close, so handlers run while the form is still open.
        RaiseEvent Selecionou(l) : Me.Close()
    End Sub

    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        Dim bl = cbxSelectAll.Checked
        For Each item As ListViewItem In Me.lvAnosDisciplinas.Items
            item.Checked = bl
        Next
        Me.lvAnosDisciplinas.Update()
    End Sub

    Private Sub JCopiarPara_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")

        dirtyWarning.SetWarningControl(Me.btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({Me})

    End Sub

    Private Sub lvAnosDisciplinas_Click(sender As Object, e As EventArgs) Handles lvAnosDisciplinas.Click
        lvAnosDisciplinas.Update()

        For Each item As ListViewItem In lvAnosDisciplinas.Items
            If item.Checked Then
                ' Checking any item turns edit mode on; nothing here turns it back off.
                dirtyWarning.IsInEditMode = True
            End If
        Next
    End Sub

#End Region

End Class
