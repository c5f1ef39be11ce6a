' A form for one course subject across the three school years of a professional course, where the
' user edits each module's order, hours and class periods per year and then saves them.
' PopulateForm loads the module list into the grid and records the initial state, in the initial
' hour total and the per-year distribution keys. Cell edits recompute periods and totals. Saving
' first asks for confirmation for each year where hours were cleared on modules that already have
' grades, then checks teacher assignments. It then persists the rows, logs the cleared hours and
' propagates changes to enrolled classes. Side buttons insert or remove UFCD modules, create
' Portuguese modules and open related dialogs, reusing the row DTOs held in each row's Tag.
Option Strict On
Option Explicit On

Imports System.Linq
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Forms.Office
Imports i9.ExcelManager
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarMais.Core.Extensions.Data
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarServices.GLOBAL_.Profissional
Imports InovarAlunos.Commons.Const
Imports InovarMais.Core
Imports InovarServices.GLOBAL_


Public Class JDisciplinaProfissional
    Inherits FormBase

    ''' <summary>
    ''' Shared by PreenchePrecedencias, SaveDados, VerificaModulosComNotas and the UFCD removal
    ''' handlers; PopulateForm declares its own local of the same name instead of using this one.
    ''' </summary>
    Private ServicoModulo As New ModuloService
    Private ServicoTurma As New TurmaService
    Private sProfWeb As New ProfessorWebServise
    Private sTurmaWeb As New TurmaWebService
    ''' <summary>
    ''' Module list loaded by PopulateForm, with null precedences replaced by -1;
    ''' PreenchePrecedencias reads it, so it must be filled before the precedence combo is built.
    ''' </summary>
    Private _Detalhe As List(Of DTOModulosDisciplina)
    ''' <summary>
    ''' Sum of HorasTotal over the rows shown at load time; SaveDados compares it to the saved
    ''' totals to decide whether enrolled classes need updating.
    ''' </summary>
    Private TotalHorasIniciais As Double
    ''' <summary>
    ''' Distribution keys of year 1 modules that had nonzero hours when loaded;
    ''' VerificaModulosComProfessores compares their count with the count of modules cleared on
    ''' save. The year 2 and year 3 lists below work the same way.
    ''' </summary>
    Private LPKsDistribInicial1Ano As New List(Of Integer)
    Private LPKsDistribInicial2Ano As New List(Of Integer)
    Private LPKsDistribInicial3Ano As New List(Of Integer)
    Private dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Confirmation text per year, set by VerificaModulosComNotas when cleared hours hit modules
    ''' with grades; an empty string means that year needs no confirmation, and saving only proceeds
    ''' once all three are empty.
    ''' </summary>
    Private _ListaErrosNotasHoras1Ano As String = ""
    Private _ListaErrosNotasHoras2Ano As String = ""
    Private _ListaErrosNotasHoras3Ano As String = ""
    ''' <summary>
    ''' Hours per class period for each year, used to turn hours into periods. For example, 0.75
    ''' shows as "1T = 45M" in the year header and 30 hours become Ceiling(30 / 0.75) = 40 periods.
    ''' A value of 0 leaves periods at 0.
    ''' </summary>
    Private _ValorFormulaTempos1Ano As Double = 0
    Private _ValorFormulaTempos2Ano As Double = 0
    Private _ValorFormulaTempos3Ano As Double = 0
    ''' <summary>
    ''' School year of each of the three classes, read in PopulateForm; year 1's value drives the
    ''' UFCD button rule, the Mathematics marker, the orange highlight and the Portuguese module
    ''' call.
    ''' </summary>
    Private _AnoLet1 As Integer = 0
    Private _AnoLet2 As Integer = 0
    Private _AnoLet3 As Integer = 0
    Private _DisciplPLNM As Boolean = False
    Private _DisciplMatematica As Boolean = False
    ''' <summary>
    ''' Set during row loading when any Mathematics module gets the "(*)" prefix;
    ''' CheckLegendaMatematica2024 uses it to show or hide the legend.
    ''' </summary>
    Private _MostraLegendaMatematica2024 As Boolean = False

    ''' <summary>
    ''' Access configuration passed to the PopulateForm overload; when it is Nothing, DefineAcessos
    ''' changes nothing.
    ''' </summary>
    Private _confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso

    ''' <summary>
    ''' Raised by SaveDados after a successful save, just before the form closes; subscribers are
    ''' detached in DisposeHandlers.
    ''' </summary>
    Public Event GravouDados()

    ''' <summary>
    ''' Sums every grid row's hours and periods per year into the six total labels, rounded to 2
    ''' decimals. _total4Ano to _total6Ano hold the period sums for years 1 to 3. SaveDados later
    ''' parses the hour labels back, so they must stay numeric.
    ''' </summary>
    Private Sub DaTotaisHorasTempos()
        Dim _total1Ano As Double = 0
        Dim _total2Ano As Double = 0
        Dim _total3Ano As Double = 0
        Dim _total4Ano As Double = 0
        Dim _total5Ano As Double = 0
        Dim _total6Ano As Double = 0
        For Each Row As DataGridViewRow In DGRegistoModulos.Rows
            _total1Ano += CDbl(Row.Cells(dgtHoras1Ano.Name).Value)
            _total2Ano += CDbl(Row.Cells(dgtHoras2Ano.Name).Value)
            _total3Ano += CDbl(Row.Cells(dgtHoras3Ano.Name).Value)
            _total4Ano += CDbl(Row.Cells(dgtTempos1Ano.Name).Value)
            _total5Ano += CDbl(Row.Cells(dgtTempos2Ano.Name).Value)
            _total6Ano += CDbl(Row.Cells(dgtTempos3Ano.Name).Value)
        Next
        LblTotalHorasPrimeiroAno.Text = CStr(Math.Round(_total1Ano, 2))
        LblTotalHorasSegundoAno.Text = CStr(Math.Round(_total2Ano, 2))
        LblTotalHorasTerceiroAno.Text = CStr(Math.Round(_total3Ano, 2))
        lblTotalTempos1Ano.Text = CStr(Math.Round(_total4Ano, 2))
        lblTotalTempos2Ano.Text = CStr(Math.Round(_total5Ano, 2))
        lblTotalTempos3Ano.Text = CStr(Math.Round(_total6Ano, 2))
    End Sub

    ''' <summary>
    ''' Binds the precedence combo column to the modules the service returns for class 1 and this
    ''' subject. A module is dropped from the list only when no loaded module uses it as precedence
    ''' and it is also in the PLNM hide list, so a precedence already in use stays selectable.
    ''' </summary>
    Private Sub PreenchePrecedencias(LpksModsPLNM_NaoMostrar As List(Of Integer))
        Me.Cursor = Cursors.WaitCursor

        Dim _Ds As New DataSet
        _Ds = ServicoModulo.DaPrecedenciasCursoTurmaDisciplinaDisponivel(FK_Turma1, ID_Disciplina, True)


        'Se for PLNM, remove possíveis Precedências que não existem nos _Detalhes 
        Dim ListModulosToRemove As New List(Of DataRow)
        ' Rows are collected first and removed in a second loop, because removing from a
        ' DataRowCollection while enumerating it would break the For Each.
        For Each Item As DataRow In _Ds.Tables(0).Rows
            Dim idMod As Integer = Item.Try("IDModulo", 0)
            Dim Count As Integer = _Detalhe.Where(Function(x) x.Precedencias.GetValueOrDefault() = idMod).Count
            If (Count = 0) Then
                If (LpksModsPLNM_NaoMostrar.Contains(idMod)) Then
                    ListModulosToRemove.Add(Item)
                End If
            End If
        Next
        'limpa os módulos que não existem 
        For Each Item As DataRow In ListModulosToRemove
            _Ds.Tables(0).Rows.Remove(Item)
        Next


        ' The column's value is the module id and the displayed text is the module code;
        ' DataPropertyName ties it to the precedence value given in Rows.Add.
        cmbPrecedencia.DataSource = _Ds.Tables(0).DefaultView
        cmbPrecedencia.DataPropertyName = "Precedencias"
        cmbPrecedencia.DisplayMember = "CodigoModulo"
        cmbPrecedencia.ValueMember = "IDModulo"

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Entry point when access settings are known. DefineAcessos runs before the load, so the
    ''' professor rules in PopulateForm can still override BtGravar.Visible afterwards.
    ''' </summary>
    Public Sub PopulateForm(ByVal confP As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso)
        _confp = confP
        DefineAcessos()
        Me.PopulateForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form. It resets the grid and the initial-state lists, works out class
    ''' years and period formulas, loads and filters the modules, fills the grid, and applies
    ''' professor column locks. It then recomputes totals and button visibility. Dirty warnings are
    ''' off for the whole run and are turned back on only at the end.
    ''' </summary>
    Public Sub PopulateForm()

        DGRegistoModulos.Clear()

        Me.Cursor = Cursors.WaitCursor

        ' Warnings stay disabled while rows are added programmatically; they are switched back on
        ' only on the last lines, so an exception before then leaves them off.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        LPKsDistribInicial1Ano.Clear()
        LPKsDistribInicial2Ano.Clear()
        LPKsDistribInicial3Ano.Clear()
        TotalHorasIniciais = 0

        Dim SessionH As SessionHelper = SessionHelper.GetFromSession
        LbTitulo.Text = nomeDisciplina

        _AnoLet1 = sTurmaWeb.GetAnoLetivoTurma(FK_Turma1)
        _AnoLet2 = sTurmaWeb.GetAnoLetivoTurma(FK_Turma2)
        _AnoLet3 = sTurmaWeb.GetAnoLetivoTurma(FK_Turma3)
        ' The subject counts as PLNM when its id equals the key the course service returns for
        ' internal code "3"; Mathematics is matched by the fixed id 461.
        _DisciplPLNM = ID_Disciplina = New CursoService().GetPKDisciplinaPeloCodigoInterno("3")
        _DisciplMatematica = ID_Disciplina = 461
        _MostraLegendaMatematica2024 = False

        btUFCD.Visible = False
        btUFCDDraveRen.Visible = False
        btRemoverUfcdFCT.Visible = False
        ' The UFCD insert and remove buttons appear only for subject 323, when class 1's school
        ' year is 2016 or later and the user is an administrator; btUFCDDraveRen is always hidden
        ' here.
        If ID_Disciplina = 323 AndAlso _AnoLet1 >= 2016 AndAlso SessionHelper.GetFromSession.User.E_Administrador Then
            btUFCD.Visible = True
            btRemoverUfcdFCT.Visible = True
        End If

        Dim Ser As New InovarProfissionalDAL.DAL.UtilService
        Dim AppH = ApplicationHelper.GetFromApplication()
        ' Map from school year to hours per period for this school; a class whose year is missing
        ' from the map keeps its previous value (initially 0).
        Dim LDictValoresFormula As Dictionary(Of Integer, Double) = Ser.ConstroiValorFormulaParaMinutosTempoLectivo(AppH.Escola.ID, AppH.Escola_Profissional.CodigoMISI)

        If LDictValoresFormula.ContainsKey(_AnoLet1) Then
            _ValorFormulaTempos1Ano = LDictValoresFormula(_AnoLet1)
        End If
        If LDictValoresFormula.ContainsKey(_AnoLet2) Then
            _ValorFormulaTempos2Ano = LDictValoresFormula(_AnoLet2)
        End If
        If LDictValoresFormula.ContainsKey(_AnoLet3) Then
            _ValorFormulaTempos3Ano = LDictValoresFormula(_AnoLet3)
        End If

        ' Missing later years inherit from earlier ones. Example: the map has only year 1's school
        ' year with 0.75, so year 2 takes 0.75 and year 3 takes year 2's 0.75. If only year 2 is
        ' set, year 3 takes year 2 and year 1 stays 0.
        If (_ValorFormulaTempos2Ano = 0) Then _ValorFormulaTempos2Ano = _ValorFormulaTempos1Ano
        If (_ValorFormulaTempos3Ano = 0) Then
            If (_ValorFormulaTempos2Ano <> 0) Then
                _ValorFormulaTempos3Ano = _ValorFormulaTempos2Ano
            Else
                _ValorFormulaTempos3Ano = _ValorFormulaTempos1Ano
            End If
        End If

        ' CInt of hours × 60 gives minutes per period, e.g. 0.75 × 60 = 45, shown as "1T = 45M".
        lbAno1.Text = "1º ANO " & "(1T = " & CInt(_ValorFormulaTempos1Ano * 60) & "M)"
        lbAno2.Text = "2º ANO " & "(1T = " & CInt(_ValorFormulaTempos2Ano * 60) & "M)"
        lbAno3.Text = "3º ANO " & "(1T = " & CInt(_ValorFormulaTempos3Ano * 60) & "M)"

        Dim ServicoModulo As New ModuloService
        Dim _Config As New Configuracao(Configuracao.Columns.Fk_Escola, AppH.Escola.ID)
        ' Module order uses the school's Configuracao row here, while btModulosConcluidos uses the
        ' application's Config_profissional setting.
        _Detalhe = ServicoModulo.DaListaModulosDisciplinaDisponivel(FK_Turma1, FK_Turma2, FK_Turma3, ID_Disciplina, idMatrizCurricular, _Config.OrdemNaturalModulos)
        ' Null precedences become -1 so the combo cell always has an integer; SaveDados turns any
        ' value not above 0 back into null.
        _Detalhe.ForEach(Sub(x)
                             If (Not x.Precedencias.HasValue) Then x.Precedencias = -1
                         End Sub)

        Dim IndexLinha = 1

        Dim UsaSemestres As Boolean = Vars.SingularCases.EscolaUsaSemestres(SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro)
        Dim LpksModsPLNM_NaoMostrar As New List(Of Integer)
        Dim LpksMods_Mat_2024 As List(Of Integer) = New ModuloServiceNew().GetModulosMatematica_2024()

        ' For PLNM the hide list depends on the organisation. A semester school that also has an
        ' available configurable organisation of type Periodo is treated as using periods. The
        ' service is then called with the inverse of UsaSemestres.
        If (_DisciplPLNM) Then
            If (UsaSemestres) Then
                Dim lperiodosConfig = InovarServices.PeriodosConfiguraveis.PeriodosLetivosConfiguraveisService.GetByAnoLetivo(SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro)
                Dim PeriodosOk = lperiodosConfig.FirstOrDefault(Function(x) x.Tipo = InovarDal.IdentOrmModel.Organizacao.TipoOrganizacao.Periodo AndAlso x.Disponivel)
                If (PeriodosOk IsNot Nothing) Then UsaSemestres = False
            End If

            If (UsaSemestres) Then
                LpksModsPLNM_NaoMostrar = New ModuloServiceNew().GetModulosPLNM_PeriodosSemestres_PKs(False)
            Else
                LpksModsPLNM_NaoMostrar = New ModuloServiceNew().GetModulosPLNM_PeriodosSemestres_PKs(True)
            End If
        End If

        ' Must run after _Detalhe is loaded and its -1 precedences set, since the combo filter
        ' reads them.
        PreenchePrecedencias(LpksModsPLNM_NaoMostrar)

        For Each item As DTOModulosDisciplina In _Detalhe

            ' PLNM modules on the hide list are skipped only when they have zero hours and zero
            ' periods in all three years. A hidden module with any hours still appears, as does
            ' any module when the subject is not PLNM.
            If (_DisciplPLNM AndAlso LpksModsPLNM_NaoMostrar.Contains(item.FK_ModuloCurricular) AndAlso item.Horas1Ano + item.Horas2Ano + item.Horas3Ano = 0 AndAlso item._Tempos1Ano + item._Tempos2Ano + item._Tempos3Ano = 0) Then

            Else
                Dim _Cod As String
                _Cod = item.Codigo
                ' Mathematics modules from the service's 2024 list get a "(*)" code prefix only
                ' when class 1's school year is 2023 or earlier; this also turns on the legend.
                If (_DisciplMatematica AndAlso _AnoLet1 <= 2023 AndAlso LpksMods_Mat_2024.Contains(item.FK_ModuloCurricular)) Then
                    _Cod = "(*) " & item.Codigo
                    _MostraLegendaMatematica2024 = True
                End If
                ' Argument order must match the grid's column order: code, name, precedence,
                ' reference hours, then order, hours and periods for each year, then total.
                DGRegistoModulos.Rows.Add(_Cod, item.Designacao, item.Precedencias, item.CargaHoraria, item.Ordem1Ano, item.Horas1Ano, item._Tempos1Ano, item.Ordem2Ano, item.Horas2Ano, item._Tempos2Ano, item.Ordem3Ano, item.Horas3Ano, item._Tempos3Ano, item.HorasTotal)
                Dim _row As DataGridViewRow = DGRegistoModulos.Rows(DGRegistoModulos.Rows.Count - 1)
                ' The original DTO is kept in the Tag. Save, the grade checks and the UFCD and
                ' dialog buttons compare against it or read keys from it, so every row must have
                ' one.
                _row.Tag = item
                Dim CheckFutProfs As Boolean = False
                ' Rows are highlighted orange for subject 578 when the name contains
                ' "(2016/2017)", or when the module has an end school year that is earlier than
                ' class 1's year.
                If (ID_Disciplina = 578) AndAlso item.Designacao.Contains("(2016/2017)") Then CheckFutProfs = True
                If (item._AnoLetivoFimModulo > 0) AndAlso (item._AnoLetivoFimModulo < _AnoLet1) Then CheckFutProfs = True
                If (CheckFutProfs) Then
                    _row.Cells(dgtNumero.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtModulo.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(cmbPrecedencia.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtHorasRef.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtOrdem1Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtHoras1Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtTempos1Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtOrdem2Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtHoras2Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtTempos2Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtOrdem3Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtHoras3Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtTempos3Ano.Name).Style.BackColor = Drawing.Color.Orange
                    _row.Cells(dgtHorasTotal.Name).Style.BackColor = Drawing.Color.Orange
                End If
                DGRegistoModulos.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
                DGRegistoModulos.AutoResizeRows()

                ' Only modules with hours at load time are recorded per year; these lists and
                ' TotalHorasIniciais become the baseline for the save checks.
                If item.Horas1Ano <> 0 Then LPKsDistribInicial1Ano.Add(item.PK_DistribuicaoModulo1)
                If item.Horas2Ano <> 0 Then LPKsDistribInicial2Ano.Add(item.PK_DistribuicaoModulo2)
                If item.Horas3Ano <> 0 Then LPKsDistribInicial3Ano.Add(item.PK_DistribuicaoModulo3)
                TotalHorasIniciais += item.HorasTotal

                IndexLinha += 1
            End If
        Next

        ' For a professor who is not an administrator, each year whose class they do not direct
        ' (given the DC configuration flag) gets its order, hours and period columns made
        ' read-only.
        If SessionH.User.E_Professor AndAlso Not SessionH.User.E_Administrador Then
            Dim _podeMexerT1 As Boolean = False, _podeMexerT2 As Boolean = False, _podeMexerT3 As Boolean = False

            Dim Sturma As New TurmaService()

            If Not Sturma.VerificaDirectorCursoDaTurma(FK_Turma1, SessionH.User.IDProfessor, ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa) Then
                DGRegistoModulos.Columns(dgtOrdem1Ano.Name).ReadOnly = True
                DGRegistoModulos.Columns(dgtHoras1Ano.Name).ReadOnly = True
                DGRegistoModulos.Columns(dgtTempos1Ano.Name).ReadOnly = True
                ' Despite its name, _podeMexerT1 becomes True when year 1 is locked; the same
                ' holds for the T2 and T3 flags.
                _podeMexerT1 = True
            End If

            If Not Sturma.VerificaDirectorCursoDaTurma(FK_Turma2, SessionH.User.IDProfessor, ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa) Then
                DGRegistoModulos.Columns(dgtOrdem2Ano.Name).ReadOnly = True
                DGRegistoModulos.Columns(dgtHoras2Ano.Name).ReadOnly = True
                DGRegistoModulos.Columns(dgtTempos2Ano.Name).ReadOnly = True
                _podeMexerT2 = True
            End If

            If Not Sturma.VerificaDirectorCursoDaTurma(FK_Turma3, SessionH.User.IDProfessor, ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa) Then
                DGRegistoModulos.Columns(dgtOrdem3Ano.Name).ReadOnly = True
                DGRegistoModulos.Columns(dgtHoras3Ano.Name).ReadOnly = True
                DGRegistoModulos.Columns(dgtTempos3Ano.Name).ReadOnly = True
                _podeMexerT3 = True
            End If

            ' Save stays visible while at least one year is still editable, and is hidden only
            ' when all three are locked.
            BtGravar.Visible = Not _podeMexerT1 OrElse Not _podeMexerT2 OrElse Not _podeMexerT3
        End If

        DaTotaisHorasTempos()

        'aponta modulos português 2016_2017
        If (SessionHelper.GetFromSession.User.E_INOVAR AndAlso ID_Disciplina = 578) Then
            ' For discipline 578 and INOVAR users, the Portuguese modules button shows when the
            ' grid is empty, or when the check reports the modules missing.
            If (DGRegistoModulos.Rows.Count = 0) Then
                btModulosPortugues.Visible = True
            Else
                ' Otherwise the button is shown when the service check over the distinct module
                ' keys of the loaded list returns False.
                If (_Detalhe IsNot Nothing AndAlso _Detalhe.Count > 0) Then
                    Dim LCodsModulosCurso = _Detalhe.Select(Function(x) x.FK_ModuloCurricular).Distinct().ToList()
                    btModulosPortugues.Visible = (New ModuloService()).CheckModulosPortugues2016_2017(LCodsModulosCurso) = False
                End If
            End If
        End If


        ' The completed-modules dialog is offered only to administrators.
        btModulosConcluidos.Visible = SessionHelper.GetFromSession.User.E_Administrador()


        ' The link to the module average dialog is shown only for PLNM to administrators, and the
        ' title label is narrowed to 185 at the same time.
        If (_DisciplPLNM AndAlso SessionHelper.GetFromSession.User.E_Administrador) Then
            linkMedia.Visible = True
            LbTitulo.Width = 185
        End If

        CheckLegendaMatematica2024()

        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows the "(*)" legend when the load marked any Mathematics module, and otherwise clears and
    ''' hides it, so a reload without marked rows removes a legend left from before.
    ''' </summary>
    Private Sub CheckLegendaMatematica2024()
        If (_MostraLegendaMatematica2024) Then
            lblModulosMatematica2024.Text = "(*) Módulos a usar apenas a partir de 2024/2025, exceto em turmas piloto das Aprendizagens Essenciais da disciplina em 2023/2024."
            lblModulosMatematica2024.Visible = True
        Else
            lblModulosMatematica2024.Text = ""
            lblModulosMatematica2024.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Detaches every subscriber of GravouDados by walking the event's backing delegate invocation
    ''' list. When nothing has subscribed, the delegate is Nothing and nothing happens.
    ''' </summary>
    Private Sub DisposeHandlers()

        If Me.GravouDadosEvent IsNot Nothing Then
            For Each d As [Delegate] In Me.GravouDadosEvent.GetInvocationList
                RemoveHandler Me.GravouDados, CType(d, GravouDadosEventHandler)
            Next
        End If

    End Sub

    <System.ComponentModel.Browsable(False)>
    Public Property idMatrizCurricular As Integer

    Private _ID_Discipina As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property ID_Disciplina As Integer
        Get
            Return _ID_Discipina
        End Get
        Set(value As Integer)
            _ID_Discipina = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Public Property nomeDisciplina As String
    <System.ComponentModel.Browsable(False)>
    Public Property FK_Turma1 As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property FK_Turma2 As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property FK_Turma3 As Integer

#Region "Controle DataGrid"


    Private Sub DGRegistoModulos_CellBeginEdit(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGRegistoModulos.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Recomputes the edited row after an order, hours or period cell changes; all current values
    ''' are read before the Select so each branch sees the pre-edit values of the other years.
    ''' </summary>
    Private Sub DGRegistoModulos_CellEndEdit(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGRegistoModulos.CellEndEdit
        Dim _cargH, _Horas1Ano, _Horas2Ano, _Horas3Ano, _Tempos1Ano, _Tempos2Ano, _Tempos3Ano As Double
        _cargH = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasRef.Name).Value)
        _Horas1Ano = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras1Ano.Name).Value)
        _Horas2Ano = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras2Ano.Name).Value)
        _Horas3Ano = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras3Ano.Name).Value)
        _Tempos1Ano = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos1Ano.Name).Value)
        _Tempos2Ano = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos2Ano.Name).Value)
        _Tempos3Ano = CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos3Ano.Name).Value)
        Select Case e.ColumnIndex
            ' Setting a positive order on a year with no hours fills that year with what is left
            ' of the reference hours. Example: reference 50 with 20 in year 2 and 0 in year 3
            ' gives 30 hours, and at 0.75 that is Ceiling(40) = 40 periods. An order of 0 clears
            ' that year's hours and periods, and a negative order changes neither.
            Case dgtOrdem1Ano.Index
                If _Horas1Ano = 0 And CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtOrdem1Ano.Name).Value) > 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras1Ano.Name).Value = _cargH - _Horas2Ano - _Horas3Ano
                    Dim _Tempos As Integer = 0
                    If (_ValorFormulaTempos1Ano <> 0) Then
                        _Tempos = CInt(Math.Ceiling((_cargH - _Horas2Ano - _Horas3Ano) / _ValorFormulaTempos1Ano))
                    End If
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos1Ano.Name).Value = _Tempos
                ElseIf CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtOrdem1Ano.Name).Value) = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras1Ano.Name).Value = 0
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos1Ano.Name).Value = 0
                End If
                ' The total reads this year's hours back from the cell, because the branch above
                ' may just have rewritten it; the other years use the values read earlier.
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasTotal.Name).Value = Math.Round(CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras1Ano.Name).Value) + _Horas2Ano + _Horas3Ano, 2)
                DaTotaisHorasTempos()
            ' Editing hours recomputes the total and the periods, rounding up. Example: 25 hours
            ' at 0.75 gives Ceiling(33.33) = 34 periods. A manual period edit handled below only
            ' refreshes totals, so it lasts until these hours change again.
            Case dgtHoras1Ano.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasTotal.Name).Value = Math.Round(_Horas1Ano + _Horas2Ano + _Horas3Ano, 2)
                Dim _Tempos As Integer = 0
                If (_ValorFormulaTempos1Ano <> 0) Then
                    _Tempos = CInt(Math.Ceiling(_Horas1Ano / _ValorFormulaTempos1Ano))
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos1Ano.Name).Value = _Tempos
                DaTotaisHorasTempos()
            Case dgtTempos1Ano.Index
                DaTotaisHorasTempos()
            Case dgtOrdem2Ano.Index
                ' Same rule as year 1, using year 2's hours-per-period value and the remainder
                ' left by years 1 and 3.
                If _Horas2Ano = 0 And CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtOrdem2Ano.Name).Value) > 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras2Ano.Name).Value = _cargH - _Horas1Ano - _Horas3Ano
                    Dim _Tempos As Integer = 0
                    If (_ValorFormulaTempos2Ano <> 0) Then
                        _Tempos = CInt(Math.Ceiling((_cargH - _Horas1Ano - _Horas3Ano) / _ValorFormulaTempos2Ano))
                    End If
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos2Ano.Name).Value = _Tempos
                ElseIf CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtOrdem2Ano.Name).Value) = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras2Ano.Name).Value = 0
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos2Ano.Name).Value = 0
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasTotal.Name).Value = Math.Round(_Horas1Ano + CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras2Ano.Name).Value) + _Horas3Ano, 2)
                DaTotaisHorasTempos()
            Case dgtHoras2Ano.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasTotal.Name).Value = Math.Round(_Horas1Ano + _Horas2Ano + _Horas3Ano, 2)
                Dim _Tempos As Integer = 0
                If (_ValorFormulaTempos2Ano <> 0) Then
                    _Tempos = CInt(Math.Ceiling(_Horas2Ano / _ValorFormulaTempos2Ano))
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos2Ano.Name).Value = _Tempos
                DaTotaisHorasTempos()
            Case dgtTempos2Ano.Index
                DaTotaisHorasTempos()
            Case dgtOrdem3Ano.Index
                ' Same rule as year 1, using year 3's hours-per-period value and the remainder
                ' left by years 1 and 2.
                If _Horas3Ano = 0 And CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtOrdem3Ano.Name).Value) > 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras3Ano.Name).Value = _cargH - _Horas1Ano - _Horas2Ano
                    Dim _Tempos As Integer = 0
                    If (_ValorFormulaTempos3Ano <> 0) Then
                        _Tempos = CInt(Math.Ceiling((_cargH - _Horas1Ano - _Horas2Ano) / _ValorFormulaTempos3Ano))
                    End If
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos3Ano.Name).Value = _Tempos
                ElseIf CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtOrdem3Ano.Name).Value) = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras3Ano.Name).Value = 0
                    DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos3Ano.Name).Value = 0
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasTotal.Name).Value = Math.Round(_Horas1Ano + _Horas2Ano + CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHoras3Ano.Name).Value), 2)
                DaTotaisHorasTempos()
            Case dgtHoras3Ano.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtHorasTotal.Name).Value = Math.Round(_Horas1Ano + _Horas2Ano + _Horas3Ano, 2)
                Dim _Tempos As Integer = 0
                If (_ValorFormulaTempos3Ano <> 0) Then
                    _Tempos = CInt(Math.Ceiling(_Horas3Ano / _ValorFormulaTempos3Ano))
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtTempos3Ano.Name).Value = _Tempos
                DaTotaisHorasTempos()
            Case dgtTempos3Ano.Index
                DaTotaisHorasTempos()
        End Select
    End Sub

    ''' <summary>
    ''' Order, hours and period cells must hold numeric text. Otherwise a warning is shown and the
    ''' edit is cancelled, which keeps the CDbl and CInt conversions in CellEndEdit and SaveDados
    ''' from failing on typed text.
    ''' </summary>
    Private Sub DGRegistoModulos_CellValidating(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellValidatingEventArgs) Handles DGRegistoModulos.CellValidating
        Select Case e.ColumnIndex
            Case dgtOrdem1Ano.Index, dgtOrdem2Ano.Index, dgtOrdem3Ano.Index
                If Not IsNumeric(e.FormattedValue.ToString) Then
                    MyMsg.W("Valor inválido.", "Validação de campos")
                    e.Cancel = True
                End If
            Case dgtHoras1Ano.Index, dgtHoras2Ano.Index, dgtHoras3Ano.Index, dgtTempos1Ano.Index, dgtTempos2Ano.Index, dgtTempos3Ano.Index
                If Not IsNumeric(e.FormattedValue.ToString) Then
                    MyMsg.W("Valor inválido.", "Validação de campos")
                    e.Cancel = True
                End If
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Refuses to save if any row's precedence is the row's own module. It then collects per-year
    ''' grade warnings, and if any exist, asks about the first non-empty year and stops. The
    ''' callback chain (ApagaListaErrosAno1 to 3) continues with the later years and finally
    ''' MandaGravar. Without warnings it saves directly.
    ''' </summary>
    Private Sub BtGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        For Each Linha As DataGridViewRow In DGRegistoModulos.Rows
            Dim L As DTOModulosDisciplina
            L = CType(Linha.Tag, DTOModulosDisciplina)
            If CInt(Linha.Cells(cmbPrecedencia.Name).Value) = L.FK_ModuloCurricular Then
                MyMsg.W("Existem precedências inválidas.", "Validação de campos")
                Exit Sub
            End If
        Next

        'verifica se foi reduzido o número de horas 
        CheckValidacaoNotas1Ano()
        ' Each check overwrites its year's message, so warnings left from a previous click are
        ' cleared before they are tested below.
        CheckValidacaoNotas2Ano()
        CheckValidacaoNotas3Ano()

        If _ListaErrosNotasHoras1Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras1Ano, "Validação de dados", AddressOf ApagaListaErrosAno1)
            Exit Sub
        End If

        If _ListaErrosNotasHoras2Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras2Ano, "Validação de dados", AddressOf ApagaListaErrosAno2)
            Exit Sub
        End If

        If _ListaErrosNotasHoras3Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras3Ano, "Validação de dados", AddressOf ApagaListaErrosAno3)
            Exit Sub
        End If

        SaveDados()

    End Sub

    ''' <summary>
    ''' Saves only when all three year messages are empty. It is reached at the end of the
    ''' confirmation chain, after each callback has cleared its own year.
    ''' </summary>
    Private Sub MandaGravar()
        If _ListaErrosNotasHoras1Ano = "" And _ListaErrosNotasHoras2Ano = "" And _ListaErrosNotasHoras3Ano = "" Then SaveDados()
    End Sub

    ''' <summary>
    ''' Looks for rows whose year 1 hours changed to 0 (so they were nonzero at load) and asks
    ''' VerificaModulosComNotas about them. The message is reset each row and the loop stops at the
    ''' first module with grades, so the field ends holding that module's message or empty. Years 2
    ''' and 3 below follow the same pattern.
    ''' </summary>
    Private Sub CheckValidacaoNotas1Ano()
        For Each Linha As DataGridViewRow In DGRegistoModulos.Rows
            _ListaErrosNotasHoras1Ano = ""
            Dim L As DTOModulosDisciplina = CType(Linha.Tag, DTOModulosDisciplina)
            Dim _Horas1Ano As Double = CDbl(Linha.Cells(dgtHoras1Ano.Name).Value)

            If (_Horas1Ano <> L.Horas1Ano AndAlso _Horas1Ano = 0) Then 'mudou e ficou a zero
                VerificaModulosComNotas(L.PK_DistribuicaoModulo1, 1, L.Designacao)
                If (_ListaErrosNotasHoras1Ano <> "") Then Exit For
            End If
        Next
    End Sub

    Private Sub CheckValidacaoNotas2Ano()
        For Each Linha As DataGridViewRow In DGRegistoModulos.Rows
            _ListaErrosNotasHoras2Ano = ""
            Dim L As DTOModulosDisciplina = CType(Linha.Tag, DTOModulosDisciplina)
            Dim _Horas2Ano As Double = CDbl(Linha.Cells(dgtHoras2Ano.Name).Value)

            If (_Horas2Ano <> L.Horas2Ano AndAlso _Horas2Ano = 0) Then 'mudou e ficou a zero
                VerificaModulosComNotas(L.PK_DistribuicaoModulo2, 2, L.Designacao)
                If (_ListaErrosNotasHoras2Ano <> "") Then Exit For
            End If

        Next
    End Sub
    Private Sub CheckValidacaoNotas3Ano()
        For Each Linha As DataGridViewRow In DGRegistoModulos.Rows
            _ListaErrosNotasHoras3Ano = ""
            Dim L As DTOModulosDisciplina = CType(Linha.Tag, DTOModulosDisciplina)
            Dim _Horas3Ano As Double = CDbl(Linha.Cells(dgtHoras3Ano.Name).Value)

            If (_Horas3Ano <> L.Horas3Ano AndAlso _Horas3Ano = 0) Then 'mudou e ficou a zero
                VerificaModulosComNotas(L.PK_DistribuicaoModulo3, 3, L.Designacao)
                If (_ListaErrosNotasHoras3Ano <> "") Then Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Callback for the year 1 prompt: clears that year's message, then prompts for the next year
    ''' that still has one, or goes on to MandaGravar.
    ''' </summary>
    Private Sub ApagaListaErrosAno1()
        _ListaErrosNotasHoras1Ano = ""
        If (_ListaErrosNotasHoras2Ano <> "") Then
            MyMsg.YN(_ListaErrosNotasHoras2Ano, "Validação de dados", AddressOf ApagaListaErrosAno2)
        ElseIf (_ListaErrosNotasHoras3Ano <> "") Then
            MyMsg.YN(_ListaErrosNotasHoras3Ano, "Validação de dados", AddressOf ApagaListaErrosAno3)
        Else
            MandaGravar()
        End If
    End Sub

    Private Sub ApagaListaErrosAno2()
        _ListaErrosNotasHoras2Ano = ""
        If _ListaErrosNotasHoras3Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras3Ano, "Validação de dados", AddressOf ApagaListaErrosAno3)
        Else
            MandaGravar()
        End If
    End Sub
    Private Sub ApagaListaErrosAno3()
        _ListaErrosNotasHoras3Ano = ""
        MandaGravar()
    End Sub

    ''' <summary>
    ''' Builds new DTOs from the grid cells over the original Tag values, and first runs the
    ''' teacher-assignment check, which can abort. It then persists the rows and logs every year
    ''' cleared to 0, and propagates to enrolled classes when the hour total changed. Finally it
    ''' raises GravouDados and closes the form.
    ''' </summary>
    Private Sub SaveDados()

        Me.Cursor = Cursors.WaitCursor
        Dim ListaAGravar As New List(Of DTOModulosDisciplina)
        Dim l1AnoHorasAfetadas As New List(Of Integer)
        Dim l2AnoHorasAfetadas As New List(Of Integer)
        Dim l3AnoHorasAfetadas As New List(Of Integer)
        Dim sGravaLog As String = ""

        'gravar: 

        For Each Linha As DataGridViewRow In DGRegistoModulos.Rows
            Dim L As DTOModulosDisciplina = CType(Linha.Tag, DTOModulosDisciplina)
            Dim _Precedencias As New Nullable(Of Integer)
            ' A precedence of 0 or -1 (the load placeholder) is saved as null; only positive
            ' module ids are kept.
            If CInt(Linha.Cells(cmbPrecedencia.Name).Value) > 0 Then
                _Precedencias = New Nullable(Of Integer)(CInt(Linha.Cells(cmbPrecedencia.Name).Value))
            End If

            Dim _Ordem1Ano As Double = CDbl(Linha.Cells(dgtOrdem1Ano.Name).Value)
            Dim _Ordem2Ano As Double = CDbl(Linha.Cells(dgtOrdem2Ano.Name).Value)
            Dim _Ordem3Ano As Double = CDbl(Linha.Cells(dgtOrdem3Ano.Name).Value)

            Dim _Horas1Ano As Double = CDbl(Linha.Cells(dgtHoras1Ano.Name).Value)
            Dim _Horas2Ano As Double = CDbl(Linha.Cells(dgtHoras2Ano.Name).Value)
            Dim _Horas3Ano As Double = CDbl(Linha.Cells(dgtHoras3Ano.Name).Value)

            Dim _Tempos1Ano As Double = CDbl(Linha.Cells(dgtTempos1Ano.Name).Value)
            Dim _Tempos2Ano As Double = CDbl(Linha.Cells(dgtTempos2Ano.Name).Value)
            Dim _Tempos3Ano As Double = CDbl(Linha.Cells(dgtTempos3Ano.Name).Value)

            Dim NovasPrecs As New List(Of Integer)
            ' Hours that differ from the loaded value and are now 0 are appended to the log text
            ' with "#" separators, and the year's distribution key is added to the list for the
            ' teacher check.
            If (_Horas1Ano <> L.Horas1Ano AndAlso _Horas1Ano = 0) Then  'Se mudou os valores, grava Log e Guarda na lista de modulos a apagar as notas 
                sGravaLog &= "#Alterou IDTurma: '" & FK_Turma1 & "' Disciplina: '" & nomeDisciplina & "' Modulo: '" & L.Designacao & "' de '" & L.Horas1Ano & "' horas para '" & _Horas1Ano & "' horas"
                l1AnoHorasAfetadas.Add(L.PK_DistribuicaoModulo1)
            End If
            If (_Horas2Ano <> L.Horas2Ano AndAlso _Horas2Ano = 0) Then  'Se mudou os valores, grava Log e Guarda na lista de modulos a apagar as notas 
                sGravaLog &= "#Alterou IDTurma: '" & FK_Turma2 & "' Disciplina: '" & nomeDisciplina & "' Modulo: '" & L.Designacao & "' de '" & L.Horas2Ano & "' horas para '" & _Horas2Ano & "' horas"
                l2AnoHorasAfetadas.Add(L.PK_DistribuicaoModulo2)
            End If
            If (_Horas3Ano <> L.Horas3Ano AndAlso _Horas3Ano = 0) Then  'Se mudou os valores, grava Log e Guarda na lista de modulos a apagar as notas 
                sGravaLog &= "#Alterou IDTurma: '" & FK_Turma3 & "' Disciplina: '" & nomeDisciplina & "' Modulo: '" & L.Designacao & "' de '" & L.Horas3Ano & "' horas para '" & _Horas3Ano & "' horas"
                l3AnoHorasAfetadas.Add(L.PK_DistribuicaoModulo3)
            End If

            ' Code, number, name and reference hours come from the loaded DTO; the two zeros are
            ' passed as given, and the average-use flag is carried over unchanged.
            ListaAGravar.Add(New DTOModulosDisciplina(L.FK_ModuloCurricular, L.Numero, _
                                               L.Codigo, L.Designacao,
                                               _Precedencias, L.CargaHoraria, CInt(_Ordem1Ano),
                                               _Horas1Ano,
                                               CInt(_Ordem2Ano), _Horas2Ano, CInt(_Ordem3Ano), _Horas3Ano,
                                               CDbl(Linha.Cells(dgtHorasTotal.Name).Value),
                                              L.PK_DistribuicaoModulo1, L.PK_DistribuicaoModulo2, L.PK_DistribuicaoModulo3,
                                              _Tempos1Ano, _Tempos2Ano, _Tempos3Ano, 0, 0, L._UsarParaMediaDisciplina))

        Next

        'verifica se os módulos têmATRIBUIÇÃO de professores 
        Dim NaoGravar As Boolean
        ' Returning True means a year would lose all its hours while teachers are assigned;
        ' nothing is saved and the form stays open.
        NaoGravar = VerificaModulosComProfessores(l1AnoHorasAfetadas, l2AnoHorasAfetadas, l3AnoHorasAfetadas)
        If NaoGravar Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ServicoModulo.GravaModulosDisciplinaDisponivel(ListaAGravar, Utils.ConstroiNomeUtilizadorParaLOGS(Me.GetCallerIP))

        If Trim(sGravaLog) <> "" Then
            Dim sLog As New InovarProfissionalDAL.DAL.LogService
            sLog.SaveLog("ALTEROU CARGAS HORARIAS MODULOS", Me.GetCallerIP, sGravaLog, "", Nothing, Utils.ConstroiNomeUtilizadorParaLOGS(), 0)
        End If

        Dim _TotalHoras2Ano, _TotalHoras3Ano As Double
        _TotalHoras2Ano = 0
        _TotalHoras3Ano = 0

        Dim TotalHoras As Double
        ' The totals are parsed from the labels DaTotaisHorasTempos last filled, which are rounded
        ' to 2 decimals.
        TotalHoras = CDbl(LblTotalHorasPrimeiroAno.Text)
        _TotalHoras2Ano = CDbl(LblTotalHorasSegundoAno.Text)
        _TotalHoras3Ano = CDbl(LblTotalHorasTerceiroAno.Text)

        ' Example: 300 hours at load and 275 now differ, so if any of the three classes already
        ' has enrollments, the service is asked to check the new modules in those enrollments. An
        ' unchanged total skips this even if hours moved between modules.
        If (TotalHoras + _TotalHoras2Ano + _TotalHoras3Ano) <> TotalHorasIniciais Then
            'verifica se esses módulos desta matriz devem ser propagados para as turmas do aluno (no caso de turmas com matrículas) 
            Dim ListaTurmas As New List(Of Integer)
            ListaTurmas.Add(FK_Turma1)
            ListaTurmas.Add(FK_Turma2)
            ListaTurmas.Add(FK_Turma3)
            Dim TurmaJaTemMatriculas As Boolean = False
            If ServicoTurma.VerificaTurmaJaComMatriculas(FK_Turma1) Then TurmaJaTemMatriculas = True
            If ServicoTurma.VerificaTurmaJaComMatriculas(FK_Turma2) Then TurmaJaTemMatriculas = True
            If ServicoTurma.VerificaTurmaJaComMatriculas(FK_Turma3) Then TurmaJaTemMatriculas = True
            If TurmaJaTemMatriculas Then ServicoModulo.VerificaDisciplinasNovasNaMatricula(ListaTurmas, idMatrizCurricular, Utils.ConstroiNomeUtilizadorParaLOGS)
        End If

        ' Subscribers are notified before Close, while the form is still alive.
        RaiseEvent GravouDados()
        Me.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks the service for the values linked to grades on this distribution. If any come back, it
    ''' builds the year's confirmation message listing them with " / " separators, e.g. 12 and 15
    ''' give "12 / 15". Otherwise it clears that year's message. Ano must be 1, 2 or 3; any other
    ''' value changes no field.
    ''' </summary>
    Private Sub VerificaModulosComNotas(PK_DistribuicaoModulo As Integer, Ano As Integer, NomeModulo As String)
        Dim Lista As New List(Of Integer)
        Dim ErroListaHoras As String = ""

        Lista = ServicoModulo.VerificaDistribuicaoModuloJaTemNotas(PK_DistribuicaoModulo)
        If Lista.Count <> 0 Then  'Tem turmas com avaliações em outros módulos 

            Me.Cursor = Cursors.Default
            For i As Integer = 0 To Lista.Count - 1
                If Trim(ErroListaHoras) = "" Then
                    ErroListaHoras = CStr(Lista(i))
                Else
                    ErroListaHoras &= " / " & CStr(Lista(i))
                End If
            Next
            Dim ErroAno1 As String = ("Já existem alunos com notas ao módulo do " & Ano & "º ano" & vbNewLine & " '" & NomeModulo & "'")
            ErroAno1 &= vbNewLine & vbNewLine & "Se continuar as notas serão apagadas."
            ErroAno1 &= (vbNewLine & vbNewLine & ErroListaHoras & vbNewLine & "Pretende continuar ?")

            Select Case Ano
                Case 1
                    _ListaErrosNotasHoras1Ano = ErroAno1
                Case 2
                    _ListaErrosNotasHoras2Ano = ErroAno1
                Case 3
                    _ListaErrosNotasHoras3Ano = ErroAno1
            End Select
        Else
            Select Case Ano
                Case 1
                    _ListaErrosNotasHoras1Ano = ""
                Case 2
                    _ListaErrosNotasHoras2Ano = ""
                Case 3
                    _ListaErrosNotasHoras3Ano = ""
            End Select
        End If
    End Sub

    Private Function DevolveFalseApagarCargaHoraria() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Blocks saving when, for some year, the number of modules cleared equals the number that had
    ''' hours at load (e.g. 3 of 3), and the service reports a teacher on the first of them.
    ''' Clearing only some modules, e.g. 2 of 3, skips the check. A year with no initial modules is
    ''' never checked.
    ''' </summary>
    Private Function VerificaModulosComProfessores(LPKDist1 As List(Of Integer), LPKDist2 As List(Of Integer), LPKDist3 As List(Of Integer)) As Boolean
        Dim ListaErros As New List(Of String)

        If LPKDist1.Count = LPKsDistribInicial1Ano.Count AndAlso LPKsDistribInicial1Ano.Count <> 0 Then
            If sProfWeb.checkProfessorAssociadoDisciplinaModulo(LPKsDistribInicial1Ano(0)) Then 'Verifica 1 delas para saber se o Ano continua ligado
                MyMsg.W("Já existem professores associados ao(s) módulo(s) do 1º ano." & vbNewLine & vbNewLine & "Não é possível alterar a carga horária", "Validação de dados")
                Return True
            End If
        End If
        If LPKDist2.Count = LPKsDistribInicial2Ano.Count AndAlso LPKsDistribInicial2Ano.Count <> 0 Then
            If sProfWeb.checkProfessorAssociadoDisciplinaModulo(LPKsDistribInicial2Ano(0)) Then 'Verifica 1 delas para saber se o Ano continua ligado
                MyMsg.W("Já existem professores associados ao(s) módulo(s) do 2º ano." & vbNewLine & vbNewLine & "Não é possível alterar a carga horária", "Validação de dados")
                Return True
            End If
        End If
        If LPKDist3.Count = LPKsDistribInicial3Ano.Count AndAlso LPKsDistribInicial3Ano.Count <> 0 Then
            If sProfWeb.checkProfessorAssociadoDisciplinaModulo(LPKsDistribInicial3Ano(0)) Then 'Verifica 1 delas para saber se o Ano continua ligado
                MyMsg.W("Já existem professores associados ao(s) módulo(s) do 3º ano." & vbNewLine & vbNewLine & "Não é possível alterar a carga horária", "Validação de dados")
                Return True
            End If
        End If

        Return False
    End Function

    ''' <summary>
    ''' Disposes the form and then removes all GravouDados subscribers.
    ''' </summary>
    Private Sub JDisciplinaProfissional_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
        DisposeHandlers()
    End Sub


    ''' <summary>
    ''' The save button is the dirty-warning control and the grid is the watched control;
    ''' PopulateForm toggles these warnings on and off around loading.
    ''' </summary>
    Private Sub JDisciplina_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(Me.BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me.DGRegistoModulos})
    End Sub


