' Lets a user edit the qualitative grades of one teaching level in a grid. PopulateForm loads the
' saved entries into Mencoes, importing them from the curriculum service when none were returned,
' and Fill builds one row per entry whose editors write straight into those objects. Validation in
' Erros reads Mencoes, while Save reads the grid rows' Tags, so both lists must stay in step on
' add and delete. PopulateForm must run before any edit, because it sets the level m and the scale
' flag that the interval checks use. A deletion is persisted at once, while every other change
' waits for btnGravar, which saves only when Erros is empty.
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web.Controller
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Style
Imports InovarServices
Imports InovarServices.GLOBAL_
Imports InovarServices.MencoesInstrumentosDeAvaliacao
Imports Gizmox.WebGUI.Forms

''' <summary>
''' Holds the state of one level at a time; each PopulateForm call replaces the entries, the scale
''' flag and the grid rows.
''' </summary>
Public Class JConfiguracoesAvaliacaoQualitativa

#Region "Variáveis Podem persistir na ViewState"

    ''' <summary>
    ''' Tracks edits to registered controls and drives the warning state of btnGravar, set up in the
    ''' Load handler.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty()
    ''' <summary>
    ''' Picks the scale GetGamasValidas returns, ForXtoY(0, 20) when True and ForXtoY(0, 100)
    ''' otherwise; set in PopulateForm from the level's Codigo.
    ''' </summary>
    Private escalaNotasZeroVinte As Boolean
    Private cbx As List(Of CheckBox) = New List(Of CheckBox)()
    Dim rbtFill As Boolean = False
    Private servicoUtil As UtilService = New UtilService()

    ''' <summary>
    ''' The level being edited, stored by PopulateForm and reused by the import, by Save and by the
    ''' reload after saving.
    ''' </summary>
    Dim m As ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino
    Public Property Mencoes As List(Of AvaliacaoQualitativa) = New List(Of AvaliacaoQualitativa)
#End Region

    Private Sub Fill(c As List(Of AvaliacaoQualitativa))
        'Limpar o grid.
        rbtFill = True
        ' Rows are rebuilt from scratch, so every editor is recreated and tied to the entries of
        ' the given list.
        Me.LVNotas.Items.Clear()
        cbx = New List(Of CheckBox)()
        For Each item As AvaliacaoQualitativa In c
            Me.LVNotas.Items.Add(CreateItem(item))
        Next


        Me.LVNotas.Update()
    End Sub

    ''' <summary>
    ''' Every editor is tagged with the same AvaliacaoQualitativa held in Mencoes, so edits write
    ''' straight into the objects that validation and Save read. SubItems are added in the column
    ''' order of LVNotas: delete, Menção, Descrição, Ordem, Positiva, Início, Fim.
    ''' </summary>
    Private Function CreateItem(c As AvaliacaoQualitativa) As Object
        Dim i = New ListViewItem()

        Dim newBtn = New Button() With {.Text = "x"}
        ' The button carries the row rather than the entry, so BtnDel_Click can hand the row to
        ' Apaga, which reads the entry from the row's Tag.
        newBtn.Tag = i
        newBtn.CustomTemplate = "BtApagarGridFlat_Style"

        i.SubItems.Add(newBtn)

        AddHandler newBtn.Click, AddressOf BtnDel_Click
        Styler.ForceApply(newBtn)

        'Menção
        Dim txtValor As New TextBox() With {.Text = c.Valor}
        ' Text is set in the initializer before the handler is attached, so building a row does
        ' not run the duplicate or range checks.
        AddHandler txtValor.TextChanged, AddressOf UpdateValor
        txtValor.Tag = c
        i.SubItems.Add(txtValor)
        dirtyWarning.AddControlsToHandlerWhenDirty(txtValor)

        'Descrição.
        Dim txtDescricao As New TextBox() With {.Text = c.Descricao}
        AddHandler txtDescricao.TextChanged, AddressOf UpdateDescricao
        txtDescricao.Tag = c
        i.SubItems.Add(txtDescricao)
        dirtyWarning.AddControlsToHandlerWhenDirty(txtDescricao)

        'Ordem
        Dim txtOrdem As New TextBox() With {.Text = c.Ordem}
        ' The validator is set in addition to UpdateOrdem, which still warns on any text that
        ' IsNumeric rejects.
        txtOrdem.Validator = Utils.PositiveIntegerComVazios
        txtOrdem.Tag = c
        i.SubItems.Add(txtOrdem)
        AddHandler txtOrdem.TextChanged, AddressOf UpdateOrdem
        dirtyWarning.AddControlsToHandlerWhenDirty(txtOrdem)


        ' Positiva
        Dim cbxPositiva As New CheckBox() With {.Checked = c.Positiva}
        cbxPositiva.CheckAlign = System.Drawing.ContentAlignment.MiddleCenter
        AddHandler cbxPositiva.CheckedChanged, AddressOf UpdatePostiva
        cbxPositiva.Tag = c
        i.SubItems.Add(cbxPositiva)
        dirtyWarning.AddControlsToHandlerWhenDirty(cbxPositiva)

        'Inicio
        Dim txtInicio = New TextBox With {.Text = c.Inicio}
        AddHandler txtInicio.TextChanged, AddressOf UpdateIncio
        txtInicio.Tag = c
        i.SubItems.Add(txtInicio)
        dirtyWarning.AddControlsToHandlerWhenDirty(txtInicio)

        'Fim
        Dim txtFim = New TextBox With {.Text = c.Fim}
        AddHandler txtFim.TextChanged, AddressOf UpdateFim
        txtFim.Tag = c
        i.SubItems.Add(txtFim)
        dirtyWarning.AddControlsToHandlerWhenDirty(txtFim)

        ' Save and Apaga read the entry back from this Tag.
        i.Tag = c
        Return i
    End Function

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        ' New entries go after the highest existing order: with orders 1, 2 and 5 the new one gets
        ' 6; an empty list starts at 1.
        Dim maxOrdemDaLista As Integer = If(Mencoes.Count <> 0, Mencoes.Max(Function(x) x.Ordem) + 1, 1)
        Dim n As New AvaliacaoQualitativa() With {
            .Descricao = "",
            .Valor = "",
            .Positiva = False,
            .Inicio = "",
            .Fim = "",
            .Ordem = maxOrdemDaLista
        }
        ' The row and the entry are added together, since validation reads Mencoes and Save reads
        ' the grid. The blank Menção and Descrição make Erros report empty fields until they are
        ' filled.
        Me.LVNotas.Items.Add(CreateItem(n))
        Mencoes.Add(n)
        SetSaveControlToEditMode()
    End Sub

    Sub UpdateDescricao(sender As Object, e As EventArgs)
        Dim tbx = TryCast(sender, TextBox)
        Dim m = TryCast(tbx.Tag, AvaliacaoQualitativa)
        Dim newValor As String = tbx.Text
        ' The match ignores case and skips the edited entry. A clash resets the box to the stored text.
        If (Mencoes.Where(Function(x) x IsNot m AndAlso x.Descricao.ToLower() = newValor.ToLower()).Count > 0) Then
            MyMsg.W("Descrição já em uso")
            tbx.Text = m.Descricao
        Else
            m.Descricao = newValor
        End If

    End Sub
    Sub UpdateValor(sender As Object, e As EventArgs)
        Dim tbx = TryCast(sender, TextBox)
        Dim m = TryCast(tbx.Tag, AvaliacaoQualitativa)
        Dim newValor As String = tbx.Text
        ' Same check as UpdateDescricao: case-insensitive and skipping the entry being edited.
        If (Mencoes.Where(Function(x) x IsNot m AndAlso x.Valor.ToLower() = newValor.ToLower()).Count > 0) Then
            MyMsg.W("Menção já em uso")
            tbx.Text = m.Valor
        Else
            m.Valor = newValor
        End If

    End Sub

    Sub UpdateOrdem(sender As Object, e As EventArgs)
        Dim tbx = TryCast(sender, TextBox)
        Dim m = TryCast(tbx.Tag, AvaliacaoQualitativa)
        Dim newOrdem As String = tbx.Text

        ' An empty box fails IsNumeric too, so clearing it warns and keeps the previous Ordem.
        ' Accepted text goes through CInt, which rounds a decimal such as "2.7" to 3.
        If Not (IsNumeric(newOrdem)) Then
            MyMsg.W("A campo ordem tem que ser numérico.")
        Else
            m.Ordem = CInt(newOrdem)
        End If
    End Sub

    Sub UpdatePostiva(sender As Object, e As EventArgs)
        Dim cbx = TryCast(sender, CheckBox)
        Dim m = TryCast(cbx.Tag, AvaliacaoQualitativa)
        Dim isChecked As Boolean = cbx.Checked
        ' Positiva has no constraint, so the checkbox state is copied as is.
        m.Positiva = isChecked

    End Sub

    Sub UpdateIncio(sender As Object, e As EventArgs)
        Dim tbx = TryCast(sender, TextBox)
        Dim m = TryCast(tbx.Tag, AvaliacaoQualitativa)
        Dim newValor As String = tbx.Text
        If (newValor <> "") Then
            ' Input is matched against the scale values as text, so "05" or " 5" is rejected and
            ' "5" is accepted. A rejected value empties the box, and an empty box empties Inicio.
            If Not (GetGamasValidas().Contains(newValor) AndAlso IsNumeric(newValor)) Then
                MyMsg.W("Use valores {0} ".FormatWith(DescricaoGamaValida()))
                tbx.Text = ""
                Exit Sub
            Else
                m.Inicio = newValor
            End If
        Else
            m.Inicio = ""
        End If

    End Sub

    Sub UpdateFim(sender As Object, e As EventArgs)
        Dim tbx = TryCast(sender, TextBox)
        Dim m = TryCast(tbx.Tag, AvaliacaoQualitativa)
        Dim newValor As String = tbx.Text

        If (newValor <> "") Then
            ' Same rule as UpdateIncio: the text must equal a scale value, and an empty box empties
            ' Fim.
            If Not (GetGamasValidas().Contains(newValor) AndAlso IsNumeric(newValor)) Then
                MyMsg.W("Use valores {0} ".FormatWith(DescricaoGamaValida()))
                tbx.Text = ""
                Exit Sub
            Else

                m.Fim = newValor
            End If
        Else
            m.Fim = ""
        End If

    End Sub

    Private Function GetImportaDados() As List(Of AvaliacaoQualitativa)
        Me.Cursor = Cursors.WaitCursor
        Dim d As New List(Of AvaliacaoQualitativa)
        Dim s = New InovarServices.EnsinoBasico.CurriculosService
        ' The session value fetched here is not used by the rest of this method.
        SessionHelper.GetFromSession()

        ' Reads the school from the application state and asks for the grades of the levels
        ' matching m.
        Dim avaliacoesQualitativas = s.DaListaNotasAvaliacaoQualitativa(ApplicationHelper.GetFromApplication().Escola.ID, Me.m.NiveisMisicorrespondentes, True, False)

        Dim allNivelsTipoAvaliacao = avaliacoesQualitativas
        ' Entries are rebuilt in Ordem order with Descricao, Ordem, Positiva and Valor. Inicio and
        ' Fim are not copied, so they keep the type's defaults until the user fills them.
        For Each t In allNivelsTipoAvaliacao.OrderBy(Function(x) x.Ordem)
            Dim ptr = New AvaliacaoQualitativa() With {
                .Descricao = t.Descricao,
                .Ordem = t.Ordem,
                .Positiva = t.NotaPositiva,
                .Valor = t.Valor
                }
            d.Add(ptr)
        Next

        Me.Cursor = Cursors.Default
        Return d
    End Function

    Private Function AtualizaListaDeMencoesParaAsDoCursoSeNaoExistirem() As Boolean
        ' The import runs only when Get returned Nothing. The result is True whenever Mencoes has
        ' entries, imported or not, and PopulateForm uses it as the edit-mode flag.
        If Mencoes Is Nothing Then Mencoes = GetImportaDados()
        Return (Mencoes.Count > 0)
    End Function

    Sub PopulateForm(m As ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino)
        Me.m = m
        ' Warnings are off while the grid is rebuilt, so loading rows is not taken as a user edit;
        ' they are turned back on after Fill.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Mencoes = MencoesInstrumentosDeAvaliacao.Get(m)
        ' The scale flag is True when m's Codigo appears in NiveisQueUsamNotasZeroVinte.
        escalaNotasZeroVinte = ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino.NiveisQueUsamNotasZeroVinte.Where(Function(x) x.Codigo = m.Codigo).Count > 0
        Dim encheDadosDeArranques = AtualizaListaDeMencoesParaAsDoCursoSeNaoExistirem()
        Fill(Mencoes)
        dirtyWarning.SetWarningsToEnableTo(True)
        dirtyWarning.IsInEditMode = encheDadosDeArranques
    End Sub
    ''' <summary>
    ''' Fixed title, the same for every level.
    ''' </summary>
    Public ReadOnly Property Item As String
        Get
            Return "Instrumentos de avaliação"
        End Get
    End Property

    Sub Save()
        Dim c As New List(Of AvaliacaoQualitativa)()
        For Each linha As Gizmox.WebGUI.Forms.ListViewItem In LVNotas.Items

            Dim m = TryCast(linha.Tag, AvaliacaoQualitativa)
            ' Rows with an empty Menção are left out of the saved list.
            If (m.Valor <> "") Then
                c.Add(m)
            End If

        Next
        ' The save is stamped with the session user's name and the caller's IP.
        MencoesInstrumentosDeAvaliacao.Save(c, Me.m, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
        ' Reloading rebuilds the grid from storage and resets the dirty tracking to the saved
        ' state.
        PopulateForm(Me.m)
    End Sub

    Private Function GetCellText(ano As String, turma As String) As String
        Dim res As String = ""
        ' The first branch upper-cases before matching, so "2º ano" with turma "B" gives "1º Ciclo
        ' B". Replace is case-sensitive, so "7º ano" with "C" gives "7º  C" with two spaces, while
        ' "7º Ano" keeps "Ano".
        If (ano.ToUpper().IsIn({"1º ANO", "2º ANO", "3º ANO", "4º ANO"})) Then
            res = "1º Ciclo " & turma
        Else
            res = ano.Replace("ano", "") & " " & turma
        End If

        Return res
    End Function

    Private Sub MenuTurmasConfiguracoesImpressoes_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Registers the form's controls for dirty tracking and makes btnGravar the control that
        ' shows the warning.
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
        dirtyWarning.SetWarningControl(Me.btnGravar, True)
    End Sub

    Sub SetSaveControlToEditMode()
        dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub BtnDel_Click(sender As Object, e As EventArgs)
        Dim btn = TryCast(sender, Button)
        If btn IsNot Nothing Then
            Dim li = TryCast(btn.Tag, ListViewItem)
            ' The row goes to Apaga only if the user confirms.
            MyMsg.YN("Deseja apagar a menção selecionada?", AddressOf Apaga, li)
        End If
    End Sub

    Private Sub Apaga(i As ListViewItem)
        Dim m = TryCast(i.Tag, AvaliacaoQualitativa)
        Mencoes.Remove(m)
        ' The entry is deleted from storage immediately, unlike other edits, which wait for Save.
        MencoesInstrumentosDeAvaliacao.Delete(m)
        ' The row is removed as well as the entry, so Save and validation stay in step.
        Me.LVNotas.Items.Remove(i)
        Me.LVNotas.Update()
        SetSaveControlToEditMode()
    End Sub

    Private Sub rbtSim_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If (Not rbtFill) Then

        End If
    End Sub

    Private Sub rbtNao_CheckedChanged(sender As Object, e As EventArgs)
        If Not rbtFill Then

        End If

    End Sub

    Public ReadOnly Property Erros As List(Of String)
        Get
            Dim listaErros As New List(Of String)

            'Verificar se não tem campos vazios.
            If (MencoesVazias()) Then
                listaErros.Add("-Menções vazias")
            End If
            If (DescricoesVazias()) Then
                listaErros.Add("-Descrições vazias")
            End If

            'Verifica se temos duplicados.
            If (MencoesRepetidas().Count > 0) Then
                listaErros.Add("-Menções que estão duplicadas")
            End If
            If (DescricoesRepetidas().Count > 0) Then
                listaErros.Add("-Descrições que estão duplicadas")
            End If

            'Verifica se os intervalos não se tocam
            If (VerificaIntervalosVazios()) Then
                listaErros.Add("-Intervalos vazios")
            End If
            If (GamasRepetidas().Count > 0) Then
                listaErros.Add("-Intervalos que se intersetam.")
            End If

            'Verificar se todos estão dentro do alcance.
            If (GamasComBuracos()) Then
                listaErros.Add("-Os intervalos não estão a ocupar toda a escala. {0}".FormatWith(DescricaoGamaValida()))
            ElseIf (GamasInvalidas().Count > 0) Then
                listaErros.Add("-Intervalos inválidos.")
            End If
            Return listaErros
        End Get
    End Property

    Private Function GetGamasValidas() As List(Of String)
        If Not escalaNotasZeroVinte Then
            Return servicoUtil.ForXtoY(0, 100).Select(Function(x) x.ToString()).ToList()
        Else
            Return servicoUtil.ForXtoY(0, 20).Select(Function(x) x.ToString()).ToList()
        End If

    End Function

    Private Function GetGamasConfiguradas() As List(Of String)
        Dim gamas As New List(Of String)
        ' Only entries with both bounds set add coverage; a single-value grade such as 20–20 covers
        ' 20.
        Mencoes.Where(Function(x) x.Inicio <> "" AndAlso x.Fim <> "").ForEach(Sub(r) gamas.AddRange(servicoUtil.ForXtoY(r.Inicio, r.Fim).Select(Function(x) x.ToString())))
        Return gamas
    End Function

    Private Function DescricaoGamaValida() As String
        Dim l = GetGamasValidas()
        ' Shows the first and last scale values in the warnings and in the coverage error.
        Return " {0} - {1} ".FormatWith(l.First, l.Item(l.Count - 1))
    End Function


    Private Function GamasRepetidas() As List(Of String)
        Dim r As New List(Of String)
        Dim gamas = New List(Of Integer)

        ' Ranges include both ends, so 0–10 and 10–20 share 10 and count as intersecting, while
        ' 0–9 and 10–20 do not. Entries whose start equals their end, or with an empty bound, are skipped here.
        For Each men In Mencoes.Where(Function(x) x.Inicio <> x.Fim AndAlso x.Inicio <> "" AndAlso x.Fim <> "")
            Dim start As Integer = men.Inicio
            Dim [end] As Integer = men.Fim
            ' The bounds are converted from text to Integer. When the start exceeds the end, the
            ' loop adds nothing.
            For numero = start To [end]
                gamas.Add(numero)
            Next
        Next

        ' Contar quantas vezes cada número aparece na gama
        Dim contagem = gamas.GroupBy(Function(h) h, Function(Descricao, c) New With {.Descricao = Descricao, .Ocurrencias = c.Count()})

        'Verificar se há números repetidos
        If (contagem.Where(Function(x) x.Ocurrencias > 1).Count() > 0) Then
            r.Add("Os intervalos das menções não se podem intersetar.")
        End If
        Return r

    End Function

    Private Function GamasInvalidas() As List(Of String)
        Dim r As New List(Of String)
        Dim gamasCadastradas = New List(Of String)
        Dim gamasValidas = GetGamasValidas()
        ' gamasCadastradas keeps growing across entries, so once one entry leaves the scale, that
        ' entry and every later one add a message; Erros only needs the count. With a 0–20 scale,
        ' 15–25 adds "21" to "25", which Except finds outside the scale.
        For Each men In Mencoes.Where(Function(x) x.Inicio <> "" AndAlso x.Fim <> "")
            Dim start As Integer = men.Inicio
            Dim [end] As Integer = men.Fim
            For numero = start To [end]
                gamasCadastradas.Add(numero.ToString())
            Next

            If (gamasCadastradas.Except(gamasValidas).Count > 0) Then
                r.Add("Os intervalos inválidos.")
            End If

        Next
        Return r

    End Function

    Private Function GamasComBuracos() As Boolean

        ' True when some scale value is not covered by any complete range: with a 0–20 scale and
        ' ranges 0–9 and 11–20, 10 is missing.
        Return GetGamasValidas().Except(GetGamasConfiguradas()).Count > 0

    End Function

    Private Function MencoesRepetidas() As List(Of String)
        Dim r As New List(Of String)
        ' Grouping ignores case but not spaces: "Bom" and "bom" return "bom" once, while "Bom "
        ' stays separate.
        Dim repetidas = Mencoes.GroupBy(Function(men) men.Valor.ToLower(),
                                    Function(Valor, c) New With {.Valor = Valor, .Ocurrencias = c.Count()}) _
                                    .Where(Function(x) x.Ocurrencias > 1)
        repetidas.ForEach(Sub(x) r.Add(x.Valor))
        Return r
    End Function

    Private Function MencoesVazias() As Boolean
        ' Whitespace-only values count as empty here, so a Menção of " " blocks saving.
        Return Mencoes.Where(Function(x) x.Valor.Trim = "").Count > 0
    End Function

    Private Function DescricoesVazias() As Boolean
        Return Mencoes.Where(Function(x) x.Descricao.Trim = "").Count > 0
    End Function

    ''' <summary>
    ''' Returns every whole number from Inicio to Fim inclusive, such as 3, 4 and 5 for 3–5, or an
    ''' empty list when Inicio is greater; both bounds must hold numeric text.
    ''' </summary>
    Private Function DaGamaDeNumerosDaMensao(m As AvaliacaoQualitativa) As List(Of Integer)
        Dim r As New List(Of Integer)
        Dim start As Integer = m.Inicio
        Dim [end] As Integer = m.Fim
        For numero = start To [end]
            r.Add(numero)
        Next
        Return r
    End Function

    Private Function DescricoesRepetidas() As List(Of String)
        Dim r As New List(Of String)
        ' Same grouping rule as MencoesRepetidas, applied to Descricao.
        Dim repetidas = Mencoes.GroupBy(Function(men) men.Descricao.ToLower(),
                                    Function(Descricao, c) New With {.Descricao = Descricao, .Ocurrencias = c.Count()}) _
                                    .Where(Function(x) x.Ocurrencias > 1)
        repetidas.ForEach(Sub(x) r.Add(x.Descricao))
        Return r
    End Function

    Private Function VerificaIntervalosVazios() As Boolean
        ' OrElse short-circuits, so a Nothing bound is caught before Trim is called on it.
        Dim l = Mencoes.Where(Function(x) x.Inicio Is Nothing OrElse x.Fim Is Nothing OrElse x.Inicio.Trim() = "" OrElse x.Fim.Trim() = "")
        Return l.Count() > 0
    End Function


    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        ' Any error blocks the save, and every message is shown on its own line under the heading.
        If Erros.Count > 0 Then
            MyMsg.W("Para poder aplicar a configuração, verifique e corrija as situações seguintes:" & vbNewLine & String.Join(vbNewLine, Erros))
        Else
            Save()
        End If

    End Sub
End Class
