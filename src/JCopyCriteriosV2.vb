Imports InovarDal.IdentOrmModel
Imports InovarMais.Core.Shared

''' <summary>
''' Copies the criteria shown (a subject's subdomains per domain, with their weights and dates) to the course's other
''' subjects (years, modules) ticked; their criteria of those domains are replaced.
''' </summary>
Public Class JCopyCriteriosV2
    Inherits InovarMais.Core.Web.FormBase

    Private ReadOnly lvAnosDisciplinas As New Gizmox.WebGUI.Forms.ListView With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill, .CheckBoxes = True, .View = System.Windows.Forms.View.List, .Name = "lvAnosDisciplinas"}
    Private WithEvents btnGravar As New Gizmox.WebGUI.Forms.Button With {.Text = "G", .Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom, .Height = 28, .Name = "btnGravar"}

    ''' <summary>
    ''' Populate stores these four values so that btnGravar_Click can hand them to CopyTo.
    ''' </summary>
    Private app As AppItem
    Private idCurso As Integer
    Private criterios As List(Of CriteriosAvalV2)
    Private idOrganizacao As Integer

    Public Sub New()
        Text = "COPIAR CONFIGURAÇÃO PARA:"
        FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        ClientSize = New Drawing.Size(420, 420)
        Controls.Add(lvAnosDisciplinas)
        Controls.Add(btnGravar)
    End Sub

    Public Sub Populate(app As AppItem, idCurso As Integer, criterios As List(Of CriteriosAvalV2), idOrganizacao As Integer)
        Me.app = app : Me.idCurso = idCurso : Me.criterios = criterios : Me.idOrganizacao = idOrganizacao
        ' The source subject is taken from the first criterion. When the list is empty, origem is
        ' Nothing and no subject is skipped.
        Dim origem = criterios.FirstOrDefault()
        ' This builds a map from option-group id to group name. A subject with no entry in the map
        ' gets an empty group part in its caption.
        Dim grupos = InovarServices.EnsinoBasico.UtilService.HashNomesGrupoOpcaoDisciplinar(
            InovarServices.CriteriosV2.Service.GetDisciplinasParaCriterios(idCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro, idOrganizacao, app, False).Select(Function(x) x.IDGrupoOpcaoDisciplinar), True)
        lvAnosDisciplinas.Items.Clear()
        For Each d In InovarServices.CriteriosV2.Service.GetDisciplinasParaCriterios(idCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro, idOrganizacao, app, False)
            ' The source is skipped only when year, subject, option group, subject type and module
            ' all match.
            If origem IsNot Nothing AndAlso d.IDAno = origem.IDAno AndAlso d.IDDisciplina = origem.IDDisciplina AndAlso d.IDGrupoOpcaoDisciplinar = origem.IDGrupoOpcaoDisciplinar AndAlso
               d.IDTipoDisciplina = origem.IDTipoDisciplina AndAlso d.IDModulo = origem.IDModulo Then Continue For
            ' The caption is year, two spaces, subject, group name and module, then trimmed. For
            ' example, Ano "10", Disciplina "Mat", no group and an empty module give "10  Mat  ",
            ' which becomes "10  Mat".
            Dim item As New Gizmox.WebGUI.Forms.ListViewItem((d.Ano & "  " & d.Disciplina & " " & If(grupos.ContainsKey(d.IDGrupoOpcaoDisciplinar), grupos(d.IDGrupoOpcaoDisciplinar), "") & " " & d.Modulo).Trim())
            item.Tag = d
            lvAnosDisciplinas.Items.Add(item)
        Next
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' The Tag of each ticked item holds the DisciplinaParaCriterios that CopyTo needs.
        Dim destinos = lvAnosDisciplinas.Items.Cast(Of Gizmox.WebGUI.Forms.ListViewItem).Where(Function(x) x.Checked).Select(Function(x) CType(x.Tag, InovarServices.CriteriosV2.DisciplinaParaCriterios)).ToList()
        If destinos.Count = 0 Then
            MyMsg.W("Tem que selecionar pelo menos um registo.")
            Exit Sub
        End If
        ' A single CopyTo call receives every ticked target, together with the course, the
        ' session's school year, the organisation and the app stored by Populate.
        InovarServices.CriteriosV2.Service.CopyTo(criterios, destinos, idCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro, idOrganizacao, app)
        Close()
    End Sub
End Class
