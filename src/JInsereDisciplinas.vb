' A dialog for choosing disciplines to add to a course's curriculum matrix, optionally tagged with
' a category and subcategory. PopulateForm must run first. It stores the course key and internal
' code, loads the teaching-level flags that decide which category controls appear, fills the
' categories, caches the candidate disciplines and builds the checked list. The list is always
' rebuilt from that cache, filtered by the search box. The add, edit and remove actions change the
' bound DataTable in place. Saving validates the input, sends the checked rows to the service,
' raises EscolheuDisciplinas, detaches its handlers and closes the form.
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.MatrizCurricular.Curso
Imports InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO
Imports InovarMais.Core.Extensions.Enums
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Web.Extensions.UI.WarningOnDirty
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Extensions.StringExt
Imports InovarMais.Core.Web

Public Class JInsereDisciplinas

#Region "Events"

    ''' <summary>
    ''' Raised only after a successful save and before DisposeHandlers detaches the subscribers.
    ''' </summary>
    Public Event EscolheuDisciplinas()

#End Region

#Region "Variables"
    ''' <summary>
    ''' Filled by PopulateForm and read with the dictionary indexer, so it must contain the
    ''' Ensino_CEF key, and any level reached further down the checks, or a KeyNotFoundException is
    ''' thrown.
    ''' </summary>
    Private pNivelDaTurma As Dictionary(Of InovarServices.EnsinoBasico.NivelEnsino, Boolean)
    Private pPkCurso As Integer
    ''' <summary>
    ''' Internal course code from CurriculosService, used to look up the CEF categories and
    ''' subcategories.
    ''' </summary>
    Private codigoInternoCurso As Integer
    ''' <summary>
    ''' Cache of candidate disciplines loaded by PopulateForm; every search rebuilds the list from
    ''' it, and ApagaDisciplina removes deleted entries from it.
    ''' </summary>
    Private _ListaDisciplinas As New List(Of InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizCurso)

    ''' <summary>
    ''' Turned off while PopulateForm fills the controls, so loading data does not count as a user
    ''' change, and turned back on at the end.
    ''' </summary>
    Dim dirtyWarning As New WarningOnDirty

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Checks the levels in a fixed order (CEF, Formação, Profissional) and the first true flag
    ''' wins. Only CEF keeps the subcategory combo visible. With no matching level, the panel is
    ''' hidden and the form shrinks by the panel's height. Returns whether the panel is shown.
    ''' </summary>
    Private Function MostaComponentes() As Boolean
        cmbCategoria.Tag = -2

        If pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Ensino_CEF) Then
            lblCategoria.SetFormatText("Categoria")
            pnlCategoria.Visible = True
            Return True

        ElseIf pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Formacao) Then
            lblCategoria.SetFormatText("Formação")
            pnlCategoria.Visible = True
            lblSubCategoria.Visible = False
            cmbSubCategoria.Visible = False
            Return True

        ElseIf pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Ensino_Profissional) Then
            lblCategoria.SetFormatText("Componente")
            pnlCategoria.Visible = True
            lblSubCategoria.Visible = False
            cmbSubCategoria.Visible = False
            Return True
        Else
            pnlCategoria.Visible = False
            Me.Height -= pnlCategoria.Height
            Update()
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses the same level order as MostaComponentes, so the panel and its options always match.
    ''' With no matching level it leaves the combo empty, because the panel is already hidden.
    ''' </summary>
    Private Sub PreencheCategoria()
        Dim source As New Dictionary(Of Integer, String)
        If pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Ensino_CEF) Then
            source = GetSourceForCategoriaCEF()

        ElseIf pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Formacao) Then
            source = GetSourceForCategoriaAngola()

        ElseIf pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Ensino_Profissional) Then
            source = GetSourceForCategoriaProfissionalizante()
        Else
            Exit Sub
        End If

        ' Adds a blank entry under key -1. Sorting by key puts it before non-negative keys, e.g.
        ' {3,1} becomes -1,1,3. BtGravar rejects keys below 0, so the blank entry means "not
        ' chosen".
        source(-1) = ""

        cmbCategoria.SetDataSource(source.OrderBy(Function(x) x.Key).ToDataTable, "Key", "Value")
    End Sub

    Private Function GetSourceForCategoriaCEF() As Dictionary(Of Integer, String)
        Dim listaCategorias As Dictionary(Of InovarServices.EnsinoBasico.ComponenteCEF, List(Of String)) = New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout().DaListaCategoriasESubCategoriasCEF(codigoInternoCurso)
        ' COTR is left out of the selectable CEF categories.
        Dim listaCEFFiltrada = listaCategorias.Where(Function(x) x.Key <> InovarServices.EnsinoBasico.ComponenteCEF.COTR)
        ' Key is the enum's integer value and text is its description, so the selected key casts
        ' straight back to ComponenteCEF.
        Dim source As Dictionary(Of Integer, String) = listaCEFFiltrada.ToDictionary(Function(k) CInt(k.Key), Function(v) v.Key.GetDescription())
        Return source
    End Function

    Private Function GetSourceForCategoriaAngola() As Dictionary(Of Integer, String)
        Dim source As New Dictionary(Of Integer, String)
        ' Lists every member of the enum. Members sharing an integer value collapse into one
        ' entry, with the last description winning.
        For Each item As InovarServices.EnsinoBasico.ComponentAngola In [Enum].GetValues(GetType(InovarServices.EnsinoBasico.ComponentAngola))
            source(CInt(item)) = item.GetDescription
        Next
        Return source
    End Function

    Private Function GetSourceForCategoriaProfissionalizante() As Dictionary(Of Integer, String)
        Dim source As New Dictionary(Of Integer, String)
        For Each item As InovarServices.Acores.Profissionalizante.Enums.Componentes In [Enum].GetValues(GetType(InovarServices.Acores.Profissionalizante.Enums.Componentes))
            source(CInt(item)) = item.GetDescription
        Next

        Return source
    End Function

    ''' <summary>
    ''' Only CEF has subcategories. It queries the service again for the selected category and falls
    ''' back to an empty list when the category is absent, e.g. the blank -1 entry. It then selects
    ''' the first subcategory, or nothing when the list is empty.
    ''' </summary>
    Private Sub PreencheSubCategoria()
        cmbSubCategoria.Items.Clear()

        Dim listaSubCategoriasDaCategoria As New List(Of String)

        If pNivelDaTurma(InovarServices.EnsinoBasico.NivelEnsino.Ensino_CEF) Then
            Dim categoriaCEF As InovarServices.EnsinoBasico.ComponenteCEF = CType(cmbCategoria.GetSelectedItem(Of Integer)("key", 0), InovarServices.EnsinoBasico.ComponenteCEF)
            Dim listaCategorias As Dictionary(Of InovarServices.EnsinoBasico.ComponenteCEF, List(Of String)) = New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout().DaListaCategoriasESubCategoriasCEF(codigoInternoCurso)
            listaSubCategoriasDaCategoria = listaCategorias.Try(categoriaCEF, New List(Of String))

            For Each subCategoria As String In listaSubCategoriasDaCategoria
                cmbSubCategoria.Items.Add(subCategoria)
            Next

            If cmbSubCategoria.Items.Count = 0 Then
                cmbSubCategoria.SelectedItem = Nothing
            Else
                cmbSubCategoria.SelectedIndex = 0
            End If
        End If
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' The order matters: the level flags must be loaded before MostaComponentes and
    ''' PreencheCategoria read them, and the discipline cache before PreencheListaNovasDisciplinas
    ''' builds the list.
    ''' </summary>
    Public Sub PopulateForm(ByVal pkCurso As Integer)
        Me.pPkCurso = pkCurso
        Me.codigoInternoCurso = InovarServices.EnsinoBasico.CurriculosService.GetCodigoInternoCurso(pkCurso)

        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Dim turmaSrv As New InovarServices.EnsinoBasico.TurmaServiceNovoLayout
        pNivelDaTurma = turmaSrv.VerificaNivelPeloCurso(pkCurso)

        MostaComponentes()
        PreencheCategoria()

        Dim mcSrv As New InovarServices.EnsinoBasico.MatrizCurricular.Curso.Service("")
        Me._ListaDisciplinas = mcSrv.ListarDisciplinasPossiveisAdicionarAoCurso(pPkCurso).ToList

        PreencheListaNovasDisciplinas()

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' Subcategories are refreshed only while their combo is visible, which MostaComponentes allows
    ''' only for CEF.
    ''' </summary>
    Private Sub cmbCategoria_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCategoria.SelectedValueChanged
        If Not cmbCategoria.SkipSelectedValueChanged(Of Integer)(False) Then
            If cmbSubCategoria.Visible Then
                PreencheSubCategoria()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Detaches subscribers before disposing, so closing without saving never raises
    ''' EscolheuDisciplinas.
    ''' </summary>
    Private Sub JInsereDisciplinas_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DisposeHandlers()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Requires at least one checked discipline, and a category with key of 0 or more when the
    ''' panel is visible. The first failing check shows a warning and stops the save.
    ''' </summary>
    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        If lstDisciplinas.CheckedItems.Count = 0 Then
            MyMsg.W("Não escolheu disciplinas.", "Validação de Campos")
            Exit Sub
        End If

        If pnlCategoria.Visible Then
            If Not (cmbCategoria.SelectedValue Is Nothing) AndAlso cmbCategoria.GetSelectedItem(Of Integer)("key", 0) >= 0 Then
                'OK
            Else
                MyMsg.W("Não escolheu a " & lblCategoria.Text & " para a(s) disciplina(s) selecionada(s).", _
                        "Validação de Campos")
                Exit Sub
            End If
        End If

        Dim lstDisciplinasDaMatrizCurricular As New List(Of InovarServices.EnsinoBasico.MatrizCurricular.Curso.DTO.MatrizCurso)
        ' Walks items by index because the checked state is read per position. Each checked
        ' DataRowView becomes a DTO carrying only the discipline and option-group keys, with 0
        ' when a column is missing.
        For i As Integer = 0 To lstDisciplinas.Items.Count - 1
            If lstDisciplinas.GetItemChecked(i) Then
                Dim currView As DataRowView = lstDisciplinas.Items(i)

                Dim model As New DTO.MatrizCurso
                model.PK_Disciplina = currView.Try("PK_Disciplina", 0)
                model.PK_GrupoOpcaoDisciplinar = currView.Try("PK_GrupoOpcaoDisciplinar", 0)
                lstDisciplinasDaMatrizCurricular.Add(model)
            End If
        Next

        ' Sends the category's display text rather than its key, together with the chosen
        ' subcategory text.
        Dim Componente As String = cmbCategoria.GetSelectedItem("Value")
        Dim SubCategoria As String = cmbSubCategoria.GetItemText(cmbSubCategoria.SelectedItem)

        Dim service As New Service(SessionHelper.GetFromSession.User.Nome, Extensions.UI.General.GetCallerIP(Me))

        ' For Cabo Verde it passes TipoAvaliacao.CabVerde as the evaluation type; for every other
        ' country it passes Nothing.
        If InovarServices.Culture.GetCountry = InovarServices.Culture.Country.Cabo_Verde Then
            service.GravarNovasDisciplinasNoCurso(lstDisciplinasDaMatrizCurricular, pPkCurso, TipoAvaliacao.CabVerde, Componente, SubCategoria)
        Else
            service.GravarNovasDisciplinasNoCurso(lstDisciplinasDaMatrizCurricular, pPkCurso, Nothing, Componente, SubCategoria)
        End If

        RaiseEvent EscolheuDisciplinas()

        DisposeHandlers()
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub PreencheListaNovasDisciplinas()
        ' Rebuilds the whole table each time, so the result depends only on the cache and the
        ' current search text.
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor

        lstDisciplinas.DataSource = Nothing
        Dim dt As New DataTable
        ' Key joins both ids with "#", e.g. discipline 12 in option group 3 gives "12#3". This
        ' keeps a discipline that appears in several groups distinct in the list.
        dt.Columns.Add("Key", GetType(String))
        dt.Columns.Add("PK_Disciplina", GetType(Integer))
        dt.Columns.Add("PK_GrupoOpcaoDisciplinar", GetType(Integer))
        dt.Columns.Add("Disciplina", GetType(String))
        dt.AcceptChanges()

        For Each myModel In _ListaDisciplinas
            Dim newRow As DataRow
            Dim pesquisa As String = Trim(Me.txtProcurar.Text)
            ' The match is case- and accent-insensitive on the trimmed text: " mat " matches
            ' "Matemática". An empty search keeps every discipline.
            If pesquisa = "" OrElse UCase(myModel.NomeExtenso.StripAccents).Contains(UCase(pesquisa).StripAccents) Then
                newRow = dt.NewRow
                newRow("Key") = "{0}#{1}".FormatWith(myModel.PK_Disciplina, myModel.PK_GrupoOpcaoDisciplinar)
                newRow("PK_Disciplina") = myModel.PK_Disciplina
                newRow("PK_GrupoOpcaoDisciplinar") = myModel.PK_GrupoOpcaoDisciplinar
                ' Disciplines in an option group (group greater than 0) show the group name in
                ' parentheses after the discipline name.
                newRow("Disciplina") = myModel.NomeExtenso & If(myModel.PK_GrupoOpcaoDisciplinar > 0, " ({0})".FormatWith(myModel.GrupoOpcaoDisciplinar), "")
                dt.Rows.Add(newRow)
            End If
        Next

        dt.AcceptChanges()
        lstDisciplinas.SetDataSource(dt, "Key", "Disciplina")
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End Sub

    Private Sub btnAddDisciplina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDisciplina.Click
        Dim f As New JInsereNovaDisciplina
        AddHandler f.AlteracaoEmDisciplinas, AddressOf AdicionaDisciplina
        ' PopulateForm(0) opens the dialog for a new discipline; the AdicionaDisciplina callback
        ' then adds the result to the list.
        f.PopulateForm(0)
        f.ShowDialog()
    End Sub

    Private Sub AdicionaDisciplina(ByVal idDisciplina As Integer, ByVal nomeExtenso As String)
        Dim dt As DataTable = lstDisciplinas.DataSource
        ' Values follow the column order Key, PK_Disciplina, PK_GrupoOpcaoDisciplinar, Disciplina.
        ' A newly created discipline has no option group, so its key is "id#0".
        dt.Rows.Add("{0}#{1}".FormatWith(idDisciplina, 0), idDisciplina, 0, nomeExtenso)
        dt.AcceptChanges()
        dt.OrderBy("Disciplina", True)
        lstDisciplinas.DataSource = dt
    End Sub

    Private Sub lstDisciplinas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDisciplinas.DoubleClick
        Dim f As New JInsereNovaDisciplina
        ' With nothing selected the dialog works as "add". Otherwise it edits the selected
        ' discipline, whose PK_Disciplina is passed to the dialog (0 when there is none).
        If lstDisciplinas.SelectedValue Is Nothing Then
            AddHandler f.AlteracaoEmDisciplinas, AddressOf AdicionaDisciplina
        Else
            AddHandler f.AlteracaoEmDisciplinas, AddressOf AlteraDisciplina
        End If
        f.PopulateForm(lstDisciplinas.GetSelectedItem(Of Integer)("PK_Disciplina", 0))
        f.ShowDialog()
    End Sub

    Private Sub AlteraDisciplina(ByVal idDisciplina As Integer, ByVal nomeExtenso As String)
        Dim dt As DataTable = lstDisciplinas.DataSource
        ' Renames every row with that discipline id, which covers a discipline listed under
        ' several option groups.
        For Each rw As DataRow In dt.Select("PK_Disciplina = " & idDisciplina)
            rw("Disciplina") = nomeExtenso
            rw.AcceptChanges()
        Next
        dt.OrderBy("Disciplina", True)
        lstDisciplinas.DataSource = dt
    End Sub

    Private Sub btnRemoveDisciplina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveDisciplina.Click
        If Not lstDisciplinas.SelectedValue Is Nothing Then
            ' Asks for confirmation first, with ApagaDisciplina passed as the callback for the
            ' answer.
            MyMsg.YN("Eliminar a disciplina selecionada?", AddressOf ApagaDisciplina)
        End If
    End Sub

    ''' <summary>
    ''' Deletes the discipline through the service. It also removes it from the cache so a later
    ''' search does not bring it back, and from the bound table so it disappears at once.
    ''' </summary>
    Private Sub ApagaDisciplina()
        Dim idDisciplina As Integer = lstDisciplinas.GetSelectedItem(Of Integer)("PK_Disciplina", 0)

        Dim s As New InovarServices.EnsinoBasico.CurriculosService
        s.ApagaDisciplinaInseridaPelaEscola(idDisciplina, _
                                            SessionHelper.GetFromSession.User.Nome, Extensions.UI.General.GetCallerIP(Me))


        Me._ListaDisciplinas.RemoveAll(Function(m) m.PK_Disciplina = idDisciplina)

        Dim dt As DataTable = lstDisciplinas.DataSource
        For Each rw As DataRow In dt.Select("PK_Disciplina = " & lstDisciplinas.GetSelectedItem(Of Integer)("PK_Disciplina", 0))
            ' Delete followed by AcceptChanges removes the row from the table outright instead of
            ' leaving it marked as deleted.
            rw.Delete()
            rw.AcceptChanges()
        Next
        lstDisciplinas.DataSource = dt
    End Sub

    ''' <summary>
    ''' Walks the event's invocation list through the compiler-generated EscolheuDisciplinasEvent
    ''' field and removes each handler, so the form keeps no references to its subscribers.
    ''' </summary>
    Private Sub DisposeHandlers()
        If Not EscolheuDisciplinasEvent Is Nothing Then
            For Each d As [Delegate] In EscolheuDisciplinasEvent.GetInvocationList
                RemoveHandler EscolheuDisciplinas, CType(d, EscolheuDisciplinasEventHandler)
            Next
        End If
    End Sub
#End Region

    Private Sub JInsereDisciplinas_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Links the save button to dirty-state tracking and hooks every control on the form, so
        ' edits can be detected once PopulateForm re-enables the warnings.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    ' Pesquisa a partir do texto da Tecla ENTER
    Private Sub txtProcurar_EnterKeyDown(ByVal objSender As Object, ByVal objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtProcurar.EnterKeyDown
        ' Reapplies the search filter to the cached disciplines, dropping any checks made before
        ' the rebuild.
        Me.PreencheListaNovasDisciplinas()
    End Sub
End Class
