' A user control for editing the evaluation parameters of a secondary-level curricular matrix in a
' grid, with one row per parameter holding its name, domain, order and availability per school
' year. PopulateForm must run first: it loads the ids and year list, fills the domain combo
' column, fills the grid and then applies access rights. Each row's Tag holds its DTO, edits are
' written straight into that DTO, and saving collects every row's DTO, sends them to the service
' and reloads the grid. The grid's own Tag works as a Boolean switch that the cell-event handlers
' check before doing anything.
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Web.Extensions
Imports InovarServices
Imports InovarServices.EnsinoBasico.ParametroAvaliacao.DTOParametroAvaliacao

Public Class ParametrosSecundario
    Inherits InovarMais.Core.Web.UserControlBase

    Private sCurriculo As New InovarServices.EnsinoSecundario.CurriculosService
    Private sCurriculoBasico As New InovarServices.EnsinoBasico.CurriculosService
    Private sCurriculoNL As New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
    ''' <summary>
    ''' Watches the grid for changes; Load links it to the save button and the grid.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty()

    ''' <summary>
    ''' Access flags kept by PopulateForm and read by DefineAcesso to show or hide buttons.
    ''' </summary>
    Private confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso

    ''' <summary>
    ''' Filled from the service list in PopulateForm; they select which parameters are loaded and
    ''' are copied into every new parameter DTO.
    ''' </summary>
    Private idDisciplina, idGrupo, idTipo As Integer

    ''' <summary>
    ''' Parameter pk to whether it already has marks; a True value locks that row's name cell.
    ''' </summary>
    Private _hParametroEmUso As Dictionary(Of Integer, Boolean)
    ''' <summary>
    ''' Years of the matrix's level of education; each new parameter gets one availability entry per
    ''' year.
    ''' </summary>
    Private lAnos As List(Of InovarServices.DALDTOs.DTONomeAnoEscolar)

    Public Sub PopulateForm(pkMatrizCurricular As Integer, confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso)

        ' Dirty warnings stay off while the form is filled and are switched on again only after
        ' all loading is done.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.confp = confp


        ' The list is read by position, so it must hold at least three items: discipline, group
        ' and type, in that order.
        Dim params As List(Of Integer) = sCurriculo.DaListaIDsDisciplina(pkMatrizCurricular, SessionHelper.GetFromSession().AnoLectivo.Inteiro)
        idDisciplina = params(0)
        idGrupo = params(1)
        idTipo = params(2)


        Dim nl = sCurriculoBasico.DaIDNivelEnsinoPelaMatrizCurricular(pkMatrizCurricular)
        lAnos = sCurriculoNL.DaListaAnosNivelEnsino(nl, 0)

        ' PreencheParametrosSecundario reads the combo column's DataView, so the combo must be
        ' filled before the grid.
        PreencheComboAreas()
        PreencheParametrosSecundario()
        DefineAcesso()

        dirtyWarning.SetWarningsToEnableTo(True)
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")


    End Sub


    Private Sub ParametrosSecundario_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btGravarParametro, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(DGParametrosPorDisciplina)
    End Sub

