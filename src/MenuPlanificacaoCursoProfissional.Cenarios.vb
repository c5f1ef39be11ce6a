' Handles the scenario part of the course planning screen for the course row that is current in
' DGSeleccaoCursoCurriculo. It totals the module hours held by each discipline control into nine
' year/period columns, and lets the user pick, save, delete or apply a named planning scenario.
' The ListaDisciplina controls in flpListaDisciplinas are the shared source: FillDisciplinas reads
' them for display, GetValoresDosControlosDisciplinas reads them for saving, and
' AbreJanelaDisciplinas reads them to decide which disciplines may still be offered. A
' cmbPlanificacao value of 0 marks a scenario not yet saved, which blocks applying and deleting
' and makes saving reset module keys. Saving, applying and deleting each end by hiding the combo
' and panel and calling ClearDisciplinas.
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL.DALDTOs
Imports InovarMais.Core.Web.Extensions.UI

Partial Public Class MenuPlanificacaoCursoProfissional
    Inherits UserControlBase

    ''' <summary>
    ''' Rebuilds DGDisciplinas and the nine total boxes from the current discipline controls. A
    ''' current course row is required, since its Tag is cast to DTOCursosOferecidos without a
    ''' check.
    ''' </summary>
    Private Sub FillDisciplinas()
        Cursor = Cursors.WaitCursor

        ' Clearing first means a rerun never appends to old rows or keeps stale totals.
        ClearDisciplinas()

        Dim dataCurso As DTOCursosOferecidos = DirectCast(DGSeleccaoCursoCurriculo.CurrentRow.Tag, DTOCursosOferecidos)

        ' Each year text is cut to its first four characters and passed through CInt, so those
        ' characters must form a number or CInt throws before any row is built.
        Me.GetTotalHorasPrevistas(dataCurso.PK_Turma1, dataCurso.PK_Turma2, dataCurso.PK_Turma3,
                                  CInt(Strings.Left(dataCurso.Ano1Texto, 4)), CInt(Strings.Left(dataCurso.Ano2Texto, 4)), CInt(Strings.Left(dataCurso.Ano3Texto, 4)))

        ' Course-wide accumulators. In every name the first digit (h1, Horas1, A1) selects the Ano
        ' column group, and the second (a1, Ano1P, P1) selects the P column within it.
        Dim h1_a1_S As Double = 0
        Dim h1_a2_S As Double = 0
        Dim h1_a3_S As Double = 0
        Dim h2_a1_S As Double = 0
        Dim h2_a2_S As Double = 0
        Dim h2_a3_S As Double = 0
        Dim h3_a1_S As Double = 0
        Dim h3_a2_S As Double = 0
        Dim h3_a3_S As Double = 0

        ' Each control gives a tuple: Item1 fills the first grid column and Item2 is the module
        ' list that is summed here and later stored in the row's Tag.
        For Each l As ListaDisciplina In Me.flpListaDisciplinas.Controls
            Dim tRet = l.getValoresDisciplina()

            ' Sticky flags, one per Ano group. Once a running sum for that group is above zero the
            ' flag stays True for the rest of this discipline's modules.
            Dim sTDHA1P1 As Boolean = False
            Dim sTDHA1P2 As Boolean = False
            Dim sTDHA1P3 As Boolean = False

            ' One tooltip line per module that has hours in that cell. Modules with zero hours add
            ' no line, so a cell's tooltip lists only the modules that make up its total.
            Dim ToolTipA1P1 As New List(Of String)
            Dim ToolTipA1P2 As New List(Of String)
            Dim ToolTipA1P3 As New List(Of String)
            Dim ToolTipA2P1 As New List(Of String)
            Dim ToolTipA2P2 As New List(Of String)
            Dim ToolTipA2P3 As New List(Of String)
            Dim ToolTipA3P1 As New List(Of String)
            Dim ToolTipA3P2 As New List(Of String)
            Dim ToolTipA3P3 As New List(Of String)

            ' Per-discipline sums. They are reset for each control, so one discipline's hours
            ' never leak into the next row.
            Dim sum_h1_a1 As Double = 0
            Dim sum_h1_a2 As Double = 0
            Dim sum_h1_a3 As Double = 0
            Dim sum_h2_a1 As Double = 0
            Dim sum_h2_a2 As Double = 0
            Dim sum_h2_a3 As Double = 0
            Dim sum_h3_a1 As Double = 0
            Dim sum_h3_a2 As Double = 0
            Dim sum_h3_a3 As Double = 0

            For Each mdcap As DTOModuloDisciplinaConfigAnoPeriodo In tRet.Item2
                'h1p1
                'h1p2
                'h1p3
                sum_h1_a1 += mdcap._Horas1Ano1P
                sum_h1_a2 += mdcap._Horas1Ano2P
                sum_h1_a3 += mdcap._Horas1Ano3P

                'Horas por disciplina por ano
                If mdcap._Horas1Ano1P > 0 Then
                    ' Example: a module with _Horas1Ano1P = 10 adds one line giving its code, its
                    ' name and "(10 H)" to the tooltip of column dgt1PAno1.
                    ToolTipA1P1.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas1Ano1P & " H)")
                End If
                If mdcap._Horas1Ano2P > 0 Then
                    ToolTipA1P2.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas1Ano2P & " H)")
                End If
                If mdcap._Horas1Ano3P > 0 Then
                    ToolTipA1P3.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas1Ano3P & " H)")
                End If

                If sum_h1_a1 + sum_h1_a2 + sum_h1_a3 > 0 Then sTDHA1P1 = True

                'h2p1
                'h2p2
                'h2p3
                sum_h2_a1 += mdcap._Horas2Ano1P
                sum_h2_a2 += mdcap._Horas2Ano2P
                sum_h2_a3 += mdcap._Horas2Ano3P

                'Horas por disciplina por ano
                If mdcap._Horas2Ano1P > 0 Then
                    ToolTipA2P1.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas2Ano1P & " H)")
                End If
                If mdcap._Horas2Ano2P > 0 Then
                    ToolTipA2P2.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas2Ano2P & " H)")
                End If
                If mdcap._Horas2Ano3P > 0 Then
                    ToolTipA2P3.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas2Ano3P & " H)")
                End If

                If sum_h2_a1 + sum_h2_a2 + sum_h2_a3 > 0 Then sTDHA1P2 = True

                'h3p1
                'h3p2
                'h3p3
                sum_h3_a1 += mdcap._Horas3Ano1P
                sum_h3_a2 += mdcap._Horas3Ano2P
                sum_h3_a3 += mdcap._Horas3Ano3P

                'Horas por disciplina por ano
                If mdcap._Horas3Ano1P > 0 Then
                    ToolTipA3P1.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas3Ano1P & " H)")
                End If
                If mdcap._Horas3Ano2P > 0 Then
                    ToolTipA3P2.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas3Ano2P & " H)")
                End If
                If mdcap._Horas3Ano3P > 0 Then
                    ToolTipA3P3.Add("» " & "(" & mdcap._CodigoModulo & ") " & mdcap._DesignacaoModulo & " (" & mdcap._Horas3Ano3P & " H)")
                End If

                If sum_h3_a1 + sum_h3_a2 + sum_h3_a3 > 0 Then sTDHA1P3 = True
            Next

            'Se uma das disciplinas tem horas manda dados
            If sTDHA1P1 OrElse sTDHA1P2 OrElse sTDHA1P3 Then
                Me.DGDisciplinas.Rows.Add(tRet.Item1, sum_h1_a1, sum_h1_a2, sum_h1_a3, sum_h2_a1, sum_h2_a2, sum_h2_a3, sum_h3_a1, sum_h3_a2, sum_h3_a3)
                ' The row just added is taken from the end of the grid so that its Tag and its
                ' tooltips can be set.
                Dim newRow As DataGridViewRow = LastRow(DGDisciplinas)
                newRow.Tag = tRet.Item2

                ' String.Join on an empty list gives an empty tooltip, so cells with no
                ' contributing module show none.
                newRow.Cells(dgt1PAno1.Name).ToolTipText = String.Join(vbNewLine, ToolTipA1P1)
                newRow.Cells(dgt2PAno1.Name).ToolTipText = String.Join(vbNewLine, ToolTipA1P2)
                newRow.Cells(dgt3PAno1.Name).ToolTipText = String.Join(vbNewLine, ToolTipA1P3)
                newRow.Cells(dgt1PAno2.Name).ToolTipText = String.Join(vbNewLine, ToolTipA2P1)
                newRow.Cells(dgt2PAno2.Name).ToolTipText = String.Join(vbNewLine, ToolTipA2P2)
                newRow.Cells(dgt3PAno2.Name).ToolTipText = String.Join(vbNewLine, ToolTipA2P3)
                newRow.Cells(dgt1PAno3.Name).ToolTipText = String.Join(vbNewLine, ToolTipA3P1)
                newRow.Cells(dgt2PAno3.Name).ToolTipText = String.Join(vbNewLine, ToolTipA3P2)
                newRow.Cells(dgt3PAno3.Name).ToolTipText = String.Join(vbNewLine, ToolTipA3P3)

                'Acumulado horas previstas curso
                h1_a1_S += sum_h1_a1
                h1_a2_S += sum_h1_a2
                h1_a3_S += sum_h1_a3
                h2_a1_S += sum_h2_a1
                h2_a2_S += sum_h2_a2
                h2_a3_S += sum_h2_a3
                h3_a1_S += sum_h3_a1
                h3_a2_S += sum_h3_a2
                h3_a3_S += sum_h3_a3
            End If
        Next

        'Acumulado horas previstas curso
        txt1PAno1.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h1_a1_S, 2)
        txt2PAno1.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h1_a2_S, 2)
        txt3PAno1.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h1_a3_S, 2)
        txt1PAno2.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h2_a1_S, 2)
        txt2PAno2.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h2_a2_S, 2)
        txt3PAno2.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h2_a3_S, 2)
        txt1PAno3.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h3_a1_S, 2)
        txt2PAno3.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h3_a2_S, 2)
        txt3PAno3.Text = InovarProfissionalDAL.DAL.UtilService.Arredonda(h3_a3_S, 2)

        ' Runs only after all nine totals have been written to the text boxes.
        Me.CalculaHorasEmFalta()

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Resets the grid, the log label and both sets of nine boxes, and hides the delete button. The
    ''' button is shown again only when a saved scenario is picked in the combo.
    ''' </summary>
    Private Sub ClearDisciplinas()
        DGDisciplinas.Clear()

        btApagarCenario.Visible = False

        lblLog.Text = ""

        txt1PAno1.Text = ""
        txt2PAno1.Text = ""
        txt3PAno1.Text = ""
        txt1PAno2.Text = ""
        txt2PAno2.Text = ""
        txt3PAno2.Text = ""
        txt1PAno3.Text = ""
        txt2PAno3.Text = ""
        txt3PAno3.Text = ""

        txt1PAno1Falta.Text = ""
        txt2PAno1Falta.Text = ""
        txt3PAno1Falta.Text = ""
        txt1PAno2Falta.Text = ""
        txt2PAno2Falta.Text = ""
        txt3PAno2Falta.Text = ""
        txt1PAno3Falta.Text = ""
        txt2PAno3Falta.Text = ""
        txt3PAno3Falta.Text = ""
    End Sub

    ''' <summary>
    ''' The Tag keeps the last value that was acted on, so picking the same value again does
    ''' nothing. While the Tag is Nothing, CInt gives 0, so a first pick of 0 is also ignored.
    ''' </summary>
    Private Sub cmbPlanificacao_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPlanificacao.SelectedValueChanged
        If cmbPlanificacao.SelectedItem IsNot Nothing AndAlso Not Inicio AndAlso (CInt(cmbPlanificacao.Tag) <> CInt(cmbPlanificacao.SelectedValue)) Then

            cmbPlanificacao.Tag = CInt(cmbPlanificacao.SelectedValue)

            ' Value 0 starts a new scenario: the existing discipline controls are removed and the
            ' discipline picker opens on an empty panel.
            If CInt(cmbPlanificacao.SelectedValue) = 0 AndAlso cmbPlanificacao.Visible = True Then
                ' ToList takes a snapshot, so the loop never walks the live Controls collection
                ' while its members are being disposed.
                For Each c As ListaDisciplina In Me.flpListaDisciplinas.Controls.Cast(Of ListaDisciplina)().ToList()
                    c.Dispose()
                Next

                ClearDisciplinas()

                flpListaDisciplinas.Controls.Clear()

                AbreJanelaDisciplinas()
            Else
                ' Any other value loads that saved scenario with no extra disciplines, and
                ' deleting it becomes possible.
                FillControlos(CInt(cmbPlanificacao.SelectedValue), New List(Of Integer))

                btApagarCenario.Visible = True
            End If
        End If
    End Sub

    Private Sub BtGravarCenario_Click(sender As Object, e As EventArgs) Handles BtGravarCenario.Click
        ' Saving needs a visible combo with a selection, a current course row and at least one
        ' discipline row in the grid.
        If cmbPlanificacao.Visible = False OrElse cmbPlanificacao.SelectedItem Is Nothing OrElse DGSeleccaoCursoCurriculo.CurrentRow Is Nothing OrElse DGDisciplinas.Rows.Count = 0 Then
            MyMsg.W("Não existem dados para gravar")
            Exit Sub
        End If

        Dim dataCurso As DTOCursosOferecidos = DirectCast(DGSeleccaoCursoCurriculo.CurrentRow.Tag, DTOCursosOferecidos)

        Dim pk_planif = CInt(cmbPlanificacao.SelectedValue)

        ' The dialog gets an empty name for a new scenario, or the current name for a saved one.
        ' The real save runs only when the dialog raises GravouNome.
        Dim f As New JNomePlanificacao
        AddHandler f.GravouNome, AddressOf GravaCenarioPlanificacao
        f.PopulateForm(pk_planif, If(pk_planif = 0, "", cmbPlanificacao.GetItemText(cmbPlanificacao.SelectedItem)), dataCurso.PK_Turma1, dataCurso.PK_Turma2, dataCurso.PK_Turma3)
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handler for GravouNome. It gathers the module lists from every discipline control and saves
    ''' them against the current course, clearing the screen afterwards.
    ''' </summary>
    Private Sub GravaCenarioPlanificacao(PKPlanif As Integer, NomePlanificacao As String)
        Cursor = Cursors.WaitCursor

        Dim DictDisc As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)) = Me.GetValoresDosControlosDisciplinas()
        Dim dataCurso As DTOCursosOferecidos = DirectCast(DGSeleccaoCursoCurriculo.CurrentRow.Tag, DTOCursosOferecidos)

        Me.SaveCenarioPlanificacao(PKPlanif, NomePlanificacao, dataCurso, DictDisc, True)

        Cursor = Cursors.Default
    End Sub

    Private Sub SaveCenarioPlanificacao(PKPlanif As Integer, NomePlanificacao As String, dc As DTOCursosOferecidos, DictDisc As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)), LimpaDados As Boolean)
        Cursor = Cursors.WaitCursor

        ' For a new scenario, every module key is reset to 0, so no module carries a key from a
        ' scenario that was loaded earlier into the new one.
        If PKPlanif = 0 Then
            For Each EdAno As Integer In DictDisc.Keys
                For Each mdcap As DTOModuloDisciplinaConfigAnoPeriodo In (From x In DictDisc(EdAno)
                                                                          Where x._PKPlanificacaoCursoHora <> 0)
                    mdcap._PKPlanificacaoCursoHora = 0
                Next
            Next
        End If

        'Grava planificação
        sCursoNew.SavePlanificacaoCurso(PKPlanif, dc.PK_Turma1, dc.PK_Turma2, dc.PK_Turma3, NomePlanificacao, DictDisc, Me.myApp.Config_profissional.LogUtilizadorIP)

        ' AtualizaCargaHorarioCurso passes False because it still has its update to run, and it
        ' clears the screen itself afterwards.
        If LimpaDados Then
            cmbPlanificacao.Visible = False
            flpListaDisciplinas.Visible = False
            ClearDisciplinas()
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a map from each control's Tag, used as the matrix PK, to its module list. Hidden
    ''' controls are included too. Dictionary.Add throws if two controls share the same Tag.
    ''' </summary>
    Private Function GetValoresDosControlosDisciplinas() As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))
        Dim dict As New Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))

        For Each ctrl As ListaDisciplina In Me.flpListaDisciplinas.Controls
            Dim l = ctrl.getValoresDisciplina
            Dim lMdcp = l.Item2
            dict.Add(ctrl.Tag, lMdcp)
        Next

        Return dict
    End Function

    Private Sub btDisciplinas_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btDisciplinas.Click
        ' The picker needs a scenario to be chosen, because AbreJanelaDisciplinas reads the
        ' selected value.
        If cmbPlanificacao.SelectedItem Is Nothing Then
            MyMsg.W("Cenário de planificação inválido")
            cmbPlanificacao.Focus()
            Exit Sub
        End If

        AbreJanelaDisciplinas()
    End Sub

    ''' <summary>
    ''' Offers each discipline in _ListaD whose Fk_Disciplina is not in _ListaPKDiscTecnica as a
    ''' tuple of (matrix PK, name, disabled).
    ''' </summary>
    Private Sub AbreJanelaDisciplinas()
        Dim LDisciplinasOpcionais As New List(Of Tuple(Of Integer, String, Boolean))
        Dim LPKExistentes As New List(Of Integer)
        Dim DictPkDisciplinasExistentes As New Dictionary(Of Integer, Boolean)

        ' Only visible controls count as already shown. Those whose CheckNovoRegisto is True are
        ' also recorded once in the dictionary.
        For Each lista As ListaDisciplina In Me.flpListaDisciplinas.Controls
            If lista.Visible Then
                Dim pkMatriz As Integer = lista.Tag
                If lista.CheckNovoRegisto AndAlso DictPkDisciplinasExistentes.ContainsKey(pkMatriz) = False Then
                    DictPkDisciplinasExistentes.Add(pkMatriz, True)
                End If
                LPKExistentes.Add(pkMatriz)
            End If
        Next

        ' Example with A shown and CheckNovoRegisto True, B shown and False, C not shown. For a
        ' new scenario (value 0), A and B are listed disabled and C enabled. For a saved scenario,
        ' A is listed disabled, B is skipped and C is enabled.
        Dim bGerarOpcionais As Boolean = CInt(cmbPlanificacao.SelectedValue) = 0

        For Each ddTecnica As DTODisciplinasCurso In Me._ListaD
            If _ListaPKDiscTecnica.Contains(ddTecnica.Fk_Disciplina) = False Then
                Dim bDisableSelection As Boolean = False
                If LPKExistentes.Contains(ddTecnica.IDMatrizCurricular) Then
                    If bGerarOpcionais Then
                        bDisableSelection = True
                    Else
                        If DictPkDisciplinasExistentes.ContainsKey(ddTecnica.IDMatrizCurricular) = False Then
                            Continue For 'Já não tem 
                        End If
                        bDisableSelection = True
                    End If
                End If
                LDisciplinasOpcionais.Add(Tuple.Create(ddTecnica.IDMatrizCurricular, ddTecnica.NomeExtenso, bDisableSelection))
            End If
        Next

        ' Disabled entries count here, so the dialog still opens when every offered discipline is
        ' disabled.
        If LDisciplinasOpcionais.Count = 0 Then
            MyMsg.W("Não existem disciplinas em falta")
            Exit Sub
        End If

        Dim f As New JEscolherDisciplinas
        AddHandler f.EscolheuDisciplina, AddressOf AdicionouDisciplinas
        f.PopulateForm(LDisciplinasOpcionais)
        f.ShowDialog()
    End Sub

    ''' <summary>
    ''' Handler for EscolheuDisciplina. It reloads the controls for the selected scenario and adds
    ''' the matrix PKs that were chosen.
    ''' </summary>
    Private Sub AdicionouDisciplinas(ByVal LPksMatriz As List(Of Integer))
        Me.FillControlos(CInt(cmbPlanificacao.SelectedValue), LPksMatriz)
    End Sub

    Private Sub btAplicarCargaHoraria_Click(sender As Object, e As EventArgs) Handles btAplicarCargaHoraria.Click
        ' Applying needs a saved scenario, because a value of 0 has no stored planning to apply.
        If (cmbPlanificacao.SelectedItem Is Nothing OrElse
            CInt(cmbPlanificacao.SelectedValue) = 0) Then
            MyMsg.W("Ainda não gravou este cenário de planificação")
            Exit Sub
        End If


        Dim drCurrentRow = DGSeleccaoCursoCurriculo.CurrentRow
        Dim dataCurso As DTOCursosOferecidos = DirectCast(drCurrentRow.Tag, DTOCursosOferecidos)

        ' The update runs only through the confirmation callback. The prompt names the course, the
        ' text of its dgtInicioFim cell and the scenario.
        MyMsg.YN("Atualizar carga horária do curso selecionado '" & dataCurso.Nome & " (" & CStr(drCurrentRow.Cells(dgtInicioFim.Name).Value) & ")' com base no cenário '" & cmbPlanificacao.GetItemText(cmbPlanificacao.SelectedItem) & "?'", "Validação", AddressOf AtualizaCargaHorarioCurso)
    End Sub

    Private Sub AtualizaCargaHorarioCurso()
        Cursor = Cursors.WaitCursor

        Dim valorFormula1 As Double = 0
        Dim valorFormula2 As Double = 0
        Dim valorFormula3 As Double = 0

        Dim OferecidosT As DTOCursosOferecidos = DirectCast(DGSeleccaoCursoCurriculo.CurrentRow.Tag, DTOCursosOferecidos)

        ' Each year text is cut to its first four characters and converted to Integer by
        ' assignment, so those characters must be numeric or the conversion throws.
        Dim AnoLect1 As Integer = Strings.Left(OferecidosT.Ano1Texto, 4)
        Dim AnoLect2 As Integer = Strings.Left(OferecidosT.Ano2Texto, 4)
        Dim AnoLect3 As Integer = Strings.Left(OferecidosT.Ano3Texto, 4)

        ' One formula value is fetched per year, and all three are passed to the update in year
        ' order.
        valorFormula1 = myApp.Config_profissional.GetValorFormulaParaMinutosTempoLectivo(AnoLect1)
        valorFormula2 = myApp.Config_profissional.GetValorFormulaParaMinutosTempoLectivo(AnoLect2)
        valorFormula3 = myApp.Config_profissional.GetValorFormulaParaMinutosTempoLectivo(AnoLect3)


        Dim DictDisc As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)) = Me.GetValoresDosControlosDisciplinas()
        Dim PKPlanif As Integer = CInt(cmbPlanificacao.SelectedValue)
        ' The scenario is saved first, without clearing the screen, so the stored planning matches
        ' the DictDisc that the update then uses.
        Me.SaveCenarioPlanificacao(PKPlanif, cmbPlanificacao.GetItemText(cmbPlanificacao.SelectedItem), OferecidosT, DictDisc, False)

        Dim myLog As List(Of String) = sCursoNew.UpdateCargaHorarioCursoPelaPlanificacao(PKPlanif, valorFormula1, valorFormula2, valorFormula3, DictDisc, Me.myApp.Config_profissional.LogUtilizadorIP, Me.GetCallerIP)

        ' The screen is cleared only after the update returns its log, since DictDisc has already
        ' been built from the controls.
        cmbPlanificacao.Visible = False
        flpListaDisciplinas.Visible = False
        Me.ClearDisciplinas()

        ' Any log lines are shown together, one per line, in a single popup.
        If myLog.Count > 0 Then
            UtilsProfissional.OpenPopupErrosProgressBar(String.Join(vbNewLine, myLog))
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub btApagarCenario_Click(sender As Object, e As EventArgs) Handles btApagarCenario.Click
        ' Deleting is refused for an unsaved scenario, because value 0 has no stored record.
        If (cmbPlanificacao.SelectedItem Is Nothing OrElse
            CInt(cmbPlanificacao.SelectedValue) = 0) Then
            MyMsg.W("Ainda não gravou este cenário de planificação")
            Exit Sub
        End If

        MyMsg.YN("Apagar o cenário '" & cmbPlanificacao.GetItemText(cmbPlanificacao.SelectedItem) & "'?", "Validação", AddressOf ApagaCenario)
    End Sub

    ''' <summary>
    ''' Confirmation callback. It deletes the scenario by the selected value, then hides the combo
    ''' and panel and clears the screen, just as saving does.
    ''' </summary>
    Private Sub ApagaCenario()
        Cursor = Cursors.WaitCursor

        sCursoNew.DeletePlanificacaoCurso(CInt(cmbPlanificacao.SelectedValue), Me.myApp.Config_profissional.LogUtilizadorIP)

        cmbPlanificacao.Visible = False
        flpListaDisciplinas.Visible = False
        ClearDisciplinas()

        Cursor = Cursors.Default
    End Sub

    Private Sub btRegistoCompleto_Click(sender As Object, e As EventArgs) Handles btRegistoCompleto.Click
        ' Unlike the other buttons, this handler makes no check on the scenario or the course row
        ' before calling AbreDetalhes.
        AbreDetalhes()
    End Sub

End Class
