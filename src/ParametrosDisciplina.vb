' Edits the evaluation parameters of one course, discipline and discipline group in a grid, with
' one checkbox column per school year marking whether each parameter is available in that year.
' PopulateForm must run first: it stores the keys in fields, rebuilds the year columns and calls
' PreencheDG, which loads the parameters and adds one row per parameter through AddRow, keeping
' each DTO in its row's Tag. The add, delete, save and copy handlers all read those fields and
' Tags. Save and copy reload the grid afterwards.
Imports InovarServices.EnsinoBasico.ParametroAvaliacao
Imports InovarServices.EnsinoBasico
Imports InovarServices
Imports InovarServices.EstruturasDeDados
Imports InovarServices.DALDTOs
Imports InovarServices.GLOBAL_.Profissional
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions

Public Class ParametrosDisciplina
  Inherits UserControlBase

  Dim _thisPKCurso As Integer
  Dim _thisPKDisciplina As Integer
  Dim _thisPKGrupoOpcaoDisciplinar As Integer
  Dim _thisTipo As ParametroAvaliacao.TipoParametro
  Dim _idTurma As Integer
  Dim sCurriculoNL As New CurriculosServiceNovoLayout
  ''' <summary>
  ''' Built in PopulateForm. Its order sets the order of the checkbox columns after dgtOrdem, and
  ''' btnSave_Click maps the checkboxes back to years through it.
  ''' </summary>
  Dim _lAnosNomeEscolar As List(Of DTONomeAnoEscolar)
  ''' <summary>
  ''' Maps a parameter key to whether it already has grades. It is filled in PreencheDG and read in
  ''' AddRow.
  ''' </summary>
  Dim _hParametroEmUso As Dictionary(Of Integer, Boolean)

  Private _app As AppItem
  ''' <summary>
  ''' Zero for the Profissional app, otherwise the session's school year. It is passed to every
  ''' load, and copying reads the year before it.
  ''' </summary>
  Private _anoLetivo As Integer
  Dim dirtyWarning As New WarningOnDirty()


  Public Sub New()
    ' This call is required by the Web Form Designer.
    InitializeComponent()
    ' The save button is wired as the warning control and the grid as the change source only at
    ' run time, not in the designer.
    If Not IsInDesignMode Then
      dirtyWarning.SetWarningControl(btnSave, True)
      dirtyWarning.SetControlsToHandlerWhenDirty(DGParametros)
    End If

  End Sub


  Public Sub PopulateForm(ByVal pkCurso As Integer, ByVal pkDisciplina As Integer, ByVal pkGrupoOpcaoDisciplinar As Integer, ByVal tipo As ParametroAvaliacao.TipoParametro, ByVal idTurma As Integer, app As AppItem)
    ' Warnings stay off while columns and rows are rebuilt, so loading does not count as an edit.
    ' They are turned back on at the end of this method.
    dirtyWarning.SetWarningsToEnableTo(False)
    dirtyWarning.SetOriginalWarningControlTemplate()

    _thisPKCurso = pkCurso
    _thisPKDisciplina = pkDisciplina
    _thisPKGrupoOpcaoDisciplinar = pkGrupoOpcaoDisciplinar
    _thisTipo = tipo
    _idTurma = idTurma

    _app = app
    ' Profissional works without a school year, so the previous-year copy button is hidden.
    If _app = AppItem.Profissional Then
      _anoLetivo = 0
      btCopiarParametros.Visible = False
    Else
      _anoLetivo = SessionHelper.GetFromSession.AnoLectivo.Inteiro
      btCopiarParametros.Visible = True
    End If

    'Parte de limpeza legada (resolucao problemas com desenho com a alteracao do properrtio anchor da listagem)
    DGParametros.ClearSelection()
    ' Columns are collected first and removed in a second loop, because removing from Columns
    ' while enumerating it would break the For Each. Only dgtParametro and dgtOrdem survive, so
    ' repeated calls do not pile up year columns.
    Dim colunasParaRemover = New List(Of Gizmox.WebGUI.Forms.DataGridViewColumn)
    For Each c As Gizmox.WebGUI.Forms.DataGridViewColumn In DGParametros.Columns
      If Not c.Name.IsIn(dgtParametro.Name, dgtOrdem.Name) Then
        If DGParametros.Columns.Contains(c) Then
          colunasParaRemover.Add(c)
        End If
      End If
    Next
    For Each c In colunasParaRemover
      DGParametros.Columns.Remove(c)
    Next

    _lAnosNomeEscolar = New List(Of DTONomeAnoEscolar)
    If _app = AppItem.Profissional Then
      Dim daParametros = ProfisionalService.GetDadosAnosNomeEscolarTurma(_idTurma, pkCurso, ApplicationHelper.GetFromApplication().Config_profissional.AnoCurricular123)
      _lAnosNomeEscolar = daParametros.ListaNomeAnoEscolar
    Else
      Dim fkNivelEnsino = New CurriculosService().DaIDNivelEnsinoPeloCurso(pkCurso)
      _lAnosNomeEscolar = New CurriculosServiceNovoLayout().DaListaAnosNivelEnsino(fkNivelEnsino, 0)
    End If


    For Each a In _lAnosNomeEscolar
      Dim checkboxCol As New Gizmox.WebGUI.Forms.DataGridViewCheckBoxColumn()
      ' The column name doubles as the lookup key. btnSave_Click builds the same name with the
      ' same test, so both places must change together.
      If a.FK_NivelEnsino = 22 Then
        checkboxCol.Name = a.Designacao
        checkboxCol.HeaderText = a.Designacao
      Else
        checkboxCol.Name = a.NomeAbreviadoParaTurma
        checkboxCol.HeaderText = a.NomeAbreviadoParaTurma
      End If
      checkboxCol.ReadOnly = False
      checkboxCol.Visible = True
      checkboxCol.Width = 60
      DGParametros.Columns.Add(checkboxCol)
    Next

    PreencheDG()
    dirtyWarning.SetWarningsToEnableTo(True)
    dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
  End Sub

  Private Sub PreencheDG()
    ' Clears the rows. The year columns built by PopulateForm remain.
    DGParametros.Clear()
    DGParametros.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]

    Dim pService As New ParametroAvaliacaoService
    Dim daParametros = New List(Of DTOParametroAvaliacao)

    If _app = AppItem.Profissional Then
      daParametros = pService.DaListaParametrosProfissional(pkcurso:=_thisPKCurso,
                                    PKdisciplina:=_thisPKDisciplina,
                                    PKgrupoOpcao:=_thisPKGrupoOpcaoDisciplinar,
                                    anoletivo:=_anoLetivo,
                                    tipo:=_thisTipo,
                                    fkAvaliacao:=0,
                                    lAnosNomeEscolar:=_lAnosNomeEscolar,
                                    idTurma:=_idTurma,
                                    colTo123:=ApplicationHelper.GetFromApplication().Config_profissional.AnoCurricular123)
    Else
      daParametros = pService.DaListaParametros(pkcurso:=_thisPKCurso, PKdisciplina:=_thisPKDisciplina, PKgrupoOpcao:=_thisPKGrupoOpcaoDisciplinar, anoletivo:=_anoLetivo, tipo:=_thisTipo, fkAvaliacao:=0)
    End If


    ' One batch lookup covers all loaded keys, and AddRow reads the result per row.
    _hParametroEmUso = pService.VerificaSeParametrosTemNotas(daParametros.Select(Function(x) x.PK_ParametroAvaliacao), True, False)

    For Each d In daParametros
      AddRow(d)
    Next

    DGParametros.Update()
    ' Puts Add and Delete side by side, right-aligned to the parameter column's edge. For example,
    ' with grid Left 10, column width 300 and buttons 25 wide, Add lands at 260 and Del at 285.
    btnAdd.Left = (DGParametros.Left + dgtParametro.Width) - btnAdd.Width - btnDel.Width
    btnDel.Left = (DGParametros.Left + dgtParametro.Width) - btnDel.Width

  End Sub

  Private Sub AddRow(ByVal item As DTOParametroAvaliacao)
    Dim currRow = DGParametros.Rows.Add()
    Dim nColAno As Integer
    DGParametros.AddValue(currRow, dgtParametro.Index, item.Parametro)
    DGParametros.AddValue(currRow, dgtOrdem.Index, item.Ordem)


    Dim nColunasAnoMax As Integer = item.AnosDisponiveis.Count
    ' Year values fill the columns right after dgtOrdem in AnosDisponiveis order, which has to
    ' match the column order taken from _lAnosNomeEscolar.
    nColAno = dgtOrdem.Index + 1
    For Each ano In item.AnosDisponiveis
      If DGParametros.Columns.Count >= nColunasAnoMax Then
        DGParametros.AddValue(currRow, nColAno, ano.Disponivel)
        nColAno += 1
        ' Try with default False leaves parameters absent from the map editable. Parameters with
        ' grades get a read-only name cell and a tooltip.
        If _hParametroEmUso.Try(item.PK_ParametroAvaliacao, False) Then
          DGParametros.Rows(currRow).Cells(dgtParametro.Index).ReadOnly = True
          DGParametros.Rows(currRow).Cells(dgtParametro.Index).ToolTipText = "Parâmetro em uso!" & Environment.NewLine & "Já não é possível fazer alterações ao nome."
        End If
      End If
    Next

    ' The Tag keeps the DTO, so delete and save work on the loaded object with its key and year
    ' entries.
    DGParametros.Rows(currRow).Tag = item

  End Sub

  Private Sub btnAdd_Click(sender As Object, e As System.EventArgs) Handles btnAdd.Click
    ' The new DTO gets one entry per year, all ticked with Id 0, so AddRow fills every year
    ' column. Its parameter key is left at its default.
    Dim newItem As New ParametroAvaliacao.DTOParametroAvaliacao

    For Each an In _lAnosNomeEscolar
      newItem.AnosDisponiveis.Add(New ParametroAvaliacao.DTOParametroAvaliacao.AnoDisponivel With {.Id = 0, .IdAno = an.PK_NomeAnoEscolar, .Disponivel = True})
    Next

    AddRow(newItem)
    ' Places the cursor in the name cell of the row just added.
    DGParametros.CurrentCell = DGParametros(dgtParametro.Index, DGParametros.LastRow.Index)
    DGParametros.Focus()
  End Sub

  Private Sub btnDel_Click(sender As Object, e As System.EventArgs) Handles btnDel.Click
    ' Reads the selected row's DTO. Nothing happens when no row is selected.
    Dim cItem = DGParametros.CurrentTag(Of DTOParametroAvaliacao)()

    If cItem IsNot Nothing Then
      Dim sParamAv As New ParametroAvaliacaoService

      Dim sAviso As String = ""
      ' The grades check only chooses the wording. Deletion runs only when the user answers Yes.
      If sParamAv.VerificaSeParametroTemNotas(cItem.PK_ParametroAvaliacao, True, False) Then
        sAviso += String.Join(Environment.NewLine, "ATENÇÃO:", "Há alunos com este parâmetro avaliado.", "Se o apagar, essas avaliações também serão removidas.", "", "Deseja prosseguir com a eliminação?")
      Else
        sAviso = "Deseja eliminar o parâmetro selecionado?"
      End If

      MyMsg.YN(sAviso, Sub() RemoveRow(cItem))
    End If
  End Sub

  Private Sub RemoveRow(item As DTOParametroAvaliacao)
    Dim pService As New ParametroAvaliacaoService
    Dim sessao As SessionHelper = SessionHelper.GetFromSession()

    ' The parameter and its grades are deleted through the service at once, without waiting for
    ' save.
    pService.ApagaParametro(item.PK_ParametroAvaliacao, sessao.User.Nome, General.GetCallerIP(Me))
    pService.ApagaNotasDoParametro(item.PK_ParametroAvaliacao, sessao.User.Nome, General.GetCallerIP(Me))

    ' Only the grid row is dropped here, with no reload from the service.
    DGParametros.Rows.Remove(DGParametros.CurrentRow)
    DGParametros.Update()

  End Sub

  Private Sub btnSave_Click(sender As Object, e As System.EventArgs) Handles btnSave.Click

    Dim dados As New List(Of DTOParametroAvaliacao)
    Dim sessao As SessionHelper = SessionHelper.GetFromSession()

    ' Every row is sent, changed or not. Cell values and the form's keys are written into the Tag
    ' DTOs in place.
    For Each linha As Gizmox.WebGUI.Forms.DataGridViewRow In DGParametros.Rows
      Dim tpar As DTOParametroAvaliacao = linha.Tag
      tpar.AnoLectivo = _anoLetivo
      tpar.FK_Curso = _thisPKCurso
      tpar.FK_Disciplina = _thisPKDisciplina
      tpar.FK_GrupoOpcaoDisciplinar = _thisPKGrupoOpcaoDisciplinar
      '.. detalhes (configuracoes avaliacao)
      tpar.Ordem = CInteger(linha.Cells(dgtOrdem.Index).Value)
      tpar.Parametro = CString(linha.Cells(dgtParametro.Index).Value)
      ' The type is stored by its name.
      tpar.TipoParametro = _thisTipo.GetName
      tpar.AppItem = CInt(_app)

      For Each t In _lAnosNomeEscolar
        ' Each year's cell is found by the same naming rule as in PopulateForm. Years that the DTO
        ' has no entry for are skipped.
        Dim au = tpar.AnosDisponiveis.Find(Function(x) x.IdAno = t.PK_NomeAnoEscolar)
        Dim key = If(t.FK_NivelEnsino = 22, t.Designacao, t.NomeAbreviadoParaTurma)
        If au IsNot Nothing Then
          au.Disponivel = CBool(linha.Cells(key).Value)
        End If
      Next

      dados.Add(tpar)
    Next

    Dim pService As New ParametroAvaliacaoService
    ' After saving, the grid is rebuilt from the service, so the Tags and in-use locks reflect
    ' what was stored.
    pService.GravaParametros(dados, sessao.User.Nome, General.GetCallerIP(Me))

    PreencheDG()
  End Sub


  Private Sub btCopiarParametros_Click(sender As Object, e As System.EventArgs) Handles btCopiarParametros.Click
    If _app <> AppItem.Profissional Then
      Dim pService As New ParametroAvaliacaoService
      ' Queries the year before the current one with the same keys. If it has none, the user is
      ' warned; otherwise confirmation is asked before copying.
      Dim anoAnterior = pService.DaListaParametros(_thisPKCurso, _thisPKDisciplina, _thisPKGrupoOpcaoDisciplinar, _anoLetivo - 1, _thisTipo, 0)

      If Not anoAnterior.Any Then
        MyMsg.W("Não existem parâmetros do ano letivo anterior.")

      Else
        MyMsg.YN("Copiar os parâmetros e áreas parâmetro do ano letivo anterior?", AddressOf CopiaParametrosAnoLectivoAnterior)
      End If
    End If
  End Sub

  Private Sub CopiaParametrosAnoLectivoAnterior()
    If _app <> AppItem.Profissional Then
      ' A wait cursor shows during the copy and the reload, then is reset.
      Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor
      Dim pService As New ParametroAvaliacaoService
      pService.RecuperaParametrosAnoAnterior(_thisPKCurso, _thisPKDisciplina, _thisPKGrupoOpcaoDisciplinar, _anoLetivo, _thisTipo, 0, SessionHelper.GetFromSession.User.Username, General.GetCallerIP(Me))
      ' Parameters whose names already exist in the current year are skipped by the copy, as the
      ' message tells the user.
      MyMsg.W("Parâmetros copiados do ano anterior." & Environment.NewLine & "Parâmetros com designações iguais serão ignorados.")
      PreencheDG()
      Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End If
  End Sub


End Class