#Region "UFCD"

    ''' <summary>
    ''' Opens the UFCD picker for class 1; when a UFCD is chosen, the user is asked to assign it to
    ''' FCT, and on confirmation it is inserted through InserirUFCD.
    ''' </summary>
    Private Sub btUFCD_Click(sender As Object, e As EventArgs) Handles btUFCD.Click
        Dim J = New JCriarUFCDProfissional()
        Dim Servs As New ProfissionalCursoService()
        Dim isModuloCurso = Servs.CheckCursoDoTipoUC(0, _FK_Turma1)
        Dim vm = New ViewModels.JCriarUFCDProfissionalVM_ModoEscolherParaFCT("", "", "", "", False)

        Dim a As Action(Of DTOLinhaUFCD) = Sub(UFCD)
                                               MyMsg.YN("Atribuir esta UFCD a Formação em Contexto de Trabalho?", "FCT", Sub() Me.InserirUFCD(UFCD._PKUFCD, UFCD._CodigoUFCD, UFCD._UFCD, UFCD._CargaHorariaUnidade))
                                           End Sub

        vm.OnSave = a
        J.FomLoad_Mine(vm, False, isModuloCurso, Nothing)

        J.ShowDialog()
    End Sub

    ''' <summary>
    ''' Rejects a UFCD whose code already appears among the grid rows. Otherwise it creates a module
    ''' numbered with the highest existing Numero (0 on an empty grid), passing the UFCD key
    ''' negated. A nonzero new key is linked to the curricular matrix and the three classes, and
    ''' then the whole form is reloaded.
    ''' </summary>
    Private Sub InserirUFCD(PKUFCD As Integer, CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As Double)
        Me.Cursor = Cursors.WaitCursor
        Dim _PKModulo As Integer
        Dim _Numero As Integer = 0
        For Each row As DataGridViewRow In DGRegistoModulos.Rows
            Dim modulo As DTOModulosDisciplina = CType(row.Tag, DTOModulosDisciplina)
            If modulo.Codigo = CodigoUFCD Then
                MyMsg.W("Já existe esta UFCD nesta estrutura.")
                Exit Sub
            Else
                If modulo.Numero > _Numero Then _Numero = modulo.Numero
            End If
        Next
        _PKModulo = (New ModuloService()).CreateNewModulo(_Numero, CodigoUFCD, DescricaoUFCD, CargaHoraria, -1 * PKUFCD, Utils.ConstroiNomeUtilizadorParaLOGS(), _AnoLet1, False, 0)
        If (_PKModulo <> 0) Then
            'Associa UFCD ao Curso/matriz/disciplinas/turmas
            Dim s As New CursoUFCDService
            s.InsertUFCComoModulo(idMatrizCurricular, _PKModulo, _Numero, New List(Of Integer) From {FK_Turma1, FK_Turma2, FK_Turma3}, Utils.ConstroiNomeUtilizadorParaLOGS())
            Me.PopulateForm()
        End If
        Me.Cursor = Cursors.Default
    End Sub

