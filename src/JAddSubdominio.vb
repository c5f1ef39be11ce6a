Imports InovarDal.IdentOrmModel

''' <summary>
''' The subdomains of a domain: the school's subdomains, those of the domain ticked. "G" adds the newly ticked ones to
''' the domain and takes out those unticked (a subdomain in use stays ticked); "+" creates a subdomain by the name typed.
''' </summary>
Public Class JAddSubdominio
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' Each row's Tag holds its SubDominios object. Marcados and btnGravar_Click read the Tag back
    ''' to get the subdomain's Id and its name.
    ''' </summary>
    Private WithEvents DG As New Gizmox.WebGUI.Forms.DataGridView With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False,
                                                                     .RowHeadersVisible = False, .Name = "DG"}
    Private ReadOnly dgcEscolhido As New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn With {.HeaderText = "", .Width = 30, .Name = "dgcEscolhido"}
    Private ReadOnly dgtSubdominio As New Gizmox.WebGUI.Forms.DataGridViewTextBoxColumn With {.HeaderText = "Subdomínio/Competência", .ReadOnly = True, .Width = 330, .Name = "dgtSubdominio"}
    Private ReadOnly pnlNovo As New Gizmox.WebGUI.Forms.Panel With {.Dock = Gizmox.WebGUI.Forms.DockStyle.Top, .Height = 30}
    Private ReadOnly txtNovo As New Gizmox.WebGUI.Forms.TextBox With {.Location = New Drawing.Point(4, 4), .Width = 320, .Name = "txtNovo"}
    Private WithEvents btnNovo As New Gizmox.WebGUI.Forms.Button With {.Text = "+", .Location = New Drawing.Point(330, 3), .Size = New Drawing.Size(30, 24), .Name = "btnNovo"}
    Private WithEvents btnGravar As New Gizmox.WebGUI.Forms.Button With {.Text = "G", .Dock = Gizmox.WebGUI.Forms.DockStyle.Bottom, .Height = 28, .Name = "btnGravar"}

    ''' <summary>
    ''' adiciona, remove and criterios are stored by Populate and kept so that btnNovo_Click can
    ''' rebuild the grid with the same arguments.
    ''' </summary>
    Private adiciona As Action(Of List(Of SubDominios))
    Private remove As Action(Of Integer)
    Private criterios As List(Of CriteriosAvalV2)

    Public Sub New()
        Text = "ADICIONAR SUBDOMÍNIO"
        FormBorderStyle = Gizmox.WebGUI.Forms.FormBorderStyle.FixedToolWindow
        ClientSize = New Drawing.Size(400, 420)
        DG.Columns.AddRange(dgcEscolhido, dgtSubdominio)
        pnlNovo.Controls.Add(txtNovo) : pnlNovo.Controls.Add(btnNovo)
        Controls.Add(DG)
        Controls.Add(pnlNovo)
        Controls.Add(btnGravar)
    End Sub

    Public Sub Populate(adiciona As Action(Of List(Of SubDominios)), criterios As List(Of CriteriosAvalV2), remove As Action(Of Integer))
        Me.adiciona = adiciona : Me.remove = remove : Me.criterios = criterios
        DG.Rows.Clear()
        ' The list holds every subdomain returned by the factory. A row starts ticked when at
        ' least one of the domain's criteria points at that subdomain.
        For Each s In InovarDal.DataAcessFactorys.CriteriosV2Factory.GetSubdominios()
            ' This per-iteration copy is the value the lambdas below capture.
            Dim sd = s
            Dim i = DG.Rows.Add(criterios.Any(Function(c) c.IDSubDominio = sd.Id), s.Designacao)
            DG.Rows(i).Tag = s
            ' A subdomain assessed in this domain can't be taken out.
            DG.Rows(i).Cells(dgcEscolhido.Index).ReadOnly = criterios.Any(Function(c) c.IDSubDominio = sd.Id AndAlso InovarDal.DataAcessFactorys.CriteriosV2Factory.VerificaEmUso(c.Id))
        Next
    End Sub

    ''' <summary>
    ''' Adding a subdomain rebuilds the grid. Populate resets every tick to the saved state, so the
    ''' user's current ticks are captured first and put back afterwards.
    ''' </summary>
    Private Sub btnNovo_Click(sender As Object, e As EventArgs) Handles btnNovo.Click
        If txtNovo.Text.Trim() = "" Then Exit Sub
        InovarDal.DataAcessFactorys.CriteriosV2Factory.AddSubdominio(txtNovo.Text, "")
        Dim escolhidos = Marcados()
        Populate(adiciona, criterios, remove)
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DG.Rows
            ' The new row is found by its name, compared without case in the current culture. Any
            ' existing subdomain with the same name is ticked too.
            If escolhidos.Contains(CType(r.Tag, SubDominios).Id) OrElse String.Equals(CType(r.Tag, SubDominios).Designacao, txtNovo.Text.Trim(), StringComparison.CurrentCultureIgnoreCase) Then r.Cells(dgcEscolhido.Index).Value = True
        Next
        txtNovo.Text = ""
    End Sub

    Private Function Marcados() As List(Of Integer)
        ' A cell whose value was never set holds Nothing. The If turns that into False, so the row
        ' counts as unticked.
        Return DG.Rows.Cast(Of Gizmox.WebGUI.Forms.DataGridViewRow).Where(Function(r) CBool(If(r.Cells(dgcEscolhido.Index).Value, False))).Select(Function(r) CType(r.Tag, SubDominios).Id).ToList()
    End Function

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim escolhidos = Marcados()
        ' These are the subdomain ids the domain already has (each id once) that are no longer
        ' ticked. Each of them is passed to remove.
        Dim tirar = criterios.Select(Function(c) c.IDSubDominio).Distinct().Where(Function(id) Not escolhidos.Contains(id)).ToList()
        ' This list holds every ticked subdomain, including those the domain already had, not only
        ' the newly ticked ones.
        Dim novos = DG.Rows.Cast(Of Gizmox.WebGUI.Forms.DataGridViewRow).Select(Function(r) CType(r.Tag, SubDominios)).Where(Function(s) escolhidos.Contains(s.Id)).ToList()
        ' The form closes before the callbacks run. The removals happen before the single call to
        ' adiciona.
        Close()
        tirar.ForEach(Sub(id) remove(id))
        adiciona(novos)
    End Sub
End Class
