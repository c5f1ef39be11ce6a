' A user control that shows one difficulty category as a header with a collapsible grid of its
' difficulties. From it the user can add, rename, save and delete difficulties, or delete the
' whole category. PopulateForm must be called first: it sets _categoria and _categoriaDificuldade,
' which the handlers then use, and confp must already be set because DefineAcesso and the handlers
' read it. PopulateForm does not fill the grid; expanding does, either from _categoria.lista or
' from the rows stashed in the grid's Tag when it was last collapsed. Each grid row's Tag holds
' its DTO, which save and delete read back, and most changes end by recomputing the
' delete-category button and the control height.
Option Strict On
Imports System.Runtime.CompilerServices
Imports System.Security.Permissions
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Imports GUICaracterizacao.Utils
Imports i9.Functions
Imports InovarAlunos.EmbeddedResources
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.AcessoMenusAlunos
Imports sn = InovarMais.Core.Web.Extensions
Public Class ControloCriacaoCategoriasDificuldades
    Inherits InovarMais.Core.Web.UserControlBase

    Private Const MSG_CategoriaComLigacoes As String = "Esta categoria tem dificuldades associadas pelo que será impossível eliminar a mesma!"
    Private Const MSG_DificuldadeComLigacoes As String = "A dificuldade está em utilização pelo que não é possível eliminá-la!"
    Private Const MSG_RegistosEmBranco As String = "Existem registos em branco."

    ''' <summary>
    ''' Used to ask whether a difficulty id is linked to processes, both when a row is added and
    ''' when its delete cell is clicked.
    ''' </summary>
    Private _sApoios As New InovarServices.EnsinoBasico.ApoiosService

    ''' <summary>
    ''' Toggled once at the end of btnExpand_Click, after either branch has run.
    ''' </summary>
    Private _wasExpanded As Boolean = False

    Private dirtyWarning As New WarningOnDirty

    Private _categoriaDificuldade As InovarServices.CategoriasDificuldadesApoio
    ''' <summary>
    ''' Its lista is the cached set of difficulties; expanding loads the grid from it and it decides
    ''' whether the category may be deleted.
    ''' </summary>
    Private _categoria As InovarServices.DALDTOs.DtoCategoriasDificuldadesDisciplinaCurso

    ''' <summary>
    ''' Must be set before PopulateForm, since DefineAcesso and the click handlers dereference it
    ''' without a null check.
    ''' </summary>
    Private _confp As ConfiguracaoDeAcesso
    Property confp As ConfiguracaoDeAcesso
        Get
            Return _confp
        End Get
        Set(value As ConfiguracaoDeAcesso)
            _confp = value
        End Set
    End Property

    Private Sub ControloCriacaoCategoriasDificuldades_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Registers btnGravar and this control's children with dirtyWarning when the control
        ' loads.
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Public Sub PopulateForm(categoria As InovarServices.DALDTOs.DtoCategoriasDificuldadesDisciplinaCurso)
        ' Warnings are switched off here and back on at the end, bracketing all the programmatic
        ' changes made while populating.
        dirtyWarning.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()

        'Global
        _categoria = categoria

        btnExpand.Image = MyResources.GetIcon(MyResourcesIcons.Expand16A1)
        ' Save and new-row stay hidden until btnExpand_Click shows them according to confp.
        btnGravar.Enabled = False
        btnNovalinha.Visible = False
        btnGravar.Visible = False

        lblNomeCategoriaDificuldade.Text = _categoria.descricaoCategoriaDificuldade


        ' Built from the category id; every later save, duplicate check and deletion for this
        ' category goes through it.
        _categoriaDificuldade = New InovarServices.CategoriasDificuldadesApoio(_categoria.idCategoriaDificuldade)

        UpdateButtonsStateByNumeroDificuldades()
        DefineAcesso()

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    ''
    '' <summary>
    '' Primeira de duas rotinas usadas para carregar o Grid
    '' Data Loading sub (first of two)
    '' </summary>
    Private Sub LoadDataToGrid_Dificuldades(L As List(Of InovarServices.DALDTOs.DtoDificuldadesCursos))
        ' Rows are cleared first so a repeated load does not duplicate them.
        DGVDificuldades.Rows.Clear()
        DGVDificuldades.Update()
        If L.Count <> 0 Then
            ' Add record to list
            For Each reg In L
                AdicionaDificuldade(reg)
            Next
        Else
            UpdateButtonsStateByNumeroDificuldades()
        End If

        UpdateMyHeight()
    End Sub

    Private Sub AdicionaDificuldade(d As InovarServices.DALDTOs.DtoDificuldadesCursos)
        ' Cell values go in as description, id, erase icon, so this order must match the grid's
        ' column order.
        DGVDificuldades.Rows.Add(
            d.descricaoDificuldade,
            d.idDificuldade,
            MyResources.GetIcon(MyResourcesIcons.Erase16A1)
                               )

        Dim lastId As DataGridViewRow = CType(DGVDificuldades.LastRow(), DataGridViewRow)

        ' The DTO kept in the Tag is what btnGravar_Click updates and EliminarDificuldade reads
        ' its id from.
        lastId.Tag = d

        ' A linked difficulty gets a read-only row and a different erase icon; unsaved rows with
        ' id 0 are checked the same way.
        If _sApoios.DificuldadeTemProcessoAssociados(d.idDificuldade) Then
            lastId.ReadOnly = True
            lastId.ToolTipText(MSG_DificuldadeComLigacoes)
            lastId.Cells(dgvBtnColApaga.Index).Value =
             MyResources.GetIcon(MyResourcesIcons.Erase16E1)
        End If
    End Sub

    Private Sub btnNovalinha_Click(sender As Object, e As EventArgs) Handles btnNovalinha.Click
        AddNewRowToGrid_Dificuldades()
        btnGravar.Enabled = confp.Gravar
    End Sub

    ''
    '' <summary>
    '' Segunda função de duas, relacionadas com dificuldades
    '' Segunda rotina de introdução de nova dificuldade (que carrega o grid)
    '' </summary>
    '' <remarks></remarks>
    Private Sub AddNewRowToGrid_Dificuldades()
        ' Só adiciona nova linha se todas as outras estiverem preenchidas
        For Each rnew As DataGridViewRow In DGVDificuldades.Rows
            ' A row whose description is blank after trimming blocks adding another row.
            If Trim(CString(rnew.Cells(dgtNomeDificuldade.Index).Value)) = "" Then
                MyMsg.W(MSG_RegistosEmBranco)
                Exit Sub
            End If
        Next

        ' Add New Line
        Dim novaDificuldade As New InovarServices.DALDTOs.DtoDificuldadesCursos(0, String.Empty, _categoria.idCategoriaDificuldade)
        AdicionaDificuldade(novaDificuldade)

        ' Set focus on the grid
        DGVDificuldades.Focus()
        DGVDificuldades.Update()

        ' Force button state update
        UpdateButtonsStateByNumeroDificuldades()

        ' Resize control (RowHeight = 24)
        UpdateMyHeight()

        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        Dim listaDificuldades As New List(Of InovarServices.DALDTOs.DtoDificuldadesCursos)
        Dim listaNovasDificuldades As New List(Of String)

        Dim dto As InovarServices.DALDTOs.DtoDificuldadesCursos
        Dim dificuldade As String

        ' All rows are validated in one pass, and a single blank row aborts the save before
        ' anything is sent.
        For Each r As DataGridViewRow In DGVDificuldades.Rows
            ' Se existir pelo menos 1 linha vazia, não permite continuar
            dificuldade = CString(r.Cells(dgtNomeDificuldade.Index).Value)
            If String.IsNullOrWhiteSpace(dificuldade) Then
                MyMsg.W(MSG_RegistosEmBranco)
                Exit Sub
            End If

            ' A description is sent only once per save and only if the service does not report it
            ' as existing, so two rows both named "Leitura" yield one DTO.
            If Not listaNovasDificuldades.Contains(dificuldade) AndAlso
                Not _categoriaDificuldade.VerificaSeADificuldadeJaExiste(dificuldade) Then
                ' The row's own DTO is updated in place, so its Tag now carries the edited
                ' description.
                dto = DirectCast(r.Tag, InovarServices.DALDTOs.DtoDificuldadesCursos)
                dto.descricaoDificuldade = dificuldade
                listaDificuldades.Add(dto)
                listaNovasDificuldades.Add(dto.descricaoDificuldade)
            End If
        Next

        _categoriaDificuldade.GravaDificuldades(
                listaDificuldades,
                SessionHelper.GetFromSession.User.Nome,
                General.GetCallerIP(Me)
            )

        Dim sa As New InovarServices.EnsinoBasico.ApoiosService

        ' Only the cached list is refreshed from the service; the grid rows stay as they are.
        _categoria.lista = sa.DaDificuldadesDaCategoria(_categoria.idCategoriaDificuldade)

        btnGravar.Enabled = False


        UpdateButtonsStateByNumeroDificuldades()
        UpdateMyHeight()
    End Sub

    Private Sub btnApagaCategoria_Click(sender As Object, e As EventArgs) Handles btnApagaCategoria.Click
        ' A category with relations is refused before any confirmation is shown.
        If _categoriaDificuldade.VerificaSeEstaCategoriaTemRelacoes Then
            MyMsg.W(MSG_CategoriaComLigacoes, "Aviso")
            Return
        End If

        ' Nothing is deleted here; EliminarCategoria runs only as the confirmation callback.
        MyMsg.YN(
             $"Esta operação removerá a categoria ""{ lblNomeCategoriaDificuldade.Text }"".{Environment.NewLine}Deseja prosseguir?",
             "Confirmação de remoção!",
             AddressOf EliminarCategoria
        )
    End Sub

    Private Sub EliminarCategoria()
        _categoriaDificuldade.ApagaCategoria(
                SessionHelper.GetFromSession.User.Nome,
                General.GetCallerIP(Me)
        )

        ' After deletion the control hides and disposes itself, so it must not be used again.
        Hide()
        Dispose()
    End Sub

    Private Sub DGVDificuldades_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDificuldades.CellClick
        If SkipCellClick(DGVDificuldades, e) Then Exit Sub

        ' só entra aqui se tiver o clique na coluna correcta
        Dim nCurRow As DataGridViewRow = DGVDificuldades.Rows(e.RowIndex)

        ' Only clicks on the erase column act, and only when confp allows deleting.
        If e.ColumnIndex = dgvBtnColApaga.Index AndAlso confp.PApagar Then            ' apagar dificuldade
            ' Dificuldades não têm código
            Dim dificuldade As String = Trim(CString(nCurRow.Cells(dgtNomeDificuldade.Index).Value))
            Dim nID As Integer = CInteger(nCurRow.Cells(dgtId.Index).Value)
            If _sApoios.DificuldadeTemProcessoAssociados(nID) Then
                ' erro!
                MyMsg.W(MSG_DificuldadeComLigacoes, "Aviso")
                Return
            End If

            ' A blank unsaved row is dropped directly, without confirmation or a service call.
            If String.IsNullOrWhiteSpace(dificuldade) AndAlso CInteger(nCurRow.Cells(dgtId.Index).Value) = 0 Then
                DGVDificuldades.Rows.Remove(nCurRow)
            Else
                ' EliminarDificuldade later works on CurrentRow, not on this clicked row, so it
                ' relies on the click having made this row current.
                MyMsg.YN(
                    $"Esta operação removerá a dificuldade ""{ dificuldade }"".{Environment.NewLine}Deseja prosseguir?",
                    "Confirmação de remoção!",
                    AddressOf EliminarDificuldade
                )
            End If
        End If
    End Sub

    Private Sub EliminarDificuldade()
        Dim nCurRow As DataGridViewRow = DGVDificuldades.CurrentRow
        Dim nID As Integer = DirectCast(nCurRow.Tag, InovarServices.DALDTOs.DtoDificuldadesCursos).idDificuldade

        ' Only saved ids reach the service; if ApagaDificuldade returns False the row and the
        ' cached entry are kept.
        If nID > 0 Then
            If Not _categoriaDificuldade.ApagaDificuldade(nID, SessionHelper.GetFromSession.User.Nome, General.GetCallerIP(Me)) Then
                Return
            End If
        End If

        DGVDificuldades.Rows.Remove(nCurRow)
        DGVDificuldades.Update()

        ' Removing from the cached list keeps the expand reload and the delete-category button
        ' consistent with the grid.
        _categoria.lista.RemoveAll(Function(x) x.idDificuldade = nID)

        UpdateButtonsStateByNumeroDificuldades()
        UpdateMyHeight()
    End Sub

    Private Sub btnExpand_Click(sender As Object, e As EventArgs) Handles btnExpand.Click
        If (Not _wasExpanded) Then

            ' Rows stashed on collapse, including unsaved edits, take priority over reloading from
            ' _categoria.lista; the Tag is cleared so a stash is used only once.
            Dim mytag = DirectCast(DGVDificuldades.Tag, List(Of DataGridViewRow))

            DGVDificuldades.Tag = Nothing

            If mytag IsNot Nothing Then
                DGVDificuldades.SuspendLayout()

                DGVDificuldades.Rows.AddRange(mytag.ToArray())

                DGVDificuldades.ResumeLayout(False)
            Else
                LoadDataToGrid_Dificuldades(_categoria.lista)
            End If

            btnExpand.Image = MyResources.GetIcon(MyResourcesIcons.Collapse16A1)
            ToolTip1.SetToolTip(btnExpand, "Colapsar")

            btnGravar.Visible = confp.Gravar
            btnNovalinha.Visible = confp.PCriar
        Else

            ' Collapsing keeps the current rows in the grid's Tag before clearing it, so unsaved
            ' rows survive a collapse and expand.
            DGVDificuldades.Tag = DGVDificuldades.Rows.Cast(Of DataGridViewRow).ToList

            DGVDificuldades.Rows.Clear()

            btnExpand.Image = MyResources.GetIcon(MyResourcesIcons.Expand16A1)
            ToolTip1.SetToolTip(btnExpand, "Expandir")

            btnGravar.Visible = False
            btnNovalinha.Visible = False

        End If

        UpdateButtonsStateByNumeroDificuldades()
        UpdateMyHeight()
        _wasExpanded = Not _wasExpanded
    End Sub

    Private Sub DGVDificuldades_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGVDificuldades.CellEndEdit

        ' Save is enabled only when the edited cell is non-blank, and only if confp allows saving.
        Dim s As String = CString(DGVDificuldades.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
        If Not String.IsNullOrWhiteSpace(s) Then
            btnGravar.Enabled = confp.Gravar
        End If

    End Sub

    ''' <summary>
    ''' The category can be deleted only while the cached list has no saved difficulty; entries with
    ''' id 0 do not count.
    ''' </summary>
    Private Sub UpdateButtonsStateByNumeroDificuldades()
        ' Esta rotina actualiza o botão de Apagar categoria
        ' conforme existam ou não dificuldades associadas

        If _categoria.lista.Any(Function(x) x.idDificuldade <> 0) Then
            btnApagaCategoria.CustomTemplate = "BtApagarGridFlatDisbled_Style"
            btnApagaCategoria.Enabled = False
            ToolTip1.SetToolTip(btnApagaCategoria, MSG_CategoriaComLigacoes)
        Else
            btnApagaCategoria.CustomTemplate = "BtApagar_Style"
            btnApagaCategoria.Enabled = True
            ToolTip1.SetToolTip(btnApagaCategoria, "Apagar esta categoria de dificuldades")

        End If

        ' The custom template change is applied explicitly here.
        btnApagaCategoria.ForceApplyCustomTemplate(False)
    End Sub

    ''
    '' <summary>
    '' Adjusts control size according to table (for every row a height of 24 pixels)
    '' </summary>
    Private Sub UpdateMyHeight()
        ' For example, 5 rows give a grid of 120 and a control of label height plus 123; when
        ' collapsed there are 0 rows, leaving only the label plus 3.
        DGVDificuldades.Height = 24 * DGVDificuldades.Rows.Count
        Me.Height = lblNomeCategoriaDificuldade.Height + 3 + DGVDificuldades.Height
    End Sub


    Private Sub DefineAcesso()
        btnApagaCategoria.Visible = confp.PApagar
        dgvBtnColApaga.Visible = confp.PApagar

        ' Grid editing follows confp; rows with linked processes remain read-only from
        ' AdicionaDificuldade regardless.
        DGVDificuldades.ReadOnly = Not (confp.PEditar)
    End Sub
End Class