#End Region

    Private Sub btModulosPortugues_Click(sender As Object, e As EventArgs) Handles btModulosPortugues.Click
        MyMsg.YN("Criar Módulos de Português?", "Módulos", AddressOf CriaModulosPortugues)
    End Sub

    ''' <summary>
    ''' Runs the Portuguese module update on class 1, with the last flag False for school years
    ''' before 2016 and True otherwise. The form is then disposed, closed and detached without
    ''' raising GravouDados.
    ''' </summary>
    Private Sub CriaModulosPortugues()
        Me.Cursor = Cursors.WaitCursor
        Dim s As New AuxiliosService()
        If (_AnoLet1 < 2016) Then
            s.AtualizaModulosPortuguesCursosApos2016(FK_Turma1, Me.GetCallerIP(), Utils.ConstroiNomeUtilizadorParaLOGS(), False, False)
        Else
            s.AtualizaModulosPortuguesCursosApos2016(FK_Turma1, Me.GetCallerIP(), Utils.ConstroiNomeUtilizadorParaLOGS(), False, True)
        End If
        Me.Dispose()
        Me.Close()
        Me.Cursor = Cursors.Default
        DisposeHandlers()
    End Sub

    ''' <summary>
    ''' Acts only when a row is selected and its module is a UFCD. The service first says whether
    ''' its three distributions can be removed, and shows its reason on refusal; otherwise it asks
    ''' for confirmation.
    ''' </summary>
    Private Sub btRemoverUfcdFCT_Click(sender As Object, e As EventArgs) Handles btRemoverUfcdFCT.Click
        If (DGRegistoModulos.CurrentRow Is Nothing) Then Exit Sub
        Dim modulo As DTOModulosDisciplina = CType(DGRegistoModulos.CurrentRow.Tag, DTOModulosDisciplina)
        If (ServicoModulo.checkModuloUFCD(modulo.FK_ModuloCurricular)) Then
            Dim Res = New CursoUFCDService().CheckPodeEliminarUFCD_FCT(New List(Of Integer) From {modulo.PK_DistribuicaoModulo1, modulo.PK_DistribuicaoModulo2, modulo.PK_DistribuicaoModulo3})
            If (Res.Item1 = False) Then
                MyMsg.W("Erro: " & vbNewLine & " - " & Res.Item2, "Remover UFCD")
            Else
                MyMsg.YN("Remover UFCD assinalada (" & modulo.Codigo & ")?", "Remover UFCD", AddressOf RemoveUFCDFCT)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads CurrentRow again when confirmed, so it acts on whichever row is current at that
    ''' moment. It removes the UFCD across the three classes and drops the row from the grid without
    ''' reloading.
    ''' </summary>
    Private Sub RemoveUFCDFCT()
        Me.Cursor = Cursors.WaitCursor
        Dim modulo As DTOModulosDisciplina = CType(DGRegistoModulos.CurrentRow.Tag, DTOModulosDisciplina)
        Dim s As New CursoUFCDService
        s.DeleteUFCD_FCT(New List(Of Integer) From {FK_Turma1, FK_Turma2, FK_Turma3}, New List(Of Integer) From {modulo.PK_DistribuicaoModulo1, modulo.PK_DistribuicaoModulo2, modulo.PK_DistribuicaoModulo3}, modulo.Codigo, modulo.Designacao, Me.GetCallerIP(), Utils.ConstroiNomeUtilizadorParaLOGS(Me.GetCallerIP()))
        DGRegistoModulos.Rows.Remove(DGRegistoModulos.CurrentRow)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads a fresh module list from the service rather than reusing _Detalhe, and finds the
    ''' training component from the matrix before opening the completed-modules dialog.
    ''' </summary>
    Private Sub btModulosConcluidos_Click(sender As Object, e As EventArgs) Handles btModulosConcluidos.Click
        Me.Cursor = Cursors.WaitCursor
        Dim ListaModulosJaConcluidos = New JModulosConcluidosProfissional()
        Dim appH = ApplicationHelper.GetFromApplication

        Dim _Detalhe = ServicoModulo.DaListaModulosDisciplinaDisponivel(FK_Turma1, FK_Turma2, FK_Turma3, ID_Disciplina, idMatrizCurricular, appH.Config_profissional.OrdemNaturalModulos)
        Dim _PKCF As Integer = (New CursoService).DaIDComponenteFormacaoPelaMatrizCurricular(idMatrizCurricular)

        ListaModulosJaConcluidos.PopulateForm(FK_Turma1, FK_Turma2, FK_Turma3, ID_Disciplina, _PKCF, ID_Disciplina, _Detalhe, nomeDisciplina)
        ListaModulosJaConcluidos.ShowDialog()

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Grants saving when the configuration allows it, or when the DC setting is on and the user
    ''' directs any of the three classes. Without permission, save is hidden and the whole grid is
    ''' read-only; the extension button additionally needs subject 316, 314 or 641.
    ''' </summary>
    Public Sub DefineAcessos()
        If Not IsNothing(_confp) Then
            Dim sessaoH = SessionHelper.GetFromSession()
            Dim temPermissao As Boolean = _confp.Gravar OrElse (ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa AndAlso (sessaoH.User.E_DirectorCursoProfissional(FK_Turma1) OrElse sessaoH.User.E_DirectorCursoProfissional(FK_Turma2) OrElse sessaoH.User.E_DirectorCursoProfissional(FK_Turma3)))
            BtGravar.Visible = temPermissao
            DGRegistoModulos.ReadOnly = Not temPermissao
            btModulosExtensao.Visible = (temPermissao AndAlso {316, 314, 641}.Contains(ID_Disciplina))
        End If
    End Sub

    ''' <summary>
    ''' Passes the module keys of the rows currently in the grid, so PLNM modules hidden by
    ''' PopulateForm are not included.
    ''' </summary>
    Private Sub btModulosExtensao_Click(sender As Object, e As EventArgs) Handles btModulosExtensao.Click
        Dim _J As New JModulosExtensao()
        Dim _LModulos As New List(Of Integer)

        For Each _L As DataGridViewRow In DGRegistoModulos.Rows
            Dim L As DTOModulosDisciplina = CType(_L.Tag, DTOModulosDisciplina)
            _LModulos.Add(L.FK_ModuloCurricular)
        Next

        _J.PopulateForm(ID_Disciplina, _confp, _LModulos)
        _J.ShowDialog()
    End Sub

    ''' <summary>
    ''' Same flow as btUFCD_Click, but the confirmation asks about assigning the UFCD to this
    ''' subject; the button is hidden by PopulateForm.
    ''' </summary>
    Private Sub btUFCDDraveRen_Click(sender As Object, e As EventArgs) Handles btUFCDDraveRen.Click
        Dim J = New JCriarUFCDProfissional()
        Dim Servs As New ProfissionalCursoService()
        Dim isModuloCurso = Servs.CheckCursoDoTipoUC(0, _FK_Turma1)
        Dim vm = New ViewModels.JCriarUFCDProfissionalVM_ModoEscolherParaFCT("", "", "", "", False)

        Dim a As Action(Of DTOLinhaUFCD) = Sub(UFCD)
                                               MyMsg.YN("Atribuir esta UFCD a '" & Me.nomeDisciplina & "'", "UFCD", Sub() Me.InserirUFCD(UFCD._PKUFCD, UFCD._CodigoUFCD, UFCD._UFCD, UFCD._CargaHorariaUnidade))
                                           End Sub

        vm.OnSave = a
        J.FomLoad_Mine(vm, False, isModuloCurso, Nothing)

        J.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sends the DTOs of the rows currently shown, not the full _Detalhe list, together with class
    ''' 1's school year.
    ''' </summary>
    Private Sub linkMedia_Click(sender As Object, e As EventArgs) Handles linkMedia.Click
        Me.Cursor = Cursors.WaitCursor
        Dim _J As New JModulosUsarMediaDiscProfissional()
        Dim _LModulos As New List(Of DTOModulosDisciplina)

        For Each _L As DataGridViewRow In DGRegistoModulos.Rows
            Dim L As DTOModulosDisciplina = CType(_L.Tag, DTOModulosDisciplina)
            _LModulos.Add(L)
        Next

        _J.PopulateForm(_AnoLet1, ID_Disciplina, _LModulos, nomeDisciplina)
        _J.ShowDialog()

        Me.Cursor = Cursors.Default
    End Sub
End Class
