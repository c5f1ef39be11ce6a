' Lets a user set up the disciplines of a professional course and the UFCD or UC units each one
' uses, then creates a new course or updates the existing one. PopulateForm must run first: it
' loads one DTO per discipline from the service and fills the discipline grid, which selects the
' first row and fills the unit grid. BtValidar writes edits into the DTO held in the current row's
' Tag. BtGravar persists the whole DTO list after a confirmation. Saving or removing a discipline
' closes the form and raises GravouConfiguracao, while creating or editing a unit reloads both
' grids.
Imports System.ComponentModel
Imports InovarServices
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Forms

Partial Public Class JConfigurarDisciplinaUFCDProfissional
    Inherits InovarMais.Core.Web.FormBase

    ''' <summary>
    ''' Service used for every course and unit read and write on this form.
    ''' </summary>
    Private sCurso As New InovarProfissionalDAL.DAL.CursoUFCDService
    ''' <summary>
    ''' Wired in Load to BtValidar and to the discipline name, hours and unit grid, so editing those
    ''' flags the validate button.
    ''' </summary>
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Wired in Load to BtGravar and put into edit mode after each successful validation.
    ''' </summary>
    Private dirtyWarning2 As New WarningOnDirty

    '// parametros
    Private _NomeCurso As String

    ''' <summary>
    ''' Course being configured; when _NovoCurso is true, it is the base the new course is built
    ''' from.
    ''' </summary>
    Private _IDCursoBase As Integer

    ''' <summary>
    ''' Chooses CriaCurso or AtualizaCurso on save and keeps the remove-discipline button hidden for
    ''' new courses.
    ''' </summary>
    Private _NovoCurso As Boolean

    ''' <summary>
    ''' When 0, PopulateForm reads the year from the first class instead; CriaCurso passes the
    ''' stored value unchanged.
    ''' </summary>
    Private _AnoLetivoInicio As Integer

    ''' <summary>
    ''' Sent to the loading and update calls; its first element is read when AnoLetivoInicio is 0,
    ''' so it must be non-empty in that case.
    ''' </summary>
    Private _Lista3TurmasCurso As New List(Of Integer)

    ''' <summary>
    ''' Each discipline grid row's Tag references the DTO instance in this list, so edits made
    ''' through the Tag are what CriaCurso and AtualizaCurso save.
    ''' </summary>
    Private _LDTODisciplinas As New List(Of InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)

    ''' <summary>
    ''' True when the service reports the course as UC type; switches captions and the note text
    ''' from UFCD to UC.
    ''' </summary>
    Private _CursoUC As Boolean = False

    '// METODOS privados

    Private Sub PreencheDisciplinas()

        ' Rebuilds the grid in list order and auto-selects the first row; with an empty list, the
        ' detail fields and unit grid keep their previous contents.
        Me.Cursor = Cursors.WaitCursor
        DGDisciplina.Clear()

        For Each dtoDiscip In _LDTODisciplinas
            DGDisciplina.Rows.Add(dtoDiscip._NomeDisciplina)
            DGDisciplina.LastRow.Tag = dtoDiscip
        Next
        If DGDisciplina.Rows.Count > 0 Then
            DGDisciplina.CurrentCell = DGDisciplina.Rows(0).Cells(DGTDisciplina.Name)
            PreencheInfoDisciplina(DGDisciplina.CurrentRow)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each unit row shows code, description and an in-use checkbox. A row is locked when the unit
    ''' already has a summary or grade, or when its matrices-with-hours list contains this
    ''' discipline's matrix. The first matching rule sets the tooltip.
    ''' </summary>
    Private Sub PreencheUFCDS(ByVal dtoDiscip As InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)


        Me.Cursor = Cursors.WaitCursor
        DGUfcd.Clear()

        For Each dto In dtoDiscip._ListaUFCDS

            DGUfcd.Rows.Add(dto._CodigoUFCD, dto._UFCD, dto._EmUso)
            Dim row = DGUfcd.LastRow


            If dto._TemMatriculaAssociadaOuSumario Then
                row.ReadOnly = True
                row.Cells(dgtUsar.Name).ToolTipText = "Ufcd já sumariada ou avaliada"
            ElseIf dto._MatrizCurricularComHoras.Contains(dtoDiscip._FKMatrizCurricular) Then
                row.ReadOnly = True
                row.Cells(dgtUsar.Name).ToolTipText = "Ufcd tem carga horária no curso/disciplina"
            End If

            ' Manually inserted units are highlighted in orange regardless of the lock state.
            If dto._UfcdCriadaManualmente Then
                row.DefaultCellStyle.BackColor = Color.Orange
                row.DefaultCellStyle.ForeColor = Color.White

                row.Cells(dgtCodigoUFCD.Name).ToolTipText = "Ufcd inserida manualmente"
                row.Cells(dgtDescricaoUFCD.Name).ToolTipText = "Ufcd inserida manualmente"
            End If

            row.Tag = dto
        Next

        ' Reset on every refill so only administrators see the new-unit button.
        BtNovaUFCD.Visible = SessionHelper.GetFromSession.User.E_Administrador
        Me.Cursor = Cursors.Default
    End Sub

    '// METODOS PUBLICOS

    Public Sub PopulateForm(ByVal IDCurso As Integer, ByVal NomeCurso As String, ByVal NovoCurso As Boolean, ByVal AnoLetivoInicio As Integer, ByVal Lista3TurmasCurso As List(Of Integer))
        Me.Cursor = Cursors.WaitCursor

        ' Warnings are switched off while controls are filled programmatically and switched back
        ' on at the end, so loading does not mark the form dirty.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning2.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()
        dirtyWarning2.SetOriginalWarningControlTemplate()
        '// parametros
        _NomeCurso = NomeCurso
        _IDCursoBase = IDCurso
        _NovoCurso = NovoCurso
        _AnoLetivoInicio = AnoLetivoInicio

        _Lista3TurmasCurso = Lista3TurmasCurso

        ' Asked once per PopulateForm; later reloads reuse the stored flag.
        _CursoUC = (New InovarServices.GLOBAL_.Profissional.ProfissionalCursoService).CheckCursoDoTipoUC(_IDCursoBase)

        txtCargaHoraria.Validator = Utils.PositiveInteger

        Me.Text = "CONFIGURAR DISCIPLINAS / UFCD - " & _NomeCurso

        If NovoCurso Then
            ' dbnull modulo curricular para UFCDS que nao estao no plano curricular
            sCurso.CheckUFCDsExistem_Referencial(_IDCursoBase, Utils.ConstroiNomeUtilizadorParaLOGS)
        End If

        ' Ordenação das disciplinas por ordem alfabética
        _LDTODisciplinas = sCurso.GetConfigCursoDisciplinaUFCD(_IDCursoBase, _Lista3TurmasCurso)

        PreencheDisciplinas()


        ' Default multi-line note, kept for years before 2021.
        Dim MensagemNota As String =
            " Não podem ser retiradas UFCD para as quais haja
  sumários ou notas, em algum dos anos em que
  funciona ou funcionou o curso com a atual estrutura.
Também não podem ser retiradas UFCD enquanto as mesmas tiverem carga horária associada no curso."

        ' Example: AnoLetivoInicio 0 with the first class in 2022 gives 2022, so the shorter UC or
        ' UFCD text is chosen; 2020 keeps the default.
        Dim AnoCorrente As Integer = AnoLetivoInicio
        If AnoCorrente = 0 Then
            AnoCorrente = (New InovarProfissionalDAL.DAL.TurmaWebService).GetAnoLetivoTurma(Lista3TurmasCurso(0))
        End If
        If AnoCorrente >= 2021 Then

            If _CursoUC Then
                MensagemNota = "Não podem ser retiradas UC para as quais haja sumários ou notas em algum dos anos do curso." & vbNewLine &
                    "Também não podem ser retiradas UC enquanto as mesmas tiverem carga horária associada no curso."
            Else
                MensagemNota = "Não podem ser retiradas UFCD para as quais haja sumários ou notas em algum dos anos do curso." & vbNewLine &
                    "Também não podem ser retiradas UFCD enquanto as mesmas tiverem carga horária associada no curso."
            End If
        End If
        Me.lbNota.Text = MensagemNota


        ' Runs after the title was set at the top, so UC courses end up with the UC caption.
        If _CursoUC Then
            Me.Text = "CONFIGURAR DISCIPLINAS / UC - " & _NomeCurso
            Me.GBUFCDs.Text = " UCs "
            ToolTip1.SetToolTip(BtNovaUFCD, "Nova UC")
        End If

        dirtyWarning.SetWarningsToEnableTo(True)
        dirtyWarning2.SetWarningsToEnableTo(True)
    End Sub

    ''' <summary>
    ''' Only checks that at least one discipline has a non-blank new name. The chosen save routine
    ''' is handed as the callback of the yes/no prompt.
    ''' </summary>
    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click

        Dim temAlgumPreenchido As Boolean = False
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGDisciplina.Rows
            ' Tag holds the discipline DTO attached in PreencheDisciplinas.
            Dim dtoDisciplina = CType(row.Tag, InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)

            If Trim(dtoDisciplina._NomeNovaDisciplina) <> "" Then
                temAlgumPreenchido = True
                Exit For
            End If
        Next
        If Not temAlgumPreenchido Then
            MyMsg.W("Não configurou nenhuma disciplina", "Validação")
            Exit Sub
        End If

        If _NovoCurso Then
            MyMsg.YN("Criar curso?", "Novo curso", AddressOf CriaCurso)
        Else
            MyMsg.YN("Atualizar curso?", "Atualizar curso", AddressOf AtualizaCurso)
        End If

    End Sub

    ''' <summary>
    ''' Creates the course from the base ID and the staged DTOs, then records the returned ID as
    ''' available for the school from _AnoLetivoInicio.
    ''' </summary>
    Private Sub CriaCurso()
        Dim sCursos As New InovarProfissionalDAL.DAL.CursoService
        Dim EscolaActual = ApplicationHelper.GetFromApplication.Escola

        Me.Cursor = Cursors.WaitCursor

        ' Cria novo curso mantendo mesmas turmas originais
        Dim novoIdCurso = sCurso.CreateCursoDecLei91_2013(_IDCursoBase, _LDTODisciplinas, EscolaActual.ID, Utils.ConstroiNomeUtilizadorParaLOGS)

        ' Mark curso as available in the new academic year
        sCursos.GravaNovoCursoDisponivel(EscolaActual.ID, 3, novoIdCurso, _AnoLetivoInicio, Utils.ConstroiNomeUtilizadorParaLOGS)

        Me.Cursor = Cursors.Default
        ' The form is disposed and closed before the event fires, so listeners run after it is
        ' gone.
        Me.Dispose()
        Me.Close()

        RaiseEvent GravouConfiguracao()

    End Sub

    ''' <summary>
    ''' Saves the staged DTOs over the existing course, passing the class list and the caller IP
    ''' along with the user name for logging.
    ''' </summary>
    Private Sub AtualizaCurso()

        Dim EscolaActual = ApplicationHelper.GetFromApplication.Escola
        Me.Cursor = Cursors.WaitCursor
        ' Updates course keeping same original classes assigned
        sCurso.UpdateCursoDecLei91_2013(_IDCursoBase, _LDTODisciplinas, EscolaActual.ID, _Lista3TurmasCurso, Extensions.UI.General.GetCallerIP(Me), Utils.ConstroiNomeUtilizadorParaLOGS)

        Me.Cursor = Cursors.Default
        Me.Dispose()
        Me.Close()

        RaiseEvent GravouConfiguracao()

    End Sub

    Public Event GravouConfiguracao()

    ''' <summary>
    ''' Copies one discipline DTO into the editors and refills its units. The remove button shows
    ''' only for an existing course with a named discipline, and only if the service approves the
    ''' distinct non-zero module IDs of its units. Example: modules 5, 5, 0 and 7 give {5, 7}.
    ''' </summary>
    Private Sub PreencheInfoDisciplina(ByVal row As Gizmox.WebGUI.Forms.DataGridViewRow)


        Dim dtoDisciplina = CType(row.Tag, InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)
        btAnularDisciplina.Visible = False
        If Not _NovoCurso AndAlso Trim(dtoDisciplina._NomeNovaDisciplina) <> "" Then
            ' verificar se existe alguma UFCD associada a uma UC que ja existia
            Dim ldtoUFCD = dtoDisciplina._ListaUFCDS.Where(Function(x) x._FKModuloCurricular <> 0).Select(Function(x) x._FKModuloCurricular).Distinct.ToList
            btAnularDisciplina.Visible = sCurso.checkPodeAnularDisciplina(dtoDisciplina._FKMatrizCurricular, ldtoUFCD)
        End If

        txtDisciplina.Text = dtoDisciplina._NomeNovaDisciplina
        txtSigla.Text = dtoDisciplina._AbreviaturaNovaDisciplina
        txtCargaHoraria.Text = dtoDisciplina._CargaHoraria
        PreencheUFCDS(dtoDisciplina)

    End Sub

    ''' <summary>
    ''' Header clicks report RowIndex -1 and have no DTO to load.
    ''' </summary>
    Private Sub DGDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGDisciplina.CellClick

        If e.RowIndex <> -1 Then

            Dim row = DGDisciplina.Rows(e.RowIndex)

            PreencheInfoDisciplina(row)
        End If
    End Sub

    ''' <summary>
    ''' The validate tracker uses a custom alert template and watches the three editing controls;
    ''' the save tracker only has its button set.
    ''' </summary>
    Private Sub JConfigurarDisciplinaUFCD_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(Me.BtValidar, True)
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarComTexto")
        dirtyWarning.SetControlsToHandlerWhenDirty({Me.txtDisciplina, Me.txtCargaHoraria, DGUfcd})
        dirtyWarning2.SetWarningControl(Me.BtGravar, True)
    End Sub

    ''' <summary>
    ''' Rejects a blank name, non-numeric hours, or hours whose trimmed text is exactly "0". It then
    ''' writes the fields and every unit's checkbox into the current discipline's DTO.
    ''' </summary>
    Private Sub BtValidar_Click(sender As Object, e As EventArgs) Handles BtValidar.Click

        If Trim(txtDisciplina.Text) = "" Then
            MyMsg.W("Não indicou o nome da disciplina", "Validação")
            txtDisciplina.Focus()

            Exit Sub
        End If
        If Not IsNumeric(txtCargaHoraria.Text) Then
            MyMsg.W("Carga horária inválida", "Validação")
            txtCargaHoraria.Focus()

            Exit Sub
        End If

        If Trim(txtCargaHoraria.Text) = "0" Then
            MyMsg.W("Carga Horária inválida", "Validação")
            txtCargaHoraria.Focus()

            Exit Sub
        End If

        ' Reached only after all checks pass, so the save tracker reacts only to validated
        ' changes.
        dirtyWarning2.IsInEditMode = True


        '// gravar a informacao no dto

        Dim dtoDisciplina = CType(DGDisciplina.CurrentRow.Tag, InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)
        dtoDisciplina._NomeNovaDisciplina = Trim(txtDisciplina.Text)
        dtoDisciplina._AbreviaturaNovaDisciplina = Trim(txtSigla.Text)
        dtoDisciplina._CargaHoraria = txtCargaHoraria.Text

        '// processar ufcds
        Dim listaufcds As New List(Of InovarProfissionalDAL.DALDTOs.DTOLinhaUFCD)
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGUfcd.Rows
            Dim dtoufcd = CType(row.Tag, InovarProfissionalDAL.DALDTOs.DTOLinhaUFCD)

            ' Locked rows are read-only, so they keep the usage flag they were loaded with.
            dtoufcd._EmUso = row.Cells(dgtUsar.Name).Value
            listaufcds.Add(dtoufcd)
        Next
        ' Replaces the list with the same DTO objects in grid order.
        dtoDisciplina._ListaUFCDS = listaufcds

        ' Keeps the grid name in step with the DTO, since only the editors changed.
        DGDisciplina.CurrentRow.Cells(DGTDisciplina.Name).Value = Trim(txtDisciplina.Text)
        DGDisciplina.Update()

        ' Resets the validate button colours once the edits are stored.
        BtValidar.BackColor = Color.White
        BtValidar.ForeColor = Color.Black

    End Sub

    Private Sub btAnularDisciplina_Click(sender As Object, e As EventArgs) Handles btAnularDisciplina.Click
        If Not DGDisciplina.CurrentRow Is Nothing Then
            ' The prompt quotes the grid name and calls AnulaDisciplina only on a yes.
            MyMsg.YN("Remover a disciplina '" & CStr(DGDisciplina.CurrentRow.Cells(DGTDisciplina.Name).Value) & "'?", "Remover disciplina", AddressOf AnulaDisciplina)
        End If
    End Sub

    ''' <summary>
    ''' Repeats the service check before disabling; if it is refused, the method returns silently
    ''' and the form stays open. Otherwise the discipline is disabled, the form closes and the event
    ''' fires.
    ''' </summary>
    Private Sub AnulaDisciplina()
        Me.Cursor = Cursors.WaitCursor
        Dim dtoDisciplina = CType(DGDisciplina.CurrentRow.Tag, InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)
        Dim ldtoUFCD = dtoDisciplina._ListaUFCDS.Where(Function(x) x._FKModuloCurricular <> 0).Select(Function(x) x._FKModuloCurricular).Distinct.ToList
        ' verifica se nao existe alguma ufcd associada a uma UC que ja existia
        If Not sCurso.checkPodeAnularDisciplina(dtoDisciplina._FKMatrizCurricular, ldtoUFCD) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        sCurso.DisableDisciplina(_IDCursoBase, dtoDisciplina, Extensions.UI.General.GetCallerIP(Me), Utils.ConstroiNomeUtilizadorParaLOGS)

        Me.Cursor = Cursors.Default
        Me.Dispose()
        Me.Close()
        RaiseEvent GravouConfiguracao()
    End Sub

    ''' <summary>
    ''' Builds the new unit's area and reference from the discipline's first unit. It needs that
    ''' list to be non-empty and the area code, area and reference code to be non-blank; the
    ''' referential name is not checked.
    ''' </summary>
    Private Sub BtNovaUFCD_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BtNovaUFCD.Click
        If SessionHelper.GetFromSession.User.E_Administrador AndAlso Not DGDisciplina.CurrentRow Is Nothing Then

            Dim dtoDisciplina = CType(DGDisciplina.CurrentRow.Tag, InovarProfissionalDAL.DALDTOs.DTOConfigCursoDisciplinaUFCD)

            If Not dtoDisciplina Is Nothing AndAlso dtoDisciplina._ListaUFCDS.Count <> 0 Then
                Dim codigoArea = dtoDisciplina._ListaUFCDS(0)._CodigoArea
                Dim areastring = dtoDisciplina._ListaUFCDS(0)._Area
                Dim referenciastring = dtoDisciplina._ListaUFCDS(0)._CodigoReferencia
                Dim referencialstring = dtoDisciplina._ListaUFCDS(0)._Referencial

                If Trim(codigoArea) <> "" AndAlso Trim(areastring) <> "" AndAlso Trim(referenciastring) <> "" Then
                    Dim form As New JCriarUFCDProfissional
                    Dim vm = New ViewModels.JCriarUFCDProfissionalVM_ModoCriacao(codigoArea, referenciastring, areastring, referencialstring)
                    vm.OnSave =
                      Sub(UFCD)
                          ' Reloading replaces _LDTODisciplinas with fresh service data, so
                          ' validated edits not yet saved are discarded.
                          RefreshDados()
                      End Sub
                    form.FomLoad_Mine(vm, True, _CursoUC, Nothing)
                    form.ShowDialog()
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Reloads from the service and refills the grids, which selects the first discipline again.
    ''' </summary>
    Private Sub RefreshDados()
        ' Ordenação das disciplinas por ordem alfabética
        _LDTODisciplinas = sCurso.GetConfigCursoDisciplinaUFCD(_IDCursoBase, _Lista3TurmasCurso)

        PreencheDisciplinas()
    End Sub

    ''' <summary>
    ''' Only administrators can open edit mode, and only for UC-type units that were created
    ''' manually; other rows ignore the double-click.
    ''' </summary>
    Private Sub DGUfcd_CellDoubleClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGUfcd.CellDoubleClick
        If e.RowIndex <> -1 AndAlso SessionHelper.GetFromSession.User.E_Administrador Then
            Dim ufcd = CType(DGUfcd.Rows(e.RowIndex).Tag, InovarProfissionalDAL.DALDTOs.DTOLinhaUFCD)
            If Not ufcd Is Nothing AndAlso ufcd._DoTipoUC AndAlso ufcd._UfcdCriadaManualmente Then
                Dim form As New JCriarUFCDProfissional
                Dim vm = New ViewModels.JCriarUFCDProfissionalVM_ModoEdicao(ufcd._CodigoArea, ufcd._CodigoReferencia, ufcd._Area, ufcd._Referencial, ufcd)
                vm.OnSave =
                    Sub(ufcdGravada)
                        RefreshDados()
                    End Sub
                form.FomLoad_Mine(vm, True, _CursoUC, ufcd)
                form.ShowDialog()
            End If
        End If
    End Sub
End Class