#Region "Parametros Secundario"

    ''' <summary>
    ''' Rebuilds the grid from the service for the current school year, ordered by Ordem, and then
    ''' lays out the buttons.
    ''' </summary>
    Private Sub PreencheParametrosSecundario()
        Dim lParam = sCurriculo.DaParametrosSecundario(idDisciplina, idGrupo, idTipo, SessionHelper.GetFromSession().AnoLectivo.Inteiro)
        ' A parameter missing from this dictionary counts as not in use, because the lookup below
        ' defaults to False.
        _hParametroEmUso = sCurriculo.VerificaSeParametrosTemNotas(lParam.Select(Function(x) x.Pk_Parametro), True, False)
        DGParametrosPorDisciplina.Clear()

        DGParametrosPorDisciplina.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]

        ' A domain that has no row in the combo is shown as 0 ("sem domínio"). For example, a
        ' parameter with domain 7 when the combo has no pk 7 row gets the value 0, so the combo
        ' cell always has a value it can display.
        Dim dtDom = CType(dgtcmbDominio.DataSource, DataView).ToTable()
        For Each param In lParam.OrderBy(Function(x) x.Ordem)
            Dim idDominio As Integer = param.Pk_Dominio
            Dim idx As Integer = dtDom.Select("pk = " & idDominio).Length
            If idx = 0 Then idDominio = 0
            ' Cell values follow the column order: name, domain, order, then one Boolean for each
            ' availability entry in list order.
            Dim lInfo = New List(Of Object)
            lInfo.Add(param.Designacao)
            lInfo.Add(idDominio)
            lInfo.Add(param.Ordem)

            For Each anoDisp In param.lDisponibilidade.Select(Function(x) x.Disponivel).ToList()
                lInfo.Add(anoDisp)
            Next

            Dim idxRow As Integer
            idxRow = DGParametrosPorDisciplina.Rows.Add(lInfo.ToArray())

            ' The DTO kept in the row Tag is what CellEndEdit changes and what GravaParametros
            ' saves.
            DGParametrosPorDisciplina.Rows.Item(idxRow).Tag = param

            If _hParametroEmUso.Try(param.Pk_Parametro, False) Then
                DGParametrosPorDisciplina.Rows(idxRow).Cells(Me.dgtParametro.Index).ReadOnly = True
                DGParametrosPorDisciplina.Rows(idxRow).Cells(Me.dgtParametro.Index).ToolTipText = "Parâmetro em uso!" + Environment.NewLine + "Já não é possível fazer alterações ao nome."
            End If


        Next

        DGParametrosPorDisciplina.Update()

        ' The delete button's right edge lines up with the right edge of the name column, and the
        ' new button sits just to its left.
        btApagarParametro.Left = DGParametrosPorDisciplina.Left + Me.dgtParametro.Width - btApagarParametro.Width
        btNovoParametro.Left = DGParametrosPorDisciplina.Left + Me.dgtParametro.Width - btNovoParametro.Width - btApagarParametro.Width

        btConfigurarDominios.Left = DGParametrosPorDisciplina.Left + Me.dgtParametro.Width + Me.dgtOrdem.Width

        ' When the new button starts left of 153 px, the copy button shrinks to a 24-wide "R".
        ' Example: grid left 10, name column 200, both buttons 40 wide gives new at 10+200-40-40 =
        ' 130, so the compact form is used.
        If 153 > btNovoParametro.Left Then
            btCopiarParametros.Width = 24
            btCopiarParametros.Text = "R"
        Else
            btCopiarParametros.Width = 153
            btCopiarParametros.Text = "Recuperar parâmetros"
        End If

    End Sub

    ''' <summary>
    ''' Builds the domain combo source: a pk 0 "sem domínio" row, then one row per area for the
    ''' school, level 5 and the current year. The abbreviation is shown, or the code when the
    ''' abbreviation is empty.
    ''' </summary>
    Private Sub PreencheComboAreas()
        Dim dt As New DataTable
        Me.dgtcmbDominio.DataSource = Nothing

        dt.Columns.Add("pk", GetType(Integer))
        dt.Columns.Add("Area", GetType(String))
        dt.AcceptChanges()

        'PREENCHE A OPCAO SEM DOMINIO A VAZIO
        dt.Rows.Add(0, "sem domínio")
        dt.AcceptChanges()

        'ADICIONA AS AREAS PARAMETROS DISCIPLINA CURRICULO
        For Each area In sCurriculoBasico.DaListaAreasParametrosDisciplinaCurriculo(ApplicationHelper.GetFromApplication().Escola.ID, 5, SessionHelper.GetFromSession().AnoLectivo.Inteiro)
            Dim sAreaDisplay As String
            sAreaDisplay = If(area.AbreviaturaArea = "", area.Codigo, area.AbreviaturaArea)
            dt.Rows.Add(area.Pk_AreaParametroCurriculoDisciplina, sAreaDisplay)
            dt.AcceptChanges()
        Next

        'ATRIBUI DATASOURCE PARA A COMBO AREAS
        DGParametrosPorDisciplina.Tag = False
        ' The grid Tag is False while the data source is replaced, so the cell handlers ignore any
        ' events raised in the meantime. It is set back to True afterwards.
        dgtcmbDominio.DataSource = dt.DefaultView
        dgtcmbDominio.DisplayMember = "Area"
        dgtcmbDominio.ValueMember = "pk"

        DGParametrosPorDisciplina.Tag = True
        DGParametrosPorDisciplina.Update()

    End Sub

#Region "Grelha de Parametros"

    ''' <summary>
    ''' Adds an unsaved row. This is refused while any row has a blank name.
    ''' </summary>
    Private Sub btNovoParametro_Click(sender As System.Object, e As System.EventArgs) Handles btNovoParametro.Click

        If ParametrosVazios() Then Exit Sub

        ' A pk of "0" marks the parameter as new, so deleting it later skips the service calls.
        Dim param = New InovarServices.DALDTOs.DTOParametros("0", "", 0, "", "", SessionHelper.GetFromSession().AnoLectivo.Inteiro, idDisciplina, idGrupo, idTipo, 0)

        For Each anoDeEnsino As InovarServices.DALDTOs.DTONomeAnoEscolar In lAnos
            param.lDisponibilidade.Add(New InovarServices.EnsinoBasico.ParametroAvaliacao.DTOParametroAvaliacao.AnoDisponivel With {.Id = 0, .Disponivel = True, .IdAno = anoDeEnsino.PK_NomeAnoEscolar})
        Next


        Dim idxLin As Integer
        idxLin = DGParametrosPorDisciplina.Rows.Add()

        DGParametrosPorDisciplina.LastRow.Tag = param

        ' Only these three year columns are ticked; CellEndEdit maps the same columns to year ids
        ' 14, 15 and 16.
        DGParametrosPorDisciplina.AddValue(idxLin, Me.dgt10.Index, True)
        DGParametrosPorDisciplina.AddValue(idxLin, Me.dgt11.Index, True)
        DGParametrosPorDisciplina.AddValue(idxLin, Me.dgt12.Index, True)

        DGParametrosPorDisciplina.CurrentCell = DGParametrosPorDisciplina.LastRow().Cells(Me.dgtParametro.Name)

        DGParametrosPorDisciplina.Focus()

        btApagarParametro.Enabled = True
    End Sub

    ''' <summary>
    ''' A domain change is passed on at once to CellEndEdit, so the row DTO gets the new domain
    ''' without waiting for the edit to end.
    ''' </summary>
    Private Sub DGParametrosPorDisciplina_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametrosPorDisciplina.CellValueChanged
        If CType(DGParametrosPorDisciplina.Tag, Boolean) Then
            If DGParametrosPorDisciplina.SkipCellClick(e) Then Return

            Dim strColName As String = DGParametrosPorDisciplina.Columns(e.ColumnIndex).Name

            If strColName = Me.dgtcmbDominio.Name Then
                Me.DGParametrosPorDisciplina_CellEndEdit(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the edited cell into the row's DTO. Save is disabled first and is enabled again only
    ''' when the copy succeeds.
    ''' </summary>
    Private Sub DGParametrosPorDisciplina_CellEndEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametrosPorDisciplina.CellEndEdit
        If CType(DGParametrosPorDisciplina.Tag, Boolean) Then
            'CODIGO PARA FAZER VALIDAÇÕES - SE SAIR COM FALSE NÃO CONTINUA!!!
            If DGParametrosPorDisciplina.SkipCellClick(e) Then Return

            Dim oCellValue = DGParametrosPorDisciplina.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            Dim strColName As String = DGParametrosPorDisciplina.Columns(e.ColumnIndex).Name

            btGravarParametro.Enabled = False

            Dim param = CType(DGParametrosPorDisciplina.Rows(e.RowIndex).Tag, InovarServices.DALDTOs.DTOParametros)
            Select Case strColName

                Case dgtParametro.Name
                    ' A blank name warns and exits. Save stays disabled and the DTO keeps its
                    ' previous name.
                    If Trim(oCellValue) = "" Then
                        MyMsg.W("Parâmetro inválido.")
                        Exit Sub
                    End If
                    param.Designacao = oCellValue
                Case dgtcmbDominio.Name
                    param.Pk_Dominio = oCellValue

                Case Me.dgtOrdem.Name
                    ' Text that is not a number is rejected and the cell is reset to the DTO's
                    ' order. For example, typing "abc" over 3 shows 3 again.
                    If IsNumeric(oCellValue) Then
                        param.Ordem = oCellValue
                    End If
                    DGParametrosPorDisciplina.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = param.Ordem
                Case dgt10.Name
                    Dim obj = param.lDisponibilidade.Find(Function(x) x.IdAno = 14)
                    ' If the DTO has no entry for this year, the tick is not stored anywhere.
                    If obj IsNot Nothing Then obj.Disponivel = oCellValue

                Case dgt11.Name
                    Dim obj = param.lDisponibilidade.Find(Function(x) x.IdAno = 15)
                    If obj IsNot Nothing Then obj.Disponivel = oCellValue

                Case dgt12.Name
                    Dim obj = param.lDisponibilidade.Find(Function(x) x.IdAno = 16)
                    If obj IsNot Nothing Then obj.Disponivel = oCellValue

            End Select

            btGravarParametro.Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Validation runs in a fixed order: an empty grid is ignored, then blank names are checked,
    ''' then duplicates.
    ''' </summary>
    Private Sub btGravarParametro_Click(sender As System.Object, e As System.EventArgs) Handles btGravarParametro.Click
        If DGParametrosPorDisciplina.Rows.Count = 0 Then Exit Sub
        If ParametrosVazios() Then Exit Sub
        If ParametrosRepetidos() Then Exit Sub

        GravaParametros()
    End Sub

    Private Sub GravaParametros()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor

        ' Every row is sent, whether it changed or not, including new rows with pk 0.
        Dim lParam As List(Of InovarServices.DALDTOs.DTOParametros) = DGParametrosPorDisciplina.Rows.GetTags(Of InovarServices.DALDTOs.DTOParametros)()

        sCurriculo.GravaParametrosDisciplinaCurriculo(lParam, SessionHelper.GetFromSession().User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        ' Reloading replaces the row DTOs with the service's current state, which includes the
        ' in-use locks.
        PreencheParametrosSecundario()

        btGravarParametro.Enabled = False
        btApagarParametro.Enabled = (DGParametrosPorDisciplina.CurrentRow IsNot Nothing)
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' A saved parameter that the service says cannot be deleted is refused. A new row goes
    ''' straight to confirmation.
    ''' </summary>
    Private Sub btApagarParametro_Click(sender As System.Object, e As System.EventArgs) Handles btApagarParametro.Click
        If DGParametrosPorDisciplina.Rows.Count = 0 Then Exit Sub
        If DGParametrosPorDisciplina.CurrentRow Is Nothing Then Exit Sub

        Dim param = CType(DGParametrosPorDisciplina.CurrentRow.Tag, InovarServices.DALDTOs.DTOParametros)
        Dim idParam As Integer = param.Pk_Parametro

        If idParam > 0 And (Not sCurriculoBasico.VerificaPodeApagarParametroDisciplinaCurriculo(idParam, True)) Then
            MyMsg.W("Não é possível eliminar este parâmetro, pois está associado nas avaliações.")
            Exit Sub
        End If

        MyMsg.YN("Apagar o parâmetro selecionado?", "Apagar Parâmetro", AddressOf ApagaParametro)

    End Sub

    ''' <summary>
    ''' Runs after confirmation and acts on whichever row is current at that moment. The service is
    ''' called only for saved parameters; the row is removed from the grid in either case.
    ''' </summary>
    Private Sub ApagaParametro()
        Dim param = CType(DGParametrosPorDisciplina.CurrentRow.Tag, InovarServices.DALDTOs.DTOParametros)

        If param.Pk_Parametro > 0 Then
            sCurriculo.ApagaParametroDisciplinaCurriculo(param.Pk_Parametro)
        End If

        DGParametrosPorDisciplina.Rows.Remove(DGParametrosPorDisciplina.CurrentRow)
        DGParametrosPorDisciplina.Update()

        btApagarParametro.Enabled = False
        btGravarParametro.Enabled = False
    End Sub

    Private Sub btCopiarParametros_Click(sender As System.Object, e As EventArgs) Handles btCopiarParametros.Click
        ' Copying needs parameters in the previous school year, that is, the current year minus 1.
        If Not sCurriculoNL.VerificaExisteParametrosSecundarioAnoLectivo(SessionHelper.GetFromSession().AnoLectivo.Inteiro - 1) Then
            MyMsg.W("Não existem parâmetros do ano letivo anterior.")
            Exit Sub
        End If

        MyMsg.YN("Copiar os parâmetros e áreas parâmetro do ano letivo anterior?", AddressOf CopiaParametrosAnoLectivoAnterior)

    End Sub

    ''' <summary>
    ''' The service returns the number of records copied, and the message wording follows it: none,
    ''' one or many.
    ''' </summary>
    Private Sub CopiaParametrosAnoLectivoAnterior()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor
        Dim sh = SessionHelper.GetFromSession
        Dim nLinhas As Integer

        nLinhas = sCurriculoNL.CopiaParametrosSecundarioAnoPassadoParaAnoActual(sh.AnoLectivo.Inteiro, sh.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        Select Case nLinhas
            Case 0
                MyMsg.W("Todos os registos já foram copiados.")
            Case 1
                MyMsg.W("Foi copiado um registo com sucesso.")
            Case Else
                MyMsg.W("Foram copiados " & nLinhas & " registos com sucesso.")
        End Select

        ' Areas are copied as well, so the combo is refreshed before the grid, for the same reason
        ' as in PopulateForm.
        PreencheComboAreas()
        PreencheParametrosSecundario()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the domain dialog for level 5. When it saves, only the combo is refreshed; the grid
    ''' rows are not reloaded.
    ''' </summary>
    Private Sub btConfigurarDominios_Click(sender As System.Object, e As System.EventArgs) Handles btConfigurarDominios.Click
        Dim myform = New JDominios With {._PK_NivelEnsino = 5}
        AddHandler myform.GravouDados, AddressOf PreencheComboAreas
        myform.PopulateForm()
        myform.ShowDialog()
    End Sub

    Private Sub DGParametrosPorDisciplina_CellBeginEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGParametrosPorDisciplina.CellBeginEdit

    End Sub


    ''' <summary>
    ''' Clicking a cell enables delete unless SkipCellClick filters out the click.
    ''' </summary>
    Private Sub DGParametrosPorDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametrosPorDisciplina.CellClick

        If DGParametrosPorDisciplina.SkipCellClick(e) = True Then
            Exit Sub
        End If
        btApagarParametro.Enabled = True

    End Sub

    ''' <summary>
    ''' Returns True and warns on the first row whose trimmed name is empty.
    ''' </summary>
    Private Function ParametrosVazios() As Boolean
        Dim Sairvazio As Boolean = False
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGParametrosPorDisciplina.Rows
            If Trim(row.Cells(Me.dgtParametro.Name).Value) = "" Then
                Sairvazio = True
                Exit For
            End If
        Next

        If Sairvazio = True Then
            MyMsg.W("Existem registos em branco.", "Validação de Campos")
        End If

        'returns empty
        Return Sairvazio
    End Function

    ''' <summary>
    ''' The key is the trimmed name plus the domain id, so the same name under different domains is
    ''' allowed. "Oral"/3 twice is flagged, but "Oral"/3 and "Oral"/4 are not. The string comparison
    ''' is case-sensitive, so "oral" and "Oral" also differ.
    ''' </summary>
    Private Function ParametrosRepetidos() As Boolean
        Dim Sairrepetido As Boolean = False
        Dim dicParas As New Dictionary(Of Tuple(Of String, Integer), Integer)
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGParametrosPorDisciplina.Rows
            Dim sNome As String = Trim(row.Cells(Me.dgtParametro.Name).Value)
            Dim idDomin As Integer = row.Cells(Me.dgtcmbDominio.Name).Value
            Dim chave = Tuple.Create(sNome, idDomin)

            If dicParas.ContainsKey(chave) Then
                Sairrepetido = True
                Exit For
            Else
                dicParas(chave) = idDomin
            End If

        Next


        If Sairrepetido = True Then
            MyMsg.W("Existem registos iguais.", "Validação de Campos")
        End If

        'Return repête alguma linha
        Return Sairrepetido

    End Function

    ''' <summary>
    ''' Copy and new share the create flag, and configuring domains follows the save flag.
    ''' </summary>
    Private Sub DefineAcesso()
        btApagarParametro.Visible = confp.PApagar
        btCopiarParametros.Visible = confp.PCriar
        btGravarParametro.Visible = confp.Gravar
        btNovoParametro.Visible = confp.PCriar

        'Botao configurar dominios
        btConfigurarDominios.Visible = confp.Gravar
    End Sub

#End Region
End Class
