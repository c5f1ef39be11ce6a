' Lets a user maintain the ordered list of contents for one discipline plan: view, add, edit,
' delete, import, copy from the previous school year and export to Excel. Each grid row carries
' its DTO in Tag. The view model vm holds the list and its dirty state; Populate builds vm for one
' set of keys and fills the grid. Grid additions, edits and deletions go to vm first, and the grid
' changes only when vm accepts. While code writes to the grid, _refreshingDG is set so the
' validation and value-changed handlers ignore those writes, and accepted edits switch the
' dirtyWarning helper into edit mode.
Imports Gizmox.WebGUI.Forms
Imports InovarAlunos.EmbeddedResources
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Web.Extensions.UI

Public Class ControloPlanificacaoConteudos
    Inherits InovarMais.Core.Web.UserControlBase

    ''' <summary>
    ''' Access settings from the last Populate call; DefineAcesso and both editing dialogs read
    ''' them, so Populate must run before any button or grid action.
    ''' </summary>
    Private confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso

    ''' <summary>
    ''' True while code, not the user, is changing grid cells or rows; CellValidating and
    ''' CellValueChanged return at once while it is set.
    ''' </summary>
    Dim _refreshingDG As Boolean
    ''' <summary>
    ''' Nothing until Populate runs and again after Reset; every handler that uses it either checks
    ''' for Nothing or runs only from actions Populate enables.
    ''' </summary>
    Dim vm As ViewModels.GerirPlanificacoesDisciplinaVM

    ''' <summary>
    ''' Tracks pending edits for the Gravar button; it is configured once in Load and switched into
    ''' edit mode by each accepted add, edit or delete.
    ''' </summary>
    Private dirtyWarning As WarningOnDirty = New WarningOnDirty

    Private Const MSG_ValidacaoNumerosPositivos As String = "Apenas números positivos"


    Private Const MSG_NaoPodeApagarConteudoComSumarios As String = "Não pode apagar este conteúdo porque já tem sumários associados!"
    Private Const MSG_PerguntaApagarConteudo As String = "Pretende apagar o conteúdo selecionado?"
    Private Const MSG_NaoApagouConteudo As String = "Não foi possível apagar este conteúdo!"

    Private Const MSG_NaoPodeEditarConteudoComSumarios As String = "Não pode editar este conteúdo porque já tem sumários associados!"
    ''' <summary>
    ''' The {0} placeholder is filled with vbCrLf, so two of them give a blank line between the
    ''' sentences.
    ''' </summary>
    Private Const MSG_PerguntaEditarConteudo As String = "Este conteúdo já tem sumários associados!{0}{0}Pretende editar na mesma?"
    Private Const MSG_NaoEditouConteudo As String = "Não foi possível gravar a edição do conteúdo!"


    Private Const MSG_AlteracoesPendentes As String = "Tem alterações pendentes por gravar!"

    ''' <summary>
    ''' {0} is filled with Environment.NewLine when shown.
    ''' </summary>
    Private Const MSG_RecuperarJaTemConteudosNoAno As String = "Não é possível aplicar a planificação do ano letivo anterior, porque já existem conteúdos programáticos configurados para o ano letivo atual.{0}Para o fazer deverá eliminar os existentes."
    Private Const MSG_RecuperarPergunta As String = "Esta operação vai aplicar todos os conteúdos programáticos do ano letivo anterior neste ano letivo.{0}{0}Deseja continuar?"
    ''' <summary>
    ''' {0} receives the number of copied contents, e.g. 4 gives "copiado(s): 4.".
    ''' </summary>
    Private Const MSG_RecuperarConteudosCopiados As String = "Conteúdo(s) programático(s) copiado(s): {0}."
    Private Const MSG_RecuperarNaoHaConteudos As String = "Não existem conteúdos programáticos a copiar."


    ''' <summary>
    ''' Obtém se este componente tem alterações pendentes por gravar.
    ''' </summary>
    ''' <returns></returns>
    Public ReadOnly Property HasChanges() As Boolean
        Get
            ' Without a view model there is nothing to save, so this is False before Populate and
            ' after Reset.
            Return Not IsNothing(vm) AndAlso vm.IsDirty
        End Get
    End Property

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Private Sub ControloPlanificacaoConteudos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' In design mode the warning helper is not wired, and _refreshingDG keeps its default of
        ' False.
        If Not IsInDesignMode Then
            dirtyWarning.SetWarningControl(btnGravar, True)

            ' Registers the controls of this whole component with the helper, and
            ' MudouEstadoDoDirtyWarning runs whenever the helper's dirty state changes.
            dirtyWarning.SetControlsToHandlerWhenDirty(Me)
            dirtyWarning.SetExternalActionToDirtyChanged(Sub() MudouEstadoDoDirtyWarning())
            dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")

            _refreshingDG = False
        End If
    End Sub

    Public Sub Populate(conf As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso,
                        FK_Curso As Integer,
                        FK_Ano As Integer,
                        FK_Disciplina As Integer,
                        FK_GrupoOpcaoDisciplinar As Integer,
                        FK_TipoDisciplina As Integer,
                        FK_Modulo As Integer,
                        AnoLectivo As Integer,
                        AplicacaoOrigem As InovarMais.Core.Shared.AppItem)
        ' The access settings are replaced on every call, even when the view model is kept below.
        confp = conf

        ' The view model is rebuilt only when at least one of the eight keys differs. Calling
        ' again with the same keys keeps the current vm with its unsaved edits and the grid as it
        ' is.
        If IsNothing(vm) OrElse vm.FK_Curso <> FK_Curso OrElse vm.FK_Ano <> FK_Ano OrElse vm.FK_Disciplina <> FK_Disciplina OrElse vm.FK_GrupoOpcaoDisciplinar <> FK_GrupoOpcaoDisciplinar OrElse vm.FK_TipoDisciplina <> FK_TipoDisciplina OrElse vm.FK_Modulo <> FK_Modulo OrElse vm.AnoLectivo <> AnoLectivo OrElse vm.AplicacaoOrigem <> AplicacaoOrigem Then
            ' Warnings are switched off while the grid and checkbox are refilled and back on at
            ' the end.
            dirtyWarning.SetWarningsToEnableTo(False)
            dirtyWarning.SetOriginalWarningControlTemplate()

            vm = New ViewModels.GerirPlanificacoesDisciplinaVM(FK_Curso,
                                                              FK_Ano,
                                                              FK_Disciplina,
                                                              FK_GrupoOpcaoDisciplinar,
                                                              FK_TipoDisciplina,
                                                              FK_Modulo,
                                                              AnoLectivo,
                                                              AplicacaoOrigem)
            btnImportar.Visible = Not vm.PlanificacaoDisciplina.Any
            ' The checkbox is the inverse of UsarNosSumarios. Setting it fires CheckedChanged,
            ' which writes Not Checked back into the new vm, the same value it already had.
            chbNaoUsarNosSumarios.Checked = Not vm.UsarNosSumarios
            PreencheDG()
            Me.dgPlanificacao.ColumnHeadersHeight = 30
            dgPlanificacao.Update()
            dirtyWarning.SetWarningsToEnableTo(True)
        End If

        ' Runs on every call, so button visibility and grid read-only state follow the latest
        ' access settings.
        DefineAcesso()
    End Sub

    Public Sub Reset()
        If Not IsNothing(vm) Then
            ' With vm cleared, the next Populate always rebuilds, whatever keys it receives.
            vm = Nothing
        End If

        dgPlanificacao.Clear
        lblErros.Text = ""

        btnAdicionar.Visible = False
        btnGravar.Visible = False
        btnRecuperar.Visible = False
        btnImportar.Visible = False

        ' Edit mode is dropped because the discarded view model held any pending changes.
        dirtyWarning.IsInEditMode = False
    End Sub

    Private Sub PreencheDG()
        ' The clear is wrapped in the flag so removing rows is not seen as user edits; each added
        ' row sets the flag itself.
        _refreshingDG = True
        Me.dgPlanificacao.Clear
        _refreshingDG = False

        lblErros.Text = ""

        ' Rows are added in ascending NumeroOrdem, so items with orders 3, 1, 2 show as 1, 2, 3
        ' whatever their order in the view model.
        For Each item In From x In vm.PlanificacaoDisciplina Order By x.NumeroOrdem
            AdicionaConteudoNaGrid(item)
        Next
    End Sub

    ''' <summary>
    ''' Adiciona uma row na grid com os valores de um <paramref name="conteudo"/>
    ''' </summary>
    ''' <param name="conteudo"></param>
    Private Sub AdicionaConteudoNaGrid(conteudo As InovarServices.DALDTOs.DTOPlanificacaoConteudos)
        ' Keeps the validation and value-changed handlers from reacting to the new row's values.
        _refreshingDG = True

        ' Rows.Add fills cells left to right, so the grid's first four columns must be order,
        ' content, sub-content and total, in that order.
        dgPlanificacao.Rows.Add(conteudo.NumeroOrdem,
                                       conteudo.Conteudo,
                                       conteudo.SubConteudo,
                                       conteudo.TotalSumarios)

        ' LastRow is the row just added, because Rows.Add appends at the end.
        With dgPlanificacao.LastRow

            ' colocar o ID na Tag
            .Tag = conteudo

            'Verifica Sumários
            If vm.PKsComSumarios.Contains(conteudo.PK_PlanificacaoConteudos) Then
                ' Contents already used in summaries get a lock icon and four read-only data
                ' cells, so they cannot be edited inline; the delete click still goes through
                ' PodeApagarConteudo.
                .Cells(dgvApagar.Index).Value = MyResources.GetIcon(MyResourcesIcons.eliminarLock)
                .Cells(dgvNumOrdem.Index).ReadOnly = True
                .Cells(dgvConteudo.Index).ReadOnly = True
                .Cells(dgvSubConteudo.Index).ReadOnly = True
                .Cells(dgvTotalSumarios.Index).ReadOnly = True
            Else
                .Cells(dgvApagar.Index).Value = MyResources.GetIcon(MyResourcesIcons.Eliminar)
            End If

            ' depois coloca as imagens - importante que seja depois
            .Cells(dgvEditar.Index).Value = MyResources.GetIcon(MyResourcesIcons.EditGrid)
        End With

        _refreshingDG = False
    End Sub

    Private Sub btnAdicionar_Click(sender As Object, e As EventArgs) Handles btnAdicionar.Click
        If Not IsNothing(vm) Then
            ' Template for a new content: zero key, the view model's context keys and the current
            ' checkbox state; the dialog fills in the rest.
            Dim conteudo As New InovarServices.DALDTOs.DTOPlanificacaoConteudos(0,
                                                                            vm.FK_Curso,
                                                                            vm.FK_Ano,
                                                                            vm.FK_Disciplina,
                                                                            vm.FK_GrupoOpcaoDisciplinar,
                                                                            vm.FK_TipoDisciplina,
                                                                            vm.FK_Modulo,
                                                                            vm.AnoLectivo,
                                                                            vm.AplicacaoOrigem,
                                                                            0,
                                                                            "",
                                                                            "",
                                                                            1, chbNaoUsarNosSumarios.Checked)

            With New JEditarPlanificacaoConteudo
                AddHandler .Gravou, AddressOf CriaConteudo
                ' True marks a new item. The dialog gets vm.ValidaConteudo for checking and the
                ' existing items made distinct by order number and by content.
                .PopulateForm(conteudo, True, AddressOf vm.ValidaConteudo, confp, vm.PlanificacaoDisciplina.Distinct(Function(x) x.NumeroOrdem), vm.PlanificacaoDisciplina.Distinct(Function(x) x.Conteudo))
                .ShowDialog()
            End With
        End If
    End Sub

    Private Sub CriaConteudo(original As InovarServices.DALDTOs.DTOPlanificacaoConteudos, obj As InovarServices.DALDTOs.DTOPlanificacaoConteudos)
        ' AdicionaItem reports failure as text; a blank or whitespace result means vm accepted the
        ' item.
        Dim erro As String = vm.AdicionaItem(obj)

        If String.IsNullOrWhiteSpace(erro) Then
            ' Adiciona à grid
            AdicionaConteudoNaGrid(obj)
            dirtyWarning.IsInEditMode = True
        Else
            MyMsg.W(erro, "Erro!")
        End If
    End Sub

    Private Sub dgPlanificacao_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dgPlanificacao.CellBeginEdit
    End Sub

    ''' <summary>
    ''' Apaga ou edita o dto de uma row
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgPlanificacao_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgPlanificacao.CellClick
        If SkipCellClick(dgPlanificacao, e) Then Return

        Select Case e.ColumnIndex
            Case dgvApagar.Index
                ' Whether deletion is allowed is decided by vm from the row's DTO, not from the
                ' lock icon.
                If Not vm.PodeApagarConteudo(DaTagDaRow(e.RowIndex)) Then
                    MyMsg.W(MSG_NaoPodeApagarConteudoComSumarios, "AVISO")
                    Return
                End If

                ' The row index is captured at click time and used when the user answers Yes.
                MyMsg.YN(MSG_PerguntaApagarConteudo, "APAGAR?", Sub()
                                                                    ApagaConteudo(e.RowIndex)
                                                                End Sub)

            Case dgvEditar.Index

                EditaVerificaRow(e.RowIndex)

        End Select
    End Sub

    Private Sub ApagaConteudo(row As Integer)
        Dim conteudo As InovarServices.DALDTOs.DTOPlanificacaoConteudos = DaTagDaRow(row)
        ' The row is removed only after vm removes the item, so grid and view model stay in step;
        ' on failure both are untouched.
        If vm.RemoveItem(conteudo) Then
            _refreshingDG = True
            Me.dgPlanificacao.Rows.RemoveAt(row)
            dirtyWarning.IsInEditMode = True

            _refreshingDG = False
        Else
            MyMsg.W(MSG_NaoApagouConteudo, "Erro!")
        End If
    End Sub

    ''' <summary>
    ''' Valida os números de ordem e de tempos letivos
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub dgPlanificacao_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dgPlanificacao.CellValidating
        If _refreshingDG Then Return
        ' Valida a ordem
        Select Case e.ColumnIndex
            ' Only the order and total columns are checked; the content columns accept any text.
            Case dgvNumOrdem.Index, dgvTotalSumarios.Index
                ' Anything Utils.CInteger turns into zero or less, e.g. "0" or "-3", is rejected.
                ' Cancel keeps the cell in edit mode and the message explains why.
                If Utils.CInteger(e.FormattedValue, 0) <= 0 Then
                    lblErros.Text = MSG_ValidacaoNumerosPositivos
                    e.Cancel = True
                End If


        End Select
    End Sub

    Private Sub dgPlanificacao_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgPlanificacao.CellValueChanged
        If _refreshingDG OrElse IsInDesignMode OrElse SkipCellClick(dgPlanificacao, e) Then Return

        ' The Tag still holds the values from before this edit, while DaDTODaRow builds a copy
        ' carrying the new cell values; vm compares the two.
        Dim original As InovarServices.DALDTOs.DTOPlanificacaoConteudos = DaTagDaRow(e.RowIndex)
        Dim editado As InovarServices.DALDTOs.DTOPlanificacaoConteudos = DaDTODaRow(e.RowIndex)

        If vm.EditaItem(original, editado) Then
            _refreshingDG = True

            ' The accepted copy becomes the Tag, so the next edit of this row is compared against
            ' these values.
            Me.dgPlanificacao.Rows(e.RowIndex).Tag = editado

            ' Plan-wide problems are joined on one line, e.g. "A" & NewLine & "B" & NewLine
            ' becomes "A; B; " and then "A; B" after the trailing trim.
            lblErros.Text = vm.ValidaPlanificacao().Replace(Environment.NewLine, "; ").TrimEnd(" "c, ";"c)

            _refreshingDG = False
        Else
            ' Rejected edit: all four cells get the Tag values back. The flag stops this restore
            ' from re-entering the handler.
            _refreshingDG = True
            Me.dgPlanificacao.Rows(e.RowIndex).Cells(dgvNumOrdem.Index).Value = original.NumeroOrdem
            Me.dgPlanificacao.Rows(e.RowIndex).Cells(dgvConteudo.Index).Value = original.Conteudo
            Me.dgPlanificacao.Rows(e.RowIndex).Cells(dgvSubConteudo.Index).Value = original.SubConteudo
            Me.dgPlanificacao.Rows(e.RowIndex).Cells(dgvTotalSumarios.Index).Value = original.TotalSumarios
            _refreshingDG = False

            lblErros.Text = MSG_NaoEditouConteudo
        End If
    End Sub

    Private Sub EditaVerificaRow(rowIndex As Integer)
        Dim dto As InovarServices.DALDTOs.DTOPlanificacaoConteudos = DaTagDaRow(rowIndex)
        ' PodeApagarConteudo also gates editing: contents that cannot be deleted can be edited
        ' only by administrators, and only after they confirm.
        If Not vm.PodeApagarConteudo(dto) Then
            If SessionHelper.GetFromSession.User.E_Administrador Then
                'correto - mensagem para admins
                MyMsg.YN(String.Format(MSG_PerguntaEditarConteudo, vbCrLf),
                           "AVISO",
                           Sub() EditaRow(rowIndex, dto))
            Else
                MyMsg.W(MSG_NaoPodeEditarConteudoComSumarios, "AVISO")
            End If
        Else
            EditaRow(rowIndex, dto)
        End If
    End Sub

    Private Sub EditaRow(rowIndex As Integer, dto As InovarServices.DALDTOs.DTOPlanificacaoConteudos)
        With New JEditarPlanificacaoConteudo
            ' Runs when the dialog saves. If vm rejects the edit the grid stays as it was;
            ' otherwise the Tag and all four cells take the edited values, using the row index
            ' captured when the dialog opened.
            AddHandler .Gravou, Sub(original, editado)
                                    If vm.EditaItem(original, editado) Then
                                        Dim row = Me.dgPlanificacao.Rows(rowIndex)
                                        _refreshingDG = True
                                        row.Tag = editado
                                        row.Cells(dgvNumOrdem.Index).Value = editado.NumeroOrdem
                                        row.Cells(dgvConteudo.Index).Value = editado.Conteudo
                                        row.Cells(dgvSubConteudo.Index).Value = editado.SubConteudo
                                        row.Cells(dgvTotalSumarios.Index).Value = editado.TotalSumarios
                                        _refreshingDG = False

                                        lblErros.Text = vm.ValidaPlanificacao().Replace(Environment.NewLine, "; ").TrimEnd(" "c, ";"c)

                                        dirtyWarning.IsInEditMode = True
                                    End If
                                End Sub
            ' False opens the dialog for an existing item; the same validator and distinct lists
            ' as for adding are passed.
            .PopulateForm(dto, False, AddressOf vm.ValidaConteudo, confp, vm.PlanificacaoDisciplina.Distinct(Function(x) x.NumeroOrdem), vm.PlanificacaoDisciplina.Distinct(Function(x) x.Conteudo))
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Exposta para ser chamada pelas views podendo injetar a logica da
    ''' view base.
    ''' </summary>
    ''' <returns></returns>
    Public Function SaveChanges() As Boolean
        ' Nothing loaded means nothing to save, so callers may go on.
        If IsNothing(vm) Then Return True

        ' Gravar gets the user's name and caller IP and returns error text; blank means success.
        Dim erro = vm.Gravar(SessionHelper.GetFromSession().User.Nome, Me.GetCallerIP)
        If String.IsNullOrWhiteSpace(erro) Then
            btnImportar.Visible = False
            ' The grid is rebuilt from the saved view model, so rows come back in order with fresh
            ' lock icons and tags.
            PreencheDG()
            Return True
        Else
            MyMsg.W(erro, "Erro!")
            Return False
        End If
    End Function

    Private Sub MudouEstadoDoDirtyWarning()
        ' Only ever turns edit mode on. It does so when vm has unsaved changes or the error label
        ' shows a message, so a pending validation error also keeps the warning active.
        If Not dirtyWarning.IsInEditMode AndAlso ((Not IsNothing(vm) AndAlso vm.IsDirty) OrElse Not String.IsNullOrWhiteSpace(lblErros.Text)) Then
            dirtyWarning.IsInEditMode = True
        End If
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        SaveChanges()
    End Sub

    Private Sub btnRecuperar_Click(sender As Object, e As EventArgs) Handles btnRecuperar.Click
        If IsNothing(vm) Then Return

        ' Copying needs a clean and empty plan: pending edits or any existing content stop it
        ' before the question is asked.
        If vm.IsDirty Then
            MyMsg.W(MSG_AlteracoesPendentes, "Aviso")
            Return
        End If

        If vm.PlanificacaoDisciplina.Any Then
            MyMsg.W(String.Format(MSG_RecuperarJaTemConteudosNoAno, Environment.NewLine), "Aviso")
            Return
        End If

        MyMsg.YN(String.Format(MSG_RecuperarPergunta, Environment.NewLine), "Aviso", Sub() CopiarConteudosAnoLetivoAnterior())
    End Sub

    Private Sub CopiarConteudosAnoLetivoAnterior()
        ' Returns how many contents were copied; the user's name and caller IP go along as for
        ' saving.
        Dim adicionados = vm.CopiaDoAnoLectivoPassado(SessionHelper.GetFromSession().User.Nome, Me.GetCallerIP)
        Dim msg As String = ""
        ' A positive count, e.g. 5, gives "copiado(s): 5."; zero or less gives the nothing-to-copy
        ' message.
        If adicionados > 0 Then
            msg = String.Format(MSG_RecuperarConteudosCopiados, adicionados)
        Else
            msg = MSG_RecuperarNaoHaConteudos
        End If

        MyMsg.W(msg)
        ' The grid is rebuilt whatever the count, so it shows exactly what vm now holds.
        PreencheDG()
    End Sub

    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click
        If IsNothing(vm) Then Return

        ' IniciaImportacao resets the view model, so existing contents, saved or not, are
        ' discarded only after the user confirms.
        If vm.PlanificacaoDisciplina.Any Then
            MyMsg.YN("Ao proceder com a importação, os conteúdos entretanto adicionados serão perdidos!" & vbCrLf & vbCrLf & "Deseja continuar?", "Aviso", Sub() IniciaImportacao())

            Return
        End If

        IniciaImportacao()
    End Sub

    Private Sub IniciaImportacao()
        ' Clears the current contents before the import dialog opens.
        vm.Reset()

        Dim conteudo As New InovarServices.DALDTOs.DTOPlanificacaoConteudos(0,
                                                                           vm.FK_Curso,
                                                                           vm.FK_Ano,
                                                                           vm.FK_Disciplina,
                                                                           vm.FK_GrupoOpcaoDisciplinar,
                                                                           vm.FK_TipoDisciplina,
                                                                           vm.FK_Modulo,
                                                                           vm.AnoLectivo,
                                                                           vm.AplicacaoOrigem,
                                                                           0,
                                                                           "",
                                                                           "",
                                                                           1, chbNaoUsarNosSumarios.Checked)

        ' Handler order does not matter here because ShowDialog is the call that lets the dialog
        ' raise ImportouPlanificacao.
        With New JImportarPlanificacao
            .PopulateForm(conteudo)
            AddHandler .ImportouPlanificacao, AddressOf TerminaImportacao
            .ShowDialog()
        End With
    End Sub

    Private Sub TerminaImportacao(planificacoes As IEnumerable(Of InovarServices.DALDTOs.DTOPlanificacaoConteudos))

        Dim erros = ""
        ' Each item's error text is appended with a line break, so accepted items add only
        ' whitespace; IsNullOrWhiteSpace below is true only when all items were accepted.
        For Each planificao In planificacoes
            erros &= vm.AdicionaItem(planificao) & vbCrLf
        Next

        ' On partial failure the accepted items stay in vm. "Rever manualmente" shows them for
        ' editing; "Reiniciar processo" resets vm and shows an empty grid.
        If Not String.IsNullOrWhiteSpace(erros.Trim(vbCrLf)) Then
            MyMsg.Op("Não foi possível importar todos os registos!" & vbCrLf &
                     "Deseja rever manualmente os dados importados ou reiniciar o processo de importação?", "ERRO!", "Rever manualmente", "Reiniciar processo", Sub()
                                                                                                                                                                  PreencheDG()
                                                                                                                                                              End Sub, Sub()
                                                                                                                                                                           vm.Reset()
                                                                                                                                                                           PreencheDG()
                                                                                                                                                                       End Sub)

            Return
        End If

        ' A fully accepted import, including an empty one, is saved at once without a separate
        ' Gravar click.
        SaveChanges()
    End Sub

    Private Sub btExcel_Click(sender As Object, e As EventArgs) Handles btExcel.Click
        If IsNothing(vm) Then Return

        ' Export is refused while vm has unsaved changes, so the file is built from vm only when
        ' nothing is pending.
        If vm.IsDirty Then
            MyMsg.W(MSG_AlteracoesPendentes, "AVISO")
            Return
        End If

        SendFile(vm.ExportarParaExcel, "Planificacao.xlsx", InovarMais.Core.Shared.DownloadContentType.ExcelXlsx)
    End Sub

    Private Sub DefineAcesso()
        ' Gravar permission governs copying, saving and inline editing; PCriar governs adding and
        ' importing.
        btnRecuperar.Visible = confp.Gravar

        btnGravar.Visible = confp.Gravar
        btnAdicionar.Visible = confp.PCriar
        btnImportar.Visible = confp.PCriar

        Me.dgPlanificacao.ReadOnly = Not confp.Gravar
    End Sub

#Region "Get/set tag, get/set dto"

    ''' <summary>
    ''' Obtém o dto da row a partir do tag
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <returns></returns>
    Private Function DaTagDaRow(rowIndex As Integer) As InovarServices.DALDTOs.DTOPlanificacaoConteudos
        Return DaTagDaRow(Me.dgPlanificacao.Rows(rowIndex))
    End Function

    ''' <summary>
    ''' Obtém o dto da row a partir do tag
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns></returns>
    Private Function DaTagDaRow(row As DataGridViewRow) As InovarServices.DALDTOs.DTOPlanificacaoConteudos
        If IsNothing(row.Tag) Then Return Nothing
        ' The type must match exactly, so an empty Tag or any other type, a subclass included,
        ' gives Nothing.
        If row.Tag.GetType IsNot GetType(InovarServices.DALDTOs.DTOPlanificacaoConteudos) Then Return Nothing

        Return row.Tag
    End Function

    ''' <summary>
    ''' Cria um dto a partir de uma row (a partir do tag)
    ''' </summary>
    ''' <param name="rowIndex"></param>
    ''' <returns></returns>
    Private Function DaDTODaRow(rowIndex As Integer) As InovarServices.DALDTOs.DTOPlanificacaoConteudos
        Return DaDTODaRow(Me.dgPlanificacao.Rows(rowIndex))
    End Function

    ''' <summary>
    ''' Cria um dto a partir de uma row (a partir do tag)
    ''' </summary>
    ''' <param name="row"></param>
    ''' <returns></returns>
    Private Function DaDTODaRow(row As DataGridViewRow) As InovarServices.DALDTOs.DTOPlanificacaoConteudos
        ' The cell values go into a copy of the row's Tag, so the Tag keeps the values as they were
        ' before the edit. The texts are trimmed as the view model stores them, so the copy still
        ' matches its item when it becomes the Tag.
        Dim dto = DaTagDaRow(row).DeepClone()
        If IsNothing(dto) Then Return Nothing

        With row
            ' Order and total were checked by CellValidating before being committed, and they are
            ' assigned from the cell values by implicit conversion.
            dto.NumeroOrdem = .Cells(dgvNumOrdem.Index).Value
            dto.Conteudo = .Cells(dgvConteudo.Index).Value.ToString.Trim
            dto.SubConteudo = .Cells(dgvSubConteudo.Index).Value.ToString.Trim
            dto.TotalSumarios = .Cells(dgvTotalSumarios.Index).Value
        End With

        Return dto
    End Function


#End Region

    Private Sub chbUsarNosSumarios_CheckedChanged(sender As Object, e As EventArgs) Handles chbNaoUsarNosSumarios.CheckedChanged
        If IsNothing(vm) Then Return

        ' The checkbox means "do not use", so its value is inverted into the view model; with no
        ' view model yet the change is ignored.
        vm.UsarNosSumarios = Not chbNaoUsarNosSumarios.Checked
    End Sub
End Class
