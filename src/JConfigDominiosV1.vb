' Lists the domains set up for one discipline and group in the session's school year, and lets the
' user add, edit and delete them. PopulateForm must run first. It stores the discipline, loads the
' domains into the grid with each row's Tag holding its Dominio, and turns the dirty warnings back
' on only after the grid is filled. Grid clicks and the New button choose currentDomino, which the
' save button writes before reloading everything through PopulateForm. Deletion asks for
' confirmation before Apaga runs, and closing the form raises Fechou.
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.CriteriosServices
Imports InovarProfissionalDAL

Public Class JConfigDominiosV1
    Inherits FormBase

    Event Fechou()
    Dim sDominio As New DominiosService

    Dim myD As rDisciplina
    Dim lDominios As List(Of Dominio)
    Dim currentDomino As Dominio

    Dim dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm(ByVal d As rDisciplina)
        ' Warnings stay off while the form is refilled and are switched back on at the end, so
        ' loading data is not taken as an edit.
        Me.dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        ' Hiding the edit panel means a reload after saving leaves only the refreshed list.
        Me.PAAdicionar.Visible = False

        Me.txtOrdem.Validator = Utils.PositiveInteger

        myD = d
        lDominios = sDominio.GetDominios(SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro, d.idDisciplina, d.idGrupo)
        DG.Clear
        For Each dom In lDominios
            DG.Rows.Add(dom.Ordem, dom.Abreviatura, dom.Designacao)
            DG.LastRow.Tag = dom
        Next
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub
    Private Sub DG_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        ' While the edit panel is open, a single click does not change currentDomino, so Save
        ' still targets the record being edited.
        If DG.CurrentRow IsNot Nothing AndAlso Not Me.PAAdicionar.Visible Then
            currentDomino = DG.CurrentRow.Tag
        End If

    End Sub
    Private Sub BtNovo_Click(sender As Object, e As EventArgs) Handles BtNovo.Click
        currentDomino = New Dominio
        FillAddArea()
    End Sub

    Private Sub BtApagar_Click(sender As Object, e As EventArgs) Handles BtApagar.Click
        If DG.CurrentRow Is Nothing Then
            MyMsg.W("Tem que selecionar um dominio antes de apagar.")
        Else
            Me.PAAdicionar.Visible = False
            MyMsg.YN("Deseja apagar o dominio selecionado?", AddressOf Apaga)
        End If
    End Sub
    Private Sub Apaga()
        ' Apaga runs only after the user confirms, so the selected row is checked again here.
        If DG.CurrentRow IsNot Nothing AndAlso DG.CurrentRow.Tag IsNot Nothing Then
            Dim dom As Dominio = DG.CurrentRow.Tag
            sDominio.DeleteDominio(dom.Pk_Dominios)
            lDominios.Remove(dom)
            currentDomino = Nothing
            DG.Rows.Remove(DG.CurrentRow)
        End If
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        If Not IsNumeric(Me.txtOrdem.Text) Then
            MyMsg.W("Numero de ordem inválido.")
            Exit Sub
        End If

        ' Matches on the domain's own key are skipped. For example, editing a domain and keeping
        ' its order 2 does not clash with itself.
        Dim exist As Dominio = lDominios.Find(Function(x) x.Ordem = Me.txtOrdem.Text And
                                                        x.Pk_Dominios <> currentDomino.Pk_Dominios)

        Dim existD As Dominio = lDominios.Find(Function(x) x.Designacao = Me.txtDesignacao.Text And
                                                         x.Pk_Dominios <> currentDomino.Pk_Dominios)


        ' The order conflict is reported before the designation conflict, and only the first one
        ' found is shown.
        If exist IsNot Nothing Then
            MyMsg.W("Numero de ordem já em uso.")
            Exit Sub
        ElseIf existD IsNot Nothing Then
            MyMsg.W("Designação já em uso.")
            Exit Sub
        End If

        ' The year, discipline and group always come from the session and myD, so a new domain
        ' inherits them.
        currentDomino.AnoLetivo = SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro
        currentDomino.Fk_Disciplina = myD.idDisciplina
        currentDomino.Fk_Grupo = myD.idGrupo
        currentDomino.Ordem = Me.txtOrdem.Text
        currentDomino.Abreviatura = Me.txtAbrev.Text
        currentDomino.Designacao = Me.txtDesignacao.Text
        sDominio.Save(currentDomino, ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP)
        ' Reloading reads the list again from the service and hides the edit panel.
        PopulateForm(myD)
    End Sub

    Private Sub FillAddArea()
        Me.txtOrdem.Text = currentDomino.Ordem.ToString
        Me.txtAbrev.Text = currentDomino.Abreviatura
        Me.txtDesignacao.Text = currentDomino.Designacao
        Me.PAAdicionar.Visible = True
    End Sub

    Private Sub DG_CellDoubleClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellDoubleClick
        If DG.CurrentRow IsNot Nothing Then
            currentDomino = DG.CurrentRow.Tag
            FillAddArea()
        End If
    End Sub

    ''' <summary>
    ''' Raised on FormClosed so the opener can react once this form closes.
    ''' </summary>
    Private Sub JConfigDominios_Disposed(sender As Object, e As EventArgs) Handles MyBase.FormClosed
        RaiseEvent Fechou()

    End Sub

    Private Sub JConfigDominios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The save button is registered as the warning control, and the whole form is passed in to
        ' have its controls watched for changes.
        dirtyWarning.SetWarningControl(Me.BtGravar, True)

        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
