' A user control for the current school year's assessment instruments. It shows them in a list
' view, one row per instrument, with a name text box, one checkbox per teaching level and a delete
' button. There is also a "C" button per level that opens that level's mention configuration.
' PopulateForm builds the view model from the session, rebuilds the columns and rows, and loads
' the "may change previous periods" setting. Checkbox and radio changes are saved at once. Name
' edits stay in the text boxes until Gravar, which pushes them into the view model, saves, and
' updates renamed descriptions in a background task.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.Style

Public Class CriarEditarInstrumntosDeAvaliacao
    Inherits InovarMais.Core.Web.UserControlBase
    Implements InovarServices.IConfigureAccess

    Friend Const MENU_NAME As String = "Instrumentos de Avaliação"

    ''' <summary>
    ''' Width of each level column. AdicionaColunas uses it both to size the level columns and to
    ''' place the "C" buttons.
    ''' </summary>
    Private Const DEFAULTCHECKBOXCOLLUMNWITH As Integer = 81
    Private Const DEFAULTSCROOLCOLLUMNWITH As Integer = 18

    ''' <summary>
    ''' Flags btnGravar when a tracked control changes. PopulateForm turns it off while filling, so
    ''' programmatic values don't count as edits.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty

    ''' <summary>
    ''' False while PreenchePermicoesUtilizacao sets the radio buttons, so their CheckedChanged
    ''' handlers don't save during loading.
    ''' </summary>
    Private Filled As Boolean = False
    Private utilizacao As InovarServices.UtilizacaoInstrumentosDeAvaliacao.Utilizacao
    ''' <summary>
    ''' Codes of instruments whose typed name differed from the model name at the last
    ''' RefrescaLimpaVazios. Gravar sends only these to the background description update.
    ''' </summary>
    Private ItemsAlterados As New List(Of Integer)

    ''' <summary>
    ''' Top of the "C" buttons: 8 pixels below the header panel, set in PopulateForm.
    ''' </summary>
    Private btnMargin As Integer
    Private vm As CriarEditarInstrumentoDeAvaliacaoVM

    Public ReadOnly Property Grupo As String Implements InovarServices.IConfigureAccess.Grupo
        Get
            Return MenuCursos.MENU_NAME
        End Get
    End Property

    Public ReadOnly Property NomeDescritivo As String Implements InovarServices.IConfigureAccess.NomeDescritivo
        Get
            Return MENU_NAME
        End Get
    End Property

    Private Sub CriarEditarInstrumntosDeAvaliacao_Load(sender As Object, e As EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(pnlwrap)
    End Sub

    Public Sub PopulateForm()
        Dim sh As SessionHelper = SessionHelper.GetFromSession

        vm = New CriarEditarInstrumentoDeAvaliacaoVM(sh.AnoLectivo.Inteiro, sh.User.Nome, Me.GetCallerIP)

        ' Warnings stay off until the end of the fill, and the Gravar button's template is reset
        ' to its original look.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        btnMargin = pnlHeader.Height + 8
        lvInstrumentosDeAvaliacao.Clear()

        AdicionaColunas()

        For Each i In vm.GetInstrumentos()
            AddItem(i)
        Next

        PreenchePermicoesUtilizacao(sh.AnoLectivo.Inteiro)

        ' Only administrators and services users may copy from the previous year.
        btnCopiarAnoLetivoAnterior.Visible = sh.User.E_Administrador OrElse sh.User.E_Servicos

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    ''' <summary>
    ''' The text column takes whatever width the level columns leave. For example, with 3 levels and
    ''' an 800-pixel list, the levels need 3*81+18 = 261, and the text column gets 800-(261+25) =
    ''' 514.
    ''' </summary>
    Private Sub AdicionaColunas()
        Dim niveisDeEnsino = InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.GetListNiveisDeEnsino(SessionHelper.GetFromSession.AnoLectivo.Inteiro)

        Dim AvailableSpace As Integer = lvInstrumentosDeAvaliacao.Width
        Dim larguraColunasNiveis = (niveisDeEnsino.Count * DEFAULTCHECKBOXCOLLUMNWITH) + DEFAULTSCROOLCOLLUMNWITH
        Dim textBoxWidht = AvailableSpace - (larguraColunasNiveis + 25)
        lvInstrumentosDeAvaliacao.Columns.Clear()
        ' The "C" buttons of the previous fill go with its columns.
        For Each b In Controls.OfType(Of Button).Where(Function(x) TypeOf x.Tag Is InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino).ToList()
            Controls.Remove(b)
        Next
        lvInstrumentosDeAvaliacao.Columns.Add(New ColumnHeader With {.Type = ListViewColumnType.Text, .Width = textBoxWidht, .Text = "Instrumento"})
        Dim howManyGrups = 1
        For Each nivel In niveisDeEnsino
            lvInstrumentosDeAvaliacao.Columns.Add(New ColumnHeader With {.Type = ListViewColumnType.Text, .Width = DEFAULTCHECKBOXCOLLUMNWITH, .Text = nivel.Descricao, .TextAlign = HorizontalAlignment.Left, .Tag = nivel})

            ' Each "C" button ends up 16 pixels left of its level column's right edge. For the
            ' first level in the 514 example, that is Left+514+81-16 = Left+579.
            Dim BTLeft = lvInstrumentosDeAvaliacao.Left + textBoxWidht + (howManyGrups * DEFAULTCHECKBOXCOLLUMNWITH) - 16
            Dim btConfigurar As New Button With {.Text = "C", .Width = 20, .Height = 20, .CustomTemplate = "BtConfigurar_Style"}
            ToolTip1.SetToolTip(btConfigurar, "Configurar menções")
            btConfigurar.Left = BTLeft
            btConfigurar.Top = btnMargin
            btConfigurar.Tag = nivel
            btConfigurar.BackColor = Color.FromArgb(229, 229, 229)
            AddHandler btConfigurar.Click, AddressOf Me.ConfigurarMencoes
            Controls.Add(btConfigurar)
            btConfigurar.BringToFront()
            btConfigurar.ForceApply()
            howManyGrups += 1
        Next
        ' The last, 25-pixel column holds each row's delete button.
        lvInstrumentosDeAvaliacao.Columns.Add(New ColumnHeader With {.Type = ListViewColumnType.Text, .Width = 25, .Text = "", .TextAlign = HorizontalAlignment.Center})
    End Sub

    ''' <summary>
    ''' Builds one row. Sub-item 0 is the name text box, then one checkbox per level in
    ''' GetListNiveisDeEnsino order, then the delete button. RefrescaLimpaVazios relies on the text
    ''' box being sub-item 0.
    ''' </summary>
    Private Sub AddItem(i As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
        Dim lvi = New ListViewItem
        ' Instruments flagged Inovar get a read-only name. Instruments already in use, per
        ' CanRemoveInstrumento, get a disabled name box.
        Dim newTextBox = New TextBox With {.Text = i.Nome, .ReadOnly = i.Inovar, .BorderStyle = BorderStyle.None, .Tag = i}

        If vm.CanRemoveInstrumento(i).Any Then
            newTextBox.Enabled = False
        End If

        dirtyWarning.AddControlsToHandlerWhenDirty(newTextBox)

        AddHandler newTextBox.Click, AddressOf SelecionaTexto
        AddHandler newTextBox.TextChanged, AddressOf ValidaTexto
        lvi.SubItems.Add(newTextBox)

        For Each l In InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.GetListNiveisDeEnsino(SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            Dim chk = i.Aplicavel.Contains(l.Codigo)
            Dim newCheck = New CheckBox With {.Checked = chk, .BackColor = Color.Transparent, .BorderStyle = BorderStyle.None, .CheckAlign = ContentAlignment.MiddleCenter}
            ' The tag carries both the instrument and the level, so CheckedChanged knows which
            ' Aplicavel code to add or remove.
            newCheck.Tag = New TagHelper With {.Instrumento = i, .Nivel = l}
            AddHandler newCheck.CheckedChanged, AddressOf CheckedChanged
            lvi.SubItems.Add(newCheck)
        Next

        Dim nBt As New Button
        ' The delete button's tag is the row, so ConfirmaApagar can reach the instrument and Apaga
        ' can remove that row.
        nBt.Tag = lvi
        nBt.CustomTemplate = "BtApagarGridFlat_Style"
        nBt.Visible = Not i.Inovar
        nBt.ForceApply()
        nBt.Enabled = Not i.Inovar
        nBt.Visible = Not i.Inovar

        AddHandler nBt.Click, AddressOf ConfirmaApagar
        lvi.SubItems.Add(nBt)

        lvi.Tag = i
        lvInstrumentosDeAvaliacao.Items.Add(lvi)

        If vm.CanRemoveInstrumento(i).Any Then
            newTextBox.Enabled = False
        End If
    End Sub

    Private Sub PreenchePermicoesUtilizacao(ByVal anoLetivo As Integer)
        Filled = False
        utilizacao = InovarServices.UtilizacaoInstrumentosDeAvaliacao.Get(anoLetivo)

        ' With no stored setting, it defaults to not allowing changes to previous periods, so
        ' rbtNao is checked.
        If utilizacao Is Nothing Then
            utilizacao = New InovarServices.UtilizacaoInstrumentosDeAvaliacao.Utilizacao With {.PodeAlterarPeriodosAnteriores = False}
        End If

        If utilizacao.PodeAlterarPeriodosAnteriores Then
            rbtSim.Checked = utilizacao.PodeAlterarPeriodosAnteriores
        Else
            rbtNao.Checked = Not utilizacao.PodeAlterarPeriodosAnteriores
        End If

        Filled = True
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' Copies the typed names into the view model and drops empty rows before saving. It also
        ' refills ItemsAlterados, which the filter below reads.
        RefrescaLimpaVazios()

        Dim instrumentos = vm.GetInstrumentos
        vm.Save()

        Dim anoLectivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro
        Dim instrumentosAtualizar = instrumentos.Where(Function(x) ItemsAlterados.Contains(x.CodigoInstrumento)).ToList

        Dim parameter = New Tuple(Of List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento), Integer)(instrumentosAtualizar, anoLectivo)

        ' The description update runs in the background with the renamed instruments and the
        ' school year packed in a tuple, so Gravar doesn't wait for it.
        Dim t = New ASyncTask(300, "", Nothing)
        t.Run(AddressOf AtualizaDescricaoInstrumentos, parameter)
    End Sub

    ''' <summary>
    ''' For each renamed instrument, it writes the new name into the evaluation criteria and into
    ''' the markings for that year.
    ''' </summary>
    Private Sub AtualizaDescricaoInstrumentos(data As Tuple(Of List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento), Integer))
        Dim instrumentos = data.Item1
        Dim anoletivo As Integer = data.Item2

        For Each i In instrumentos
            InovarServices.Semestres.Criterios.Service.AlteraDescricaoInstrumentoNosCriterios(i.CodigoInstrumento, i.Nome, anoletivo)
            InovarServices.InstrumentosDeAvaliacao.AtualizaDescricaoInstrumentoNaMarcacao(i.CodigoInstrumento, i.Nome, anoletivo)
        Next
    End Sub

    Private Sub rbtNao_CheckedChanged(sender As Object, e As EventArgs) Handles rbtNao.CheckedChanged
        If Filled Then
            utilizacao.PodeAlterarPeriodosAnteriores = Not rbtNao.Checked
            InovarServices.UtilizacaoInstrumentosDeAvaliacao.Save(utilizacao, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
        End If
    End Sub

    Private Sub rbtSim_CheckedChanged(sender As Object, e As EventArgs) Handles rbtSim.CheckedChanged
        If Filled Then
            utilizacao.PodeAlterarPeriodosAnteriores = rbtSim.Checked
            InovarServices.UtilizacaoInstrumentosDeAvaliacao.Save(utilizacao, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
        End If
    End Sub


    ''' <summary>
    ''' Deletion is refused in two cases: if the view model reports uses (listed as teacher, class
    ''' and subject), or if the criteria service says the instrument's code is used in the criteria.
    ''' Only after both checks pass does it ask for confirmation, then Apaga runs with the row.
    ''' </summary>
    Private Sub ConfirmaApagar(sender As Object, e As EventArgs)
        Dim bt = TryCast(sender, Button)
        If bt IsNot Nothing Then
            'validar se pode apagar
            Dim i = TryCast(bt.Tag, ListViewItem)
            Dim instrumento = TryCast(i.Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
            Dim instrumentosUsados As List(Of InovarServices.ModelosDeInstrumentosDeAvaliacao.InstrumentosUsados) = vm.CanRemoveInstrumento(instrumento)
            If instrumentosUsados.Any Then
                'neste caso não pode apagar
                'dar a lista dos sítios onde foi usado
                Dim msg As String = "O instrumento de avaliação escolhido está em uso, pelo que não pode ser removido : " + vbNewLine + vbNewLine

                Dim ut = String.Join(vbNewLine, instrumentosUsados.Select(Function(x) "{0} , no {1}  a {2} ".FormatWith(x.Professor, x.Turma, x.Disciplina)))

                MyMsg.Print(msg + ut)
                Exit Sub
            End If

            If InovarServices.Semestres.Criterios.Service.InstrumentoEmUso(instrumento.CodigoInstrumento.ToString, SessionHelper.GetFromSession.AnoLectivo.Inteiro) Then
                MyMsg.W("O instrumento de avaliação escolhido encontra-se em uso nos critérios de avaliação, pelo qual não pode ser apagado.")
                Exit Sub
            End If


            MyMsg.YN("Deseja apagar o instrumento selecionado ? ",
                       AddressOf Apaga,
                       i)
        End If
    End Sub
    ''' <summary>
    ''' The service deletes the instrument at once; only its row leaves the list, so names typed
    ''' in other rows stay on screen until Gravar.
    ''' </summary>
    Private Sub Apaga(i As ListViewItem)
        Dim ls = TryCast(i.Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
        vm.RemoveInstrumento(ls)
        lvInstrumentosDeAvaliacao.Items.Remove(i)
        lvInstrumentosDeAvaliacao.Update()
    End Sub

    Private Sub ValidaTexto(sender As Object, e As EventArgs)
        Dim tb = TryCast(sender, TextBox)
        If tb IsNot Nothing Then
            Dim proprio = TryCast(tb.Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)
            ' The comparison ignores case and skips the instrument's own code. It checks against
            ' the names held by the view model, not the unsaved text of other rows. A match clears
            ' the box and warns the user.
            Dim instrumentos = vm.GetInstrumentos().Where(Function(x) x.Nome.ToLower = tb.Text.ToLower AndAlso (proprio Is Nothing OrElse x.CodigoInstrumento <> proprio.CodigoInstrumento)).Count
            If instrumentos > 0 Then
                tb.Text = ""
                MyMsg.W("Já existe um instrumento de avaliação com o mesmo nome.")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks every row and compares the text box with the instrument's name, recording changed
    ''' codes. An empty name removes the instrument, but only if it isn't in use. Any other name,
    ''' including an empty one on an instrument in use, is written back to the model and the view
    ''' model. Rows are removed after the loop, because the Items collection is being enumerated.
    ''' </summary>
    Private Sub RefrescaLimpaVazios()
        Dim toRemove As New List(Of ListViewItem)
        ItemsAlterados.Clear()

        For Each l As ListViewItem In lvInstrumentosDeAvaliacao.Items
            Dim tmp = TryCast(l.SubItems.Item(0), ListViewItem.ListViewSubControlItem).Control
            Dim name As String = TryCast(tmp, TextBox).Text

            Dim i = TryCast(l.Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento)

            If i.Nome <> name Then
                ItemsAlterados.Add(i.CodigoInstrumento)
            End If

            If name = "" AndAlso Not vm.CanRemoveInstrumento(i).Any Then
                vm.RemoveInstrumento(i)
                toRemove.Add(l)
            Else
                i.Nome = name
                vm.RenameInstrumento(i.CodigoInstrumento, name)
            End If
        Next

        toRemove.ForEach(Sub(x) lvInstrumentosDeAvaliacao.Items.Remove(x))
    End Sub

    Private Sub ConfigurarMencoes(sender As Object, e As EventArgs)
        ' The level comes from the tag set in AdicionaColunas, and the configuration opens as a
        ' modal dialog for that level.
        Dim nivel As InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino = TryCast(TryCast(sender, Button).Tag, InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino)
        Dim configuracoesAvaliacaoQualitativa As New JConfiguracoesAvaliacaoQualitativa
        configuracoesAvaliacaoQualitativa.PopulateForm(nivel)
        configuracoesAvaliacaoQualitativa.ShowDialog()
    End Sub

    Private Sub SelecionaTexto(sender As Object, e As EventArgs)
        Dim tx = TryCast(sender, TextBox)
        If tx IsNot Nothing Then
            If Not tx.ReadOnly Then tx.SelectAll()
        End If
    End Sub

    Private Sub btnAdicionar_Click(sender As Object, e As EventArgs) Handles btnAdicionar.Click
        ' Flushes pending name edits first, then adds an unnamed instrument applicable to every
        ' distinct level code. AddItem appends the row, so it is then moved to the top.
        RefrescaLimpaVazios()

        AddItem(vm.AddInstrumentos("", True, False, InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.GetListNiveisDeEnsino(SessionHelper.GetFromSession.AnoLectivo.Inteiro).Distinct(Of Integer)(Function(x) x.Codigo).ToList))

        lvInstrumentosDeAvaliacao.MoveItem(lvInstrumentosDeAvaliacao.Items.Count - 1, 0)
    End Sub

    Private Sub CheckedChanged(sender As Object, e As EventArgs)
        Dim c = TryCast(sender, CheckBox)
        If c IsNot Nothing Then
            Dim help = TryCast(c.Tag, TagHelper)
            If help IsNot Nothing Then
                ' The change goes into the instrument's Aplicavel list and is saved immediately,
                ' without waiting for Gravar.
                If c.Checked Then
                    help.Instrumento.Aplicavel.Add(help.Nivel.Codigo)
                Else
                    help.Instrumento.Aplicavel.Remove(help.Nivel.Codigo)
                End If

                vm.UpdateInstrumento(help.Instrumento)
                vm.Save()
            End If
        End If
    End Sub

    Private Class TagHelper
        Public Property Instrumento As InovarServices.ModelosDeInstrumentosDeAvaliacao.Instrumento
        Public Property Nivel As InovarServices.ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino
    End Class

#Region "Copiar instrumentos do ano letivo anterior"

    ''' <summary>
    ''' Copying is offered only when the view model allows it, which the warning says means the
    ''' current year has no instruments yet. The actual copy runs only after the user confirms.
    ''' </summary>
    Private Sub CheckCopiarInstrumentosAnoLetivoAnterior()
        If Not vm.PodeCopiarInstrumentosAnoLetivoAnterior() Then
            MyMsg.W("Não é possível copiar os instrumentos de avaliação do ano letivo anterior, porque já existem instrumentos configurados para o ano letivo atual." & Environment.NewLine & _
                    "Para o fazer deverá eliminar os existentes.")
        Else
            MyMsg.YN("Esta operação vai copiar todos os instrumentos de avaliação do ano letivo anterior." & Environment.NewLine & _
                    "Deseja continuar?", "Aviso", AddressOf CopiarInstrumentosAnoLetivoAnterior)
        End If
    End Sub
    Private Sub CopiarInstrumentosAnoLetivoAnterior()

        ' After copying, the count drives the message, and PopulateForm rebuilds the columns, rows
        ' and settings from scratch.
        Dim registosCopiados = vm.CopiarInstrumentosAnoLetivoAnterior()
        Dim strMsg As String = ""
        If registosCopiados > 0 Then
            strMsg = String.Format("Instrumento(s) de avaliação copiado(s): {0}.", registosCopiados)
        Else
            strMsg = "Não existem instrumentos de avaliação a copiar."
        End If

        MyMsg.W(strMsg)
        PopulateForm()
    End Sub

    Private Sub btnCopiarAnoLetivoAnterior_Click(sender As Object, e As EventArgs) Handles btnCopiarAnoLetivoAnterior.Click
        CheckCopiarInstrumentosAnoLetivoAnterior()
    End Sub

#End Region

End Class
