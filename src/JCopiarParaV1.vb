Imports InovarProfissionalDAL

''' <summary>
''' Copies the earlier professional criteria of a subject (its domains and their weights per course year) to the other
''' subjects of the professional school year that the user ticks.
''' </summary>
Public Class JCopiarParaV1
    Inherits InovarMais.Core.Web.FormBase

    Friend WithEvents lvDisciplinas As New ListView With {.CheckBoxes = True, .GridLines = True, .Location = New Point(9, 21),
                                                          .Size = New Size(450, 202), .Name = "lvDisciplinas", .HeaderStyle = ColumnHeaderStyle.Nonclickable}
    Friend WithEvents cbxSelectAll As New CheckBox With {.AutoSize = True, .Location = New Point(15, 4), .Name = "cbxSelectAll", .Text = "Todas"}
    Friend WithEvents btnGravar As New Button With {.Location = New Point(373, 232), .Size = New Size(86, 25), .Name = "btnGravar", .Text = "G",
                                                    .CustomTemplate = "BtGravarGrandeInativo", .ForeColor = Color.Blue}

    ''' <summary>
    ''' One service instance lists the subjects in PopulateForm and performs each copy in
    ''' btnGravar_Click.
    ''' </summary>
    Private ReadOnly sCriterios As New CriteriosServices
    ''' <summary>
    ''' These are the criteria received by PopulateForm. The same list is passed, unchanged, to
    ''' every target subject.
    ''' </summary>
    Private criterios As List(Of CriteriosServices.CriterioDominio)

    Public Sub New()
        BackColor = Color.White
        CustomTemplate = "PopUpMove"
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        Size = New Size(470, 266)
        Text = "COPIAR CONFIGURAÇÃO PARA:"
        lvDisciplinas.Columns.Add(" ", 420)
        Controls.Add(cbxSelectAll)
        Controls.Add(lvDisciplinas)
        Controls.Add(btnGravar)
    End Sub

    ''' <summary>The subject's criteria, and the other subjects of the professional school year as the targets.</summary>
    Public Sub PopulateForm(crits As List(Of CriteriosServices.CriterioDominio), d As CriteriosServices.rDisciplina)
        criterios = crits
        lvDisciplinas.Items.Clear()
        ' A subject is left out only when both its idDisciplina and its idGrupo match the source.
        ' The same subject in another group is still listed as a target.
        For Each outra In sCriterios.GetDisciplinas(SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro).
                Where(Function(x) x.idDisciplina <> d.idDisciplina OrElse x.idGrupo <> d.idGrupo)
            ' The Tag keeps the rDisciplina, and btnGravar_Click casts it back to build the list
            ' of targets.
            lvDisciplinas.Items.Add(New ListViewItem(outra.designacao) With {.Tag = outra})
        Next
    End Sub

    ''' <summary>
    ''' Ticking "Todas" ticks every item and unticking it clears every item. Ticks set by hand are
    ''' overwritten either way.
    ''' </summary>
    Private Sub cbxSelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSelectAll.CheckedChanged
        For Each item As ListViewItem In lvDisciplinas.Items
            item.Checked = cbxSelectAll.Checked
        Next
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim destinos = lvDisciplinas.Items.Cast(Of ListViewItem).Where(Function(x) x.Checked).Select(Function(x) DirectCast(x.Tag, CriteriosServices.rDisciplina)).ToList()
        ' When nothing is ticked, the user gets a warning and the form stays open with its ticks.
        If destinos.Count = 0 Then
            MyMsg.W("Tem que selecionar pelo menos um registo.")
            Return
        End If
        ' CopiaCriterios runs once per ticked subject, in list order. Each call gets the session's
        ' professional school year and the log IP from the application configuration.
        For Each destino In destinos
            sCriterios.CopiaCriterios(criterios, destino, SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro,
                                      ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP)
        Next
        ' The form closes only after the loop has copied to every target.
        Close()
    End Sub

End Class
