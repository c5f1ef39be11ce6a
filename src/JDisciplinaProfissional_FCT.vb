' Edits how one discipline's modules are spread over up to three class years: for each module, the
' order, hours and "tempos" for each year, its precedence and a weight. The caller sets the class
' keys, discipline id, matrix id and name, then calls PopulateForm. PopulateForm fills the grid,
' tagging each row with its loaded DTO and recording which distributions had hours. Cell edits
' recompute a row's hours, tempos and total, then the totals and weights through
' DaTotaisHorasTempos and GeneratePesos. Saving runs BtGravar_Click, then the precedence, weight
' and grade checks, whose Yes/No prompts may chain, then SaveDados, which writes, raises
' GravouDados and closes.
Imports System.Drawing
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices
Imports Gizmox.WebGUI.Forms

Public Class JDisciplinaProfissional_FCT
    Inherits FormBase

    ''' <summary>
    ''' Service instances created once per form and reused by the loading, checking and saving
    ''' methods below.
    ''' </summary>
    Dim ServicoModulo As New ModuloService
    Dim sModNew As New ModuloServiceNew
    Dim ServicoTurma As New TurmaService
    Dim sProfWeb As New ProfessorWebServise
    Dim sTurmaWeb As New TurmaWebService

    ''' <summary>
    ''' Module list from the last PopulateForm. Each grid row's Tag holds one of these DTOs, so the
    ''' Tag keeps the hours as loaded while the cells hold the edited values.
    ''' </summary>
    Private _Detalhe As List(Of DTOModulosDisciplina)

    ''' <summary>
    ''' Weight configuration loaded in PopulateForm. Its three module keys mark which rows carry a
    ''' per-year weight; every other row falls into one shared group. SaveDados writes the edited
    ''' weights back into this same object before saving it. It is Nothing until PopulateForm runs,
    ''' so every method that reads it depends on that call first.
    ''' </summary>
    Dim _ModulosPesos As DTOModuloFCTPeso = Nothing

    ''' <summary>
    ''' Sum of the loaded rows' HorasTotal. SaveDados runs the enrolment check only when this is
    ''' zero, that is, when nothing was distributed at load time.
    ''' </summary>
    Dim TotalHorasIniciais As Double
    ''' <summary>
    ''' True while PopulateForm runs, so that setting chkPeso.Checked from code does not trigger
    ''' chkPeso_CheckedChanged's recalculation.
    ''' </summary>
    Dim Inicio As Boolean = True
    ''' <summary>
    ''' Per-year distribution keys of the rows that had nonzero hours at load.
    ''' VerificaModulosComProfessores compares their counts with the keys being zeroed on save.
    ''' </summary>
    Dim LPKsDistribInicial1Ano As New List(Of Integer)
    Dim LPKsDistribInicial2Ano As New List(Of Integer)
    Dim LPKsDistribInicial3Ano As New List(Of Integer)

    ' Warning on dirty flag
    Dim dirtyWarning As New WarningOnDirty()

    ' Listas de erros
    Dim _ListaErrosNotasHoras1Ano As String = ""
    ''' <summary>
    ''' Per-year confirmation text set by VerificaModulosComNotas. A non-empty value means a Yes/No
    ''' answer is still owed before SaveDados may run. The ApagaListaErros handlers clear these one
    ''' year at a time.
    ''' </summary>
    Dim _ListaErrosNotasHoras2Ano As String = ""
    Dim _ListaErrosNotasHoras3Ano As String = ""

    ''' <summary>
    ''' Hours per tempo for each year, looked up by school year in PopulateForm. It is the divisor
    ''' when hours are turned into tempos, and it is multiplied by 60 for the minutes shown in the
    ''' labels. Example: 0.75 shows "1T = 45M", and 10 hours gives Ceiling(10 / 0.75) = 14 tempos.
    ''' Zero means no value, and conversions then give 0 tempos.
    ''' </summary>
    Dim _ValorFormulaTempos1Ano As Double = 0
    Dim _ValorFormulaTempos2Ano As Double = 0
    Dim _ValorFormulaTempos3Ano As Double = 0
    ''' <summary>
    ''' School year of each class. _AnoLet1 also gates the add/remove buttons and the ended-module
    ''' check.
    ''' </summary>
    Dim _AnoLet1 As Integer = 0
    Dim _AnoLet2 As Integer = 0
    Dim _AnoLet3 As Integer = 0


    ''' <summary>
    ''' Access configuration passed to PopulateForm(confP). DefineAcessos does nothing while it is
    ''' Nothing, and it is forwarded to the extension form.
    ''' </summary>
    Dim confAcesso As AcessoMenusAlunos.ConfiguracaoDeAcesso

    ''' <summary>
    ''' Raised by SaveDados after everything is written, just before the form closes.
    ''' </summary>
    Public Event GravouDados()

    ' Propriedades
    Private _idMatrizCurricular As Integer
    ''' <summary>
    ''' The input properties below are set by the caller before PopulateForm. Browsable(False) hides
    ''' them from the designer's property grid.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    Public Property idMatrizCurricular() As Integer
        Get
            Return _idMatrizCurricular
        End Get
        Set(ByVal Value As Integer)
            _idMatrizCurricular = Value
        End Set
    End Property

    Private _ID_Discipina As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property ID_Disciplina() As Integer
        Get
            Return _ID_Discipina
        End Get
        Set(ByVal Value As Integer)
            _ID_Discipina = Value
        End Set
    End Property

    Private _nomeDisciplina As String
    <System.ComponentModel.Browsable(False)>
    Public Property nomeDisciplina() As String
        Get
            Return _nomeDisciplina
        End Get
        Set(ByVal Value As String)
            _nomeDisciplina = Value
        End Set
    End Property


    ''' <summary>
    ''' Keys of the year-1, year-2 and year-3 classes. Each group of year columns in the grid
    ''' belongs to one of them. FK_Turma1 also drives the precedence list, the offer lookup and the
    ''' school-year checks.
    ''' </summary>
    Private _FK_Turma1 As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property FK_Turma1() As Integer
        Get
            Return _FK_Turma1
        End Get
        Set(ByVal Value As Integer)
            _FK_Turma1 = Value
        End Set
    End Property

    Private _FK_Turma2 As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property FK_Turma2() As Integer
        Get
            Return _FK_Turma2
        End Get
        Set(ByVal Value As Integer)
            _FK_Turma2 = Value
        End Set
    End Property

    Private _FK_Turma3 As Integer
    <System.ComponentModel.Browsable(False)>
    Public Property FK_Turma3() As Integer
        Get
            Return _FK_Turma3
        End Get
        Set(ByVal Value As Integer)
            _FK_Turma3 = Value
        End Set
    End Property

    ''' <summary>
    ''' Adds up each year's hours and tempos over every row into the six total labels, rounded to 2
    ''' decimals. When CalculaPesos is True, it also collects each weighted module's hours across
    ''' all three years and the sum of all other rows, then calls GeneratePesos to rewrite the
    ''' weight column. PopulateForm passes False so the loaded weights survive; cell edits pass
    ''' True.
    ''' </summary>
    Private Sub DaTotaisHorasTempos(ByVal CalculaPesos As Boolean)

        Dim TotalHorasModulo2 As Double = 0
        Dim TotalHorasModulo As Double = 0
        Dim TotalHorasModulo3 As Double = 0

        Dim TotHorasUFCD As Double = 0
        Dim TotHorasModulo1 As Double = 0
        Dim TotHorasModulo2 As Double = 0
        Dim TotHorasModulo3 As Double = 0

        Dim TotalTemposModulo As Double = 0
        Dim TotalTemposModulo2 As Double = 0
        Dim TotalTemposModulo3 As Double = 0

        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            ' The Tag was set in PopulateForm and always holds the row's DTOModulosDisciplina.
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)
            Dim Horas1Ano As Double = Row.Cells(Me.dgtHoras1Ano.Name).Value
            Dim Horas2Ano As Double = Row.Cells(Me.dgtHoras2Ano.Name).Value
            Dim Horas3Ano As Double = Row.Cells(Me.dgtHoras3Ano.Name).Value

            TotalHorasModulo += Horas1Ano
            TotalHorasModulo2 += Horas2Ano
            TotalHorasModulo3 += Horas3Ano

            TotalTemposModulo += CDbl(Row.Cells(Me.dgtTempos1Ano.Name).Value)
            TotalTemposModulo2 += CDbl(Row.Cells(Me.dgtTempos2Ano.Name).Value)
            TotalTemposModulo3 += CDbl(Row.Cells(Me.dgtTempos3Ano.Name).Value)

            ' _ModulosPesos is read only in this branch, which needs PopulateForm to have loaded
            ' it.
            If CalculaPesos = True Then
                ' A row matching one of the three weighted keys sets its own total by assignment,
                ' covering all three years. Every other row adds to the shared group total.
                ' Example: a year-1 weighted module with 100, 0 and 0 hours gives TotHorasModulo1
                ' = 100; two other rows of 30 and 20 hours give TotHorasUFCD = 50.
                If _ModulosPesos._FKModuloAno1 = DTODistrib.FK_ModuloCurricular Then
                    TotHorasModulo1 = Horas1Ano + Horas2Ano + Horas3Ano

                ElseIf _ModulosPesos._FKModuloAno2 = DTODistrib.FK_ModuloCurricular Then
                    TotHorasModulo2 = Horas1Ano + Horas2Ano + Horas3Ano

                ElseIf _ModulosPesos._FKModuloAno3 = DTODistrib.FK_ModuloCurricular Then
                    TotHorasModulo3 = Horas1Ano + Horas2Ano + Horas3Ano

                Else
                    TotHorasUFCD += Horas1Ano + Horas2Ano + Horas3Ano
                End If
            End If
        Next

        ' The labels hold the rounded totals as text. SaveDados later converts these texts back to
        ' numbers for its enrolment check.
        LblTotalHorasPrimeiroAno.Text = Math.Round(TotalHorasModulo, 2)
        LblTotalHorasSegundoAno.Text = Math.Round(TotalHorasModulo2, 2)
        LblTotalHorasTerceiroAno.Text = Math.Round(TotalHorasModulo3, 2)

        Me.lblTotalTempos1Ano.Text = Math.Round(TotalTemposModulo, 2)
        Me.lblTotalTempos2Ano.Text = Math.Round(TotalTemposModulo2, 2)
        Me.lblTotalTempos3Ano.Text = Math.Round(TotalTemposModulo3, 2)

        If CalculaPesos = True Then
            GeneratePesos(TotHorasModulo1, TotHorasModulo2, TotHorasModulo3, TotHorasUFCD)
        End If
    End Sub

    ''' <summary>
    ''' Sends the four hour totals to the service, converted with CInt (which rounds to the nearest
    ''' integer, half to even). It then writes the returned percentages into the weight cells. Items
    ''' 1 to 3 go to the matching weighted rows, formatted to 2 decimals. Item4, an Integer, goes
    ''' unformatted into every other row, so all group rows show the same value.
    ''' </summary>
    Private Sub GeneratePesos(TotalHorasGlobalModulo1 As Double, TotalHorasGlobalModulo2 As Double, TotalHorasGlobalModulo3 As Double, TotalHorasGlobalUFCD As Double)

        Dim ResPercentagem As Tuple(Of Decimal, Decimal, Decimal, Integer) = ModuloServiceNew.GeneratePesoModuloFCT_FCT_UFCD(CInt(TotalHorasGlobalModulo1), CInt(TotalHorasGlobalModulo2), CInt(TotalHorasGlobalModulo3), CInt(TotalHorasGlobalUFCD))
        ' Uses the same key matching as DaTotaisHorasTempos, so the rows getting each percentage
        ' are the ones whose hours produced it.
        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)
            If _ModulosPesos._FKModuloAno1 = DTODistrib.FK_ModuloCurricular Then
                Row.Cells(Me.dgtPeso.Name).Value = Utils.FormatarTexto2CasaDecimais(ResPercentagem.Item1)
            ElseIf _ModulosPesos._FKModuloAno2 = DTODistrib.FK_ModuloCurricular Then
                Row.Cells(Me.dgtPeso.Name).Value = Utils.FormatarTexto2CasaDecimais(ResPercentagem.Item2)
            ElseIf _ModulosPesos._FKModuloAno3 = DTODistrib.FK_ModuloCurricular Then
                Row.Cells(Me.dgtPeso.Name).Value = Utils.FormatarTexto2CasaDecimais(ResPercentagem.Item3)
            Else
                Row.Cells(Me.dgtPeso.Name).Value = ResPercentagem.Item4
            End If
        Next
    End Sub

    ''' <summary>
    ''' Binds the precedence combobox column to the first table returned for class 1 and this
    ''' discipline. Cells show CodigoModulo and store IDModulo.
    ''' </summary>
    Private Sub PreenchePrecedencias()
        Me.Cursor = Cursors.WaitCursor

        ' The empty DataSet created here is replaced at once by the service result.
        Dim DataSetPrecedencias As New DataSet
        DataSetPrecedencias = ServicoModulo.DaPrecedenciasCursoTurmaDisciplinaDisponivel(FK_Turma1, ID_Disciplina, True)
        cmbPrecedencia.DataSource = DataSetPrecedencias.Tables(0).DefaultView
        Me.cmbPrecedencia.DataPropertyName = "Precedencias"
        cmbPrecedencia.DisplayMember = "CodigoModulo"
        cmbPrecedencia.ValueMember = "IDModulo"
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Stores the access configuration and applies it before loading. The professor branch inside
    ''' PopulateForm() can later change BtGravar.Visible again, so its rule wins for non-admin
    ''' professors.
    ''' </summary>
    Public Sub PopulateForm(ByVal confP As AcessoMenusAlunos.ConfiguracaoDeAcesso)
        confAcesso = confP
        DefineAcessos()
        PopulateForm()

    End Sub

    Public Sub PopulateForm()

        ' Set first so that assigning chkPeso.Checked below is ignored by its change handler.
        Inicio = True

        ' Clears the grid and the initial-key lists so a reload, such as the one after
        ' InserirUFCD, does not mix in rows or keys from the previous load.
        UiExtensions.Clear(DGRegistoModulos)
        LPKsDistribInicial1Ano.Clear()
        LPKsDistribInicial2Ano.Clear()
        LPKsDistribInicial3Ano.Clear()
        Me.Cursor = Cursors.WaitCursor

        ' Dirty tracking is switched off while the grid is filled from code and switched back on
        ' at the end, so only user edits mark the form dirty.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Dim helper = SessionHelper.GetFromSession()

        LbTitulo.Text = nomeDisciplina

        PreenchePrecedencias()

        ' Each class's school year. These years choose the tempo value for each year and decide
        ' whether modules are shown as ended.
        _AnoLet1 = sTurmaWeb.GetAnoLetivoTurma(FK_Turma1)
        _AnoLet2 = sTurmaWeb.GetAnoLetivoTurma(FK_Turma2)
        _AnoLet3 = sTurmaWeb.GetAnoLetivoTurma(FK_Turma3)


        ' The add/remove unit buttons start hidden. They appear only for administrators when the
        ' discipline id and class 1's school year meet the condition below.
        btUFCD.Visible = False
        btRemoverUfcdFCT.Visible = False

        If ID_Disciplina = 323 AndAlso _AnoLet1 >= 2016 Then ' FCT DISCIPLINA
            ' para admin
            If SessionHelper.GetFromSession.User.E_Administrador Then
                btUFCD.Visible = True
                btRemoverUfcdFCT.Visible = True

            End If


        End If


        Dim ServicoLocal As New UtilService
        Dim appHelper = ApplicationHelper.GetFromApplication
        ' Dictionary from school year to hours per tempo for this school. A year missing from it
        ' leaves the field as it was (0 on the first load).
        Dim ConstroiValorFormulaParaMinutosTempoLectivo = ServicoLocal.ConstroiValorFormulaParaMinutosTempoLectivo(appHelper.Escola.ID, appHelper.Escola_Profissional.CodigoMISI)
        If ConstroiValorFormulaParaMinutosTempoLectivo.ContainsKey(_AnoLet1) Then
            _ValorFormulaTempos1Ano = ConstroiValorFormulaParaMinutosTempoLectivo(_AnoLet1)
        End If

        If ConstroiValorFormulaParaMinutosTempoLectivo.ContainsKey(_AnoLet2) Then
            _ValorFormulaTempos2Ano = ConstroiValorFormulaParaMinutosTempoLectivo(_AnoLet2)
        End If

        If ConstroiValorFormulaParaMinutosTempoLectivo.ContainsKey(_AnoLet3) Then
            _ValorFormulaTempos3Ano = ConstroiValorFormulaParaMinutosTempoLectivo(_AnoLet3)
        End If


        ' Fallbacks: year 2 takes year 1's value when it has none, and year 3 takes year 2's, or
        ' else year 1's. Example: 0.75, 0 and 0 become 0.75 for all three years.
        If _ValorFormulaTempos2Ano = 0 Then _ValorFormulaTempos2Ano = _ValorFormulaTempos1Ano

        ' se turma 3 nao existir
        If _ValorFormulaTempos3Ano = 0 Then

            If _ValorFormulaTempos2Ano <> 0 Then
                _ValorFormulaTempos3Ano = _ValorFormulaTempos2Ano

            Else
                _ValorFormulaTempos3Ano = _ValorFormulaTempos1Ano

            End If
        End If


        ' Shows minutes per tempo as value × 60, rounded by CInt. For example, 0.75 shows 45.
        Me.lbAno1.Text = "1º ANO (1T = " & CInt(_ValorFormulaTempos1Ano * 60) & "M)"
        Me.lbAno2.Text = "2º ANO (1T = " & CInt(_ValorFormulaTempos2Ano * 60) & "M)"
        Me.lbAno3.Text = "3º ANO (1T = " & CInt(_ValorFormulaTempos3Ano * 60) & "M)"

        Dim ServicoMods As New ModuloService
        ' The school's configuration supplies OrdemNaturalModulos, which is passed to the module
        ' list query.
        Dim conf As New Configuracao(Configuracao.Columns.Fk_Escola, appHelper.Escola.ID)
        _Detalhe = ServicoMods.DaListaModulosDisciplinaDisponivel(FK_Turma1, FK_Turma2, FK_Turma3, ID_Disciplina, idMatrizCurricular, conf.OrdemNaturalModulos)

        ' A null precedence becomes -1 so the combobox cell gets a value. SaveDados stores any
        ' value of 0 or below as no precedence.
        _Detalhe.ForEach(Sub(x)
                             If x.Precedencias Is Nothing Then
                                 x.Precedencias = -1
                             End If
                         End Sub)

        ' pesos
        Dim IDOferta = (New CursoService).DaIDOfertaCurricularPelaMatrizCurricular(idMatrizCurricular, FK_Turma1)

        ' Weight configuration for the curricular offer found from the matrix and class 1. The
        ' checkbox and legend reflect whether weights are in use.
        _ModulosPesos = sModNew.GetPesosModulosFCT(IDOferta, False)
        chkPeso.Checked = _ModulosPesos._UsaConfiguracaoPorPeso
        Me.lblLegendaPeso.Visible = chkPeso.Checked

        Dim intcounter As Integer = 1
        ' Counts rows whose weight is read-only (the shared group). checkCentrarMostrarPesosUFCDs
        ' uses the count to grey all but one of them.
        Dim intCount2 As Integer = 0
        For Each DTODistribDisc As DTOModulosDisciplina In _Detalhe
            ' ver se é modulo/peso
            Dim text As String = CStr(_ModulosPesos._PesoUFCD)
            Dim pesoSoLeitura As Boolean = True
            If _ModulosPesos._FKModuloAno1 = DTODistribDisc.FK_ModuloCurricular Then
                text = Utils.FormatarTexto2CasaDecimais(CDec(_ModulosPesos._PesoFCTAno1))
                pesoSoLeitura = False
            ElseIf _ModulosPesos._FKModuloAno2 = DTODistribDisc.FK_ModuloCurricular Then
                text = Utils.FormatarTexto2CasaDecimais(CDec(_ModulosPesos._PesoFCTAno2))
                pesoSoLeitura = False

            ElseIf _ModulosPesos._FKModuloAno3 = DTODistribDisc.FK_ModuloCurricular Then
                text = Utils.FormatarTexto2CasaDecimais(CDec(_ModulosPesos._PesoFCTAno3))
                pesoSoLeitura = False

            End If


            ' Values are positional and must follow the grid's column order: code, designation,
            ' precedence, reference hours, then order, hours and tempos for each year, the total,
            ' and the weight.
            Me.DGRegistoModulos.Rows.Add(
                                         DTODistribDisc.Codigo, DTODistribDisc.Designacao, DTODistribDisc.Precedencias, DTODistribDisc.CargaHoraria,
                                         DTODistribDisc.Ordem1Ano, DTODistribDisc.Horas1Ano, DTODistribDisc._Tempos1Ano,
                                         DTODistribDisc.Ordem2Ano, DTODistribDisc.Horas2Ano, DTODistribDisc._Tempos2Ano,
                                         DTODistribDisc.Ordem3Ano, DTODistribDisc.Horas3Ano, DTODistribDisc._Tempos3Ano,
                                         DTODistribDisc.HorasTotal, text)
            ' The row just added is the last one. Its Tag keeps the loaded DTO, which gives later
            ' handlers the original hours and the distribution keys.
            Dim Row As DataGridViewRow = Me.DGRegistoModulos.Rows(Me.DGRegistoModulos.Rows.Count - 1)

            Row.Tag = DTODistribDisc

            Dim Disabled As Boolean = False
            ' A module whose end year is earlier than class 1's school year has every cell except
            ' the weight painted orange. An end year of 0 or less means no end. Example: end 2019
            ' with class year 2020 is shown as ended.
            If DTODistribDisc._AnoLetivoFimModulo > 0 Then
                If DTODistribDisc._AnoLetivoFimModulo < _AnoLet1 Then
                    Disabled = True
                End If
            End If

            ' Verificar modulo desativado:
            If Disabled Then
                Row.Cells(Me.dgtNumero.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtModulo.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.cmbPrecedencia.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtHorasRef.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtOrdem1Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtHoras1Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtTempos1Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtOrdem2Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtHoras2Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtTempos2Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtOrdem3Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtHoras3Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtTempos3Ano.Name).Style.BackColor = Color.Orange
                Row.Cells(Me.dgtHorasTotal.Name).Style.BackColor = Color.Orange
            End If

            ' Group rows get a read-only grey weight. Weighted rows stay editable only while
            ' chkPeso is checked, and chkPeso_CheckedChanged toggles that later.
            If pesoSoLeitura Then
                Row.Cells(dgtPeso.Name).ReadOnly = True
                Row.Cells(dgtPeso.Name).Style.BackColor = Color.LightGray
                intCount2 += 1

            Else
                If chkPeso.Checked = False Then
                    Row.Cells(dgtPeso.Name).ReadOnly = True

                End If
            End If
            ' Wrapping and row auto-sizing are reapplied after each added row.
            Me.DGRegistoModulos.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
            Me.DGRegistoModulos.AutoResizeRows()

            ' Keys are recorded only for years with nonzero loaded hours.
            ' VerificaModulosComProfessores later compares against exactly this set.
            If DTODistribDisc.Horas1Ano <> 0 Then
                LPKsDistribInicial1Ano.Add(DTODistribDisc.PK_DistribuicaoModulo1)
            End If
            If DTODistribDisc.Horas2Ano <> 0 Then
                LPKsDistribInicial2Ano.Add(DTODistribDisc.PK_DistribuicaoModulo2)
            End If
            If DTODistribDisc.Horas3Ano <> 0 Then
                LPKsDistribInicial3Ano.Add(DTODistribDisc.PK_DistribuicaoModulo3)
            End If

            TotalHorasIniciais += DTODistribDisc.HorasTotal

            intcounter += 1
        Next
        ' Runs after all rows exist, because the greying depends on the final group count. The
        ' weight column is visible only when weights are in use.
        checkCentrarMostrarPesosUFCDs(intCount2)
        dgtPeso.Visible = chkPeso.Checked
        ' Ver se é professor de cada curso:
        If helper.User.E_Professor = True AndAlso helper.User.E_Administrador = False Then

            Dim Cp1 As Boolean = False
            Dim Cp2 As Boolean = False
            Dim Cp3 As Boolean = False
            Dim ServTurma As New TurmaService()
            If ServTurma.VerificaDirectorCursoDaTurma(FK_Turma1, helper.User.IDProfessor, ApplicationHelper.GetFromApplication().Config_profissional.DCPodeMexerAreaAdministrativa) = False Then
                ' Ler apenas
                Me.DGRegistoModulos.Columns(dgtOrdem1Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtHoras1Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtTempos1Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtPeso.Name).ReadOnly = True

                Cp1 = True
            End If
            If ServTurma.VerificaDirectorCursoDaTurma(FK_Turma2, helper.User.IDProfessor, ApplicationHelper.GetFromApplication().Config_profissional.DCPodeMexerAreaAdministrativa) = False Then
                ' Ler apenas
                Me.DGRegistoModulos.Columns(dgtOrdem2Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtHoras2Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtTempos2Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtPeso.Name).ReadOnly = True

                Cp2 = True
            End If
            If ServTurma.VerificaDirectorCursoDaTurma(FK_Turma3, helper.User.IDProfessor, ApplicationHelper.GetFromApplication().Config_profissional.DCPodeMexerAreaAdministrativa) = False Then
                ' Ler apenas
                Me.DGRegistoModulos.Columns(dgtOrdem3Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtHoras3Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtTempos3Ano.Name).ReadOnly = True
                Me.DGRegistoModulos.Columns(dgtPeso.Name).ReadOnly = True

                Cp3 = True
            End If
            ' para poder guardar alguma coisa (senao desaparece o botao de gravar parcial
            If Cp1 = False OrElse Cp2 = False OrElse Cp3 = False Then
                Me.BtGravar.Visible = True
            Else
                Me.BtGravar.Visible = False
            End If
        End If

        ' Totals are computed without recalculating weights, so the loaded weights shown in the
        ' grid are kept.
        Me.DaTotaisHorasTempos(False)
        Me.btModulosConcluidos.Visible = SessionHelper.GetFromSession.User.E_Administrador() = True

        ' Load is done: chkPeso changes are handled from now on and dirty tracking resumes.
        Inicio = False
        dirtyWarning.SetWarningsToEnableTo(True)

        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Greys the weight text on group rows so the shared value stands out on one row only. With an
    ''' even count, every group row is greyed except one that is the grid's last row, because idx
    ''' counts all rows. With an odd count, the first ModDiv rows are greyed, the next one stays
    ''' visible and the rest are greyed. Example: 5 group rows gives ModDiv = 2, so rows 1 and 2 are
    ''' grey, row 3 is visible, and rows 4 and 5 are grey.
    ''' </summary>
    Private Sub checkCentrarMostrarPesosUFCDs(NumtotalUFCDs As Integer)
        ' depois de carregado editar para mostrar cinza 50% esq e 50 % dir
        If NumtotalUFCDs = 0 Then Exit Sub
        Dim ModResto, ModDiv As Integer
        ' DivRem returns the quotient and puts the remainder in ModResto. For example, 5 gives 2
        ' with remainder 1.
        ModDiv = Math.DivRem(NumtotalUFCDs, 2, ModResto)
        Dim idx = 0
        If ModResto = 0 Then


            For Each row As DataGridViewRow In Me.DGRegistoModulos.Rows
                Dim DTODist = DirectCast(row.Tag, DTOModulosDisciplina)
                idx += 1
                If _ModulosPesos._FKModuloAno1 <> DTODist.FK_ModuloCurricular AndAlso
                _ModulosPesos._FKModuloAno2 <> DTODist.FK_ModuloCurricular AndAlso
                _ModulosPesos._FKModuloAno3 <> DTODist.FK_ModuloCurricular Then
                    If idx < Me.DGRegistoModulos.Rows.Count Then
                        row.Cells(Me.dgtPeso.Name).Style.ForeColor = Color.LightGray
                    End If
                End If

            Next
        Else
            Dim flag As Boolean = False
            For Each row As DataGridViewRow In Me.DGRegistoModulos.Rows
                Dim DTODist = DirectCast(row.Tag, DTOModulosDisciplina)

                If _ModulosPesos._FKModuloAno1 <> DTODist.FK_ModuloCurricular AndAlso
                _ModulosPesos._FKModuloAno2 <> DTODist.FK_ModuloCurricular AndAlso
                _ModulosPesos._FKModuloAno3 <> DTODist.FK_ModuloCurricular Then
                    idx += 1
                    If idx <= ModDiv Then
                        row.Cells(Me.dgtPeso.Name).Style.ForeColor = Color.LightGray
                    Else
                        If flag = False Then
                            flag = True
                        Else
                            row.Cells(Me.dgtPeso.Name).Style.ForeColor = Color.LightGray
                        End If
                    End If

                End If

            Next
        End If
    End Sub

    ''' <summary>
    ''' Removes every subscriber from GravouDados. VB exposes the event's delegate as
    ''' GravouDadosEvent, which is Nothing when no one subscribed, hence the check.
    ''' </summary>
    Private Sub DisposeHandlers()
        If GravouDadosEvent IsNot Nothing Then
            For Each hnd As [Delegate] In GravouDadosEvent.GetInvocationList()
                RemoveHandler GravouDados, DirectCast(hnd, GravouDadosEventHandler)
            Next hnd
        End If

        ' Aqui já não deve ter referencias para eventos do pai
    End Sub

    Private Sub DGRegistoModulos_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles DGRegistoModulos.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Recomputes the edited row after a cell is committed. For an order column: when that year's
    ''' hours are 0 and the order is above 0, the year gets the reference hours minus the other two
    ''' years' hours, plus the matching tempos; an order of 0 clears that year's hours and tempos.
    ''' Hours edits recompute tempos and the total. Every branch except the weight refreshes the
    ''' totals and weights.
    ''' </summary>
    Private Sub DGRegistoModulos_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DGRegistoModulos.CellEndEdit
        Dim HorasRef As Double = 0
        Dim Horas1Ano As Double = 0
        Dim Horas2Ano As Double = 0
        Dim Horas3Ano As Double = 0
        Dim Tempos1Ano As Double = 0
        Dim Tempos2Ano As Double = 0
        Dim Tempos3Ano As Double = 0

        ' These values are read once, before the branch. For the edited column they are the
        ' committed new values. Cells changed inside a branch are read again with CDbl when the
        ' total is computed.
        HorasRef = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasRef.Name).Value
        Horas1Ano = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras1Ano.Name).Value
        Horas2Ano = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras2Ano.Name).Value
        Horas3Ano = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras3Ano.Name).Value
        Tempos1Ano = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos1Ano.Name).Value
        Tempos2Ano = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos2Ano.Name).Value
        Tempos3Ano = DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos3Ano.Name).Value

        Select Case e.ColumnIndex
            Case dgtOrdem1Ano.Index
                ' Example: reference 50, year 2 has 20, year 3 has 0, and order 1 is set on an
                ' empty year 1. Year 1 gets 30 hours and, at 0.75 per tempo, Ceiling(40) = 40
                ' tempos. A negative order matches neither branch and leaves the hours unchanged.
                If Horas1Ano = 0 And CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtOrdem1Ano.Name).Value) > 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras1Ano.Name).Value = HorasRef - Horas2Ano - Horas3Ano
                    Dim tmpTempos1Ano As Integer = 0
                    ' Rounds up, so any part of a tempo counts as a full one. The result stays 0
                    ' when the year has no tempo value.
                    If _ValorFormulaTempos1Ano <> 0 Then tmpTempos1Ano = Math.Ceiling((HorasRef - Horas2Ano - Horas3Ano) / _ValorFormulaTempos1Ano)
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos1Ano.Name).Value = tmpTempos1Ano
                ElseIf CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtOrdem1Ano.Name).Value) = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras1Ano.Name).Value = 0
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos1Ano.Name).Value = 0
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasTotal.Name).Value = Math.Round(CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras1Ano.Name).Value) + Horas2Ano + Horas3Ano, 2)
                DaTotaisHorasTempos(True)
            ' Editing hours rebuilds the total and the tempos from the new hours. For example, 10
            ' hours at 0.75 gives 14 tempos.
            Case dgtHoras1Ano.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasTotal.Name).Value = Math.Round(Horas1Ano + Horas2Ano + Horas3Ano, 2)
                Dim tmpTempos1Ano As Integer = 0
                If _ValorFormulaTempos1Ano <> 0 Then tmpTempos1Ano = Math.Ceiling(Horas1Ano / _ValorFormulaTempos1Ano)
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos1Ano.Name).Value = tmpTempos1Ano
                DaTotaisHorasTempos(True)

            ' Tempo edits only refresh totals and weights; hours are never derived back from
            ' tempos.
            Case dgtTempos1Ano.Index
                DaTotaisHorasTempos(True)

            Case dgtOrdem2Ano.Index
                If Horas2Ano = 0 And CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtOrdem2Ano.Name).Value) > 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras2Ano.Name).Value = HorasRef - Horas1Ano - Horas3Ano
                    Dim tmpTempos2Ano As Integer = 0
                    If _ValorFormulaTempos2Ano <> 0 Then tmpTempos2Ano = Math.Ceiling((HorasRef - Horas1Ano - Horas3Ano) / _ValorFormulaTempos2Ano)
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos2Ano.Name).Value = tmpTempos2Ano
                ElseIf CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtOrdem2Ano.Name).Value) = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras2Ano.Name).Value = 0
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos2Ano.Name).Value = 0
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasTotal.Name).Value = Math.Round(Horas1Ano + CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras2Ano.Name).Value) + Horas3Ano, 2)
                DaTotaisHorasTempos(True)

            Case dgtHoras2Ano.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasTotal.Name).Value = Math.Round(Horas1Ano + Horas2Ano + Horas3Ano, 2)
                Dim tmpTempos2Ano As Integer = 0
                If _ValorFormulaTempos2Ano <> 0 Then tmpTempos2Ano = Math.Ceiling(Horas2Ano / _ValorFormulaTempos2Ano)
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos2Ano.Name).Value = tmpTempos2Ano
                DaTotaisHorasTempos(True)

            Case dgtTempos2Ano.Index
                DaTotaisHorasTempos(True)

            Case dgtOrdem3Ano.Index
                If Horas3Ano = 0 And CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtOrdem3Ano.Name).Value) > 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras3Ano.Name).Value = HorasRef - Horas1Ano - Horas2Ano
                    Dim tmpTempos3Ano As Integer = 0
                    If _ValorFormulaTempos3Ano <> 0 Then tmpTempos3Ano = Math.Ceiling((HorasRef - Horas1Ano - Horas2Ano) / _ValorFormulaTempos3Ano)
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos3Ano.Name).Value = tmpTempos3Ano
                ElseIf CInt(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtOrdem3Ano.Name).Value) = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras3Ano.Name).Value = 0
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos3Ano.Name).Value = 0
                End If
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasTotal.Name).Value = Math.Round(Horas1Ano + Horas2Ano + CDbl(DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHoras3Ano.Name).Value), 2)
                DaTotaisHorasTempos(True)

            Case dgtHoras3Ano.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtHorasTotal.Name).Value = Math.Round(Horas1Ano + Horas2Ano + Horas3Ano, 2)
                Dim tmpTempos3Ano As Integer = 0
                If _ValorFormulaTempos3Ano <> 0 Then tmpTempos3Ano = Math.Ceiling(Horas3Ano / _ValorFormulaTempos3Ano)
                DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtTempos3Ano.Name).Value = tmpTempos3Ano
                DaTotaisHorasTempos(True)

            Case dgtTempos3Ano.Index
                DaTotaisHorasTempos(True)

            ' The typed weight goes through Utils.CDoublePontosParaVirgula and is stored back as
            ' text. A row with no hours in any year gets weight 0. Weight edits do not call
            ' DaTotaisHorasTempos, so the other weights are not rebalanced.
            Case dgtPeso.Index
                DGRegistoModulos.Rows(e.RowIndex).Cells(dgtPeso.Index).Value = CStr(Utils.CDoublePontosParaVirgula(CStr(DGRegistoModulos.Rows(e.RowIndex).Cells(dgtPeso.Index).Value)))
                If Horas1Ano + Horas2Ano + Horas3Ano = 0 Then
                    DGRegistoModulos.Rows(e.RowIndex).Cells(Me.dgtPeso.Name).Value = 0
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Order, hours, tempo and weight cells must hold a numeric value. Otherwise a warning is shown
    ''' and e.Cancel keeps the user in the cell. An empty entry is not numeric, so these cells
    ''' cannot be left blank. Other columns are not checked.
    ''' </summary>
    Private Sub DGRegistoModulos_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles DGRegistoModulos.CellValidating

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

            Case dgtPeso.Index
                If Not IsNumeric(e.FormattedValue.ToString) Then
                    MyMsg.W("Valor inválido.", "Validação de campos")
                    e.Cancel = True
                End If

        End Select

    End Sub

    ' gravar dados parcialmente

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        ' VERIFICA PRECEDENCIAS
        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            ' A module may not have itself as precedence. The first such row stops the save with a
            ' warning.
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)
            Dim Prec As Integer = Row.Cells(Me.cmbPrecedencia.Name).Value
            If Prec = DTODistrib.FK_ModuloCurricular Then
                MyMsg.W("Existem precedências inválidas.", "Validação de campos")
                Exit Sub
            End If
        Next

        ' Verificar se SO tem um peso para o futuro ver se é peso a 1/3 o 1/3 o 1/3
        Dim totalpesosSemResto As Double
        ' With weights on, the three weighted modules' weights plus the group weight must add up
        ' to exactly 100. Example: 20 + 20 + 20 with a group weight of 40 passes; 20 + 20 + 20
        ' with 30 is refused.
        If chkPeso.Checked Then

            totalpesosSemResto = 0
            Dim TotalUFCD As Double = 0

            For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
                Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)
                If _ModulosPesos._FKModuloAno1 = DTODistrib.FK_ModuloCurricular Then
                    totalpesosSemResto += CDbl(Row.Cells(dgtPeso.Name).Value)

                ElseIf _ModulosPesos._FKModuloAno2 = DTODistrib.FK_ModuloCurricular Then
                    totalpesosSemResto += CDbl(Row.Cells(dgtPeso.Name).Value)

                ElseIf _ModulosPesos._FKModuloAno3 = DTODistrib.FK_ModuloCurricular Then
                    totalpesosSemResto += CDbl(Row.Cells(dgtPeso.Name).Value)

                Else
                    ' Plain assignment: the last group row's weight is used. After GeneratePesos
                    ' every group row holds the same value.
                    TotalUFCD = Row.Cells(dgtPeso.Name).Value
                End If
            Next
            If totalpesosSemResto + TotalUFCD <> 100 Then
                MyMsg.W("A soma dos pesos tem de ser 100%.")
                Exit Sub
            End If
        End If

        'Verifica se existem notas nas distribuições 
        CheckValidacaoNotas1Ano()
        ' All three years are checked before any prompt. The first non-empty message is asked now.
        ' Its callback clears that year's message and moves to the next pending year, and
        ' MandaGravar saves only once all three are empty.
        CheckValidacaoNotas2Ano()
        CheckValidacaoNotas3Ano()

        If _ListaErrosNotasHoras1Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras1Ano, "Validação de dados", AddressOf ApagaListaErrosAno1)
            Exit Sub
        ElseIf _ListaErrosNotasHoras2Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras2Ano, "Validação de dados", AddressOf ApagaListaErrosAno2)
            Exit Sub
        ElseIf _ListaErrosNotasHoras3Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras3Ano, "Validação de dados", AddressOf ApagaListaErrosAno3)
            Exit Sub
        End If
        SaveDados()
    End Sub

    ''' <summary>
    ''' Final step of the confirmation chain: it saves only when no year still has a pending
    ''' message.
    ''' </summary>
    Private Sub MandaGravar()
        If _ListaErrosNotasHoras1Ano = "" And _ListaErrosNotasHoras2Ano = "" And _ListaErrosNotasHoras3Ano = "" Then SaveDados()
    End Sub

    ''' <summary>
    ''' Looks for year-1 rows whose hours went from their loaded value to 0, and asks the service
    ''' whether that distribution already has grades. It stops at the first row that produces a
    ''' message.
    ''' </summary>
    Private Sub CheckValidacaoNotas1Ano()


        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            ' The message is reset on every row, so after the loop it is non-empty only if the
            ' loop stopped on a row with grades.
            _ListaErrosNotasHoras1Ano = ""
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)

            Dim Horas1Ano As Double = Row.Cells(Me.dgtHoras1Ano.Name).Value


            ' Only a change down to zero is checked. Lowering hours to another nonzero value never
            ' triggers a grade prompt.
            If Horas1Ano <> DTODistrib.Horas1Ano Then
                If Horas1Ano = 0 Then
                    VerificaModulosComNotas(DTODistrib.PK_DistribuicaoModulo1, 1, DTODistrib.Designacao)
                    If _ListaErrosNotasHoras1Ano <> "" Then Exit For
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same check as CheckValidacaoNotas1Ano, applied to the year-2 hours and distribution key.
    ''' </summary>
    Private Sub CheckValidacaoNotas2Ano()
        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            _ListaErrosNotasHoras2Ano = ""
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)

            Dim Horas2Ano As Double = Row.Cells(Me.dgtHoras2Ano.Name).Value

            If Horas2Ano <> DTODistrib.Horas2Ano Then
                If Horas2Ano = 0 Then
                    VerificaModulosComNotas(DTODistrib.PK_DistribuicaoModulo2, 2, DTODistrib.Designacao)
                    If _ListaErrosNotasHoras2Ano <> "" Then Exit For
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same check as CheckValidacaoNotas1Ano, applied to the year-3 hours and distribution key.
    ''' </summary>
    Private Sub CheckValidacaoNotas3Ano()
        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            _ListaErrosNotasHoras3Ano = ""
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)

            Dim Horas3Ano As Double = Row.Cells(Me.dgtHoras3Ano.Name).Value

            If Horas3Ano <> DTODistrib.Horas3Ano Then
                If Horas3Ano = 0 Then
                    VerificaModulosComNotas(DTODistrib.PK_DistribuicaoModulo3, 3, DTODistrib.Designacao)
                    If _ListaErrosNotasHoras3Ano <> "" Then Exit For
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Callback after confirming the year-1 message. It clears that message, then asks for the next
    ''' pending year or, when none remains, goes on to MandaGravar.
    ''' </summary>
    Private Sub ApagaListaErrosAno1()
        _ListaErrosNotasHoras1Ano = ""
        If _ListaErrosNotasHoras2Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras2Ano, "Validação de dados", AddressOf ApagaListaErrosAno2)
            Exit Sub
        ElseIf _ListaErrosNotasHoras3Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras3Ano, "Validação de dados", AddressOf ApagaListaErrosAno3)
            Exit Sub
        End If
        MandaGravar()
    End Sub

    ''' <summary>
    ''' Callback after confirming the year-2 message. Only year 3 can still be pending at this
    ''' point.
    ''' </summary>
    Private Sub ApagaListaErrosAno2()
        _ListaErrosNotasHoras2Ano = ""

        If _ListaErrosNotasHoras3Ano <> "" Then
            MyMsg.YN(_ListaErrosNotasHoras3Ano, "Validação de dados", AddressOf ApagaListaErrosAno3)
            Exit Sub
        End If
        MandaGravar()
    End Sub

    ''' <summary>
    ''' Callback after confirming the year-3 message, the last step of the chain.
    ''' </summary>
    Private Sub ApagaListaErrosAno3()
        _ListaErrosNotasHoras3Ano = ""
        MandaGravar()
    End Sub

    ''' <summary>
    ''' Builds a new DTO for each row from the grid values while keeping the keys from its Tag. It
    ''' collects the weights and the years whose hours were set to zero, and stops before any write
    ''' if VerificaModulosComProfessores objects. It then saves the modules and weights, logs the
    ''' zeroed hours, runs the enrolment check, raises GravouDados and closes the form.
    ''' </summary>
    Private Sub SaveDados()

        Me.Cursor = Cursors.WaitCursor
        Dim ListaModulos As New List(Of DTOModulosDisciplina)
        Dim ListaDistribX1 As New List(Of Integer)
        Dim ListaDistribX2 As New List(Of Integer)
        Dim ListaDistribX3 As New List(Of Integer)

        Dim StringConcat As String = ""

        Dim PesoFCTAno1, PesoFCTAno2, PesoFCTAno3, PesoUFCD As Double
        PesoFCTAno1 = 0
        PesoFCTAno2 = 0
        PesoFCTAno3 = 0
        PesoUFCD = 0

        ' User name for the service logs, built from the caller's IP.
        Dim NomeUtilizadorParaLOGS As String = Utils.ConstroiNomeUtilizadorParaLOGS(Me.GetCallerIP)
        For Each Row As DataGridViewRow In Me.DGRegistoModulos.Rows
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)

            Dim Prec As New Nullable(Of Integer)
            Prec = Nothing
            ' A precedence of 0 or below, including the -1 placeholder set in PopulateForm, is
            ' saved as no precedence (Nothing).
            If CInt(Row.Cells(Me.cmbPrecedencia.Name).Value) > 0 Then
                Prec = CInt(Row.Cells(Me.cmbPrecedencia.Name).Value)
            End If

            Dim Ordem1Ano As Double = Row.Cells(Me.dgtOrdem1Ano.Name).Value
            Dim Ordem2Ano As Double = Row.Cells(Me.dgtOrdem2Ano.Name).Value
            Dim Ordem3Ano As Double = Row.Cells(Me.dgtOrdem3Ano.Name).Value
            Dim Horas1Ano As Double = Row.Cells(Me.dgtHoras1Ano.Name).Value
            Dim Horas2Ano As Double = Row.Cells(Me.dgtHoras2Ano.Name).Value
            Dim Horas3Ano As Double = Row.Cells(Me.dgtHoras3Ano.Name).Value
            Dim Tempos1Ano As Double = Row.Cells(Me.dgtTempos1Ano.Name).Value
            Dim Tempos2Ano As Double = Row.Cells(Me.dgtTempos2Ano.Name).Value
            Dim Tempos3Ano As Double = Row.Cells(Me.dgtTempos3Ano.Name).Value

            Dim _listaProv As New List(Of Integer)

            ' Houve alteração nas horas? para log e ver se precisa de apagar notas
            If Horas1Ano <> DTODistrib.Horas1Ano AndAlso Horas1Ano = 0 Then
                StringConcat &= "#Alterou IDTurma: '" & FK_Turma1 & "' Disciplina: '" & nomeDisciplina & "' Modulo: '" & DTODistrib.Designacao & "' de '" & DTODistrib.Horas1Ano & "' horas para '" & Horas1Ano & "' horas"
                ListaDistribX1.Add(DTODistrib.PK_DistribuicaoModulo1)
            End If
            If Horas2Ano <> DTODistrib.Horas2Ano AndAlso Horas2Ano = 0 Then
                StringConcat &= "#Alterou IDTurma: '" & FK_Turma2 & "' Disciplina: '" & nomeDisciplina & "' Modulo: '" & DTODistrib.Designacao & "' de '" & DTODistrib.Horas2Ano & "' horas para '" & Horas2Ano & "' horas"
                ListaDistribX2.Add(DTODistrib.PK_DistribuicaoModulo2)
            End If
            If Horas3Ano <> DTODistrib.Horas3Ano AndAlso Horas3Ano = 0 Then
                StringConcat &= "#Alterou IDTurma: '" & FK_Turma3 & "' Disciplina: '" & nomeDisciplina & "' Modulo: '" & DTODistrib.Designacao & "' de '" & DTODistrib.Horas3Ano & "' horas para '" & Horas3Ano & "' horas"
                ListaDistribX3.Add(DTODistrib.PK_DistribuicaoModulo3)
            End If

            ' The constructor arguments are positional, so their order must match the DTO's
            ' constructor signature.
            ListaModulos.Add(New DTOModulosDisciplina(DTODistrib.FK_ModuloCurricular, DTODistrib.Numero, DTODistrib.Codigo, DTODistrib.Designacao, Prec, DTODistrib.CargaHoraria, CInt(Ordem1Ano), Horas1Ano, CInt(Ordem2Ano), Horas2Ano, CInt(Ordem3Ano), Horas3Ano, CDbl(Row.Cells(Me.dgtHorasTotal.Name).Value), DTODistrib.PK_DistribuicaoModulo1, DTODistrib.PK_DistribuicaoModulo2, DTODistrib.PK_DistribuicaoModulo3, Tempos1Ano, Tempos2Ano, Tempos3Ano, 0, 0, DTODistrib._UsarParaMediaDisciplina))

            ' Same key matching as elsewhere. The last group row sets PesoUFCD.
            If _ModulosPesos._FKModuloAno1 = DTODistrib.FK_ModuloCurricular Then
                PesoFCTAno1 = CDbl(Row.Cells(dgtPeso.Name).Value)

            ElseIf _ModulosPesos._FKModuloAno2 = DTODistrib.FK_ModuloCurricular Then
                PesoFCTAno2 = CDbl(Row.Cells(dgtPeso.Name).Value)

            ElseIf _ModulosPesos._FKModuloAno3 = DTODistrib.FK_ModuloCurricular Then
                PesoFCTAno3 = CDbl(Row.Cells(dgtPeso.Name).Value)

            Else
                PesoUFCD = CDbl(Row.Cells(dgtPeso.Name).Value)
            End If
        Next

        ' verificar modulo com professores
        If VerificaModulosComProfessores(ListaDistribX1, ListaDistribX2, ListaDistribX3) = True Then Me.Cursor = Cursors.Default : Exit Sub

        ' Reached only when the professor check passed, so that check always runs before any of
        ' these writes.
        ServicoModulo.GravaModulosDisciplinaDisponivel(ListaModulos, NomeUtilizadorParaLOGS)
        ' pesos
        _ModulosPesos._PesoFCTAno1 = PesoFCTAno1
        _ModulosPesos._PesoFCTAno2 = PesoFCTAno2
        _ModulosPesos._PesoFCTAno3 = PesoFCTAno3
        _ModulosPesos._PesoUFCD = PesoUFCD
        _ModulosPesos._UsaConfiguracaoPorPeso = chkPeso.Checked

        sModNew.SavePesosModulosFCT(_ModulosPesos, NomeUtilizadorParaLOGS)


        ' A log entry is written only when at least one year's hours were set to zero.
        If Trim(StringConcat) <> "" Then
            Dim LogService As New LogService
            LogService.SaveLog("ALTEROU CARGAS HORARIAS MODULOS", Me.GetCallerIP, StringConcat, "", Nothing, Utils.ConstroiNomeUtilizadorParaLOGS(), 0)
        End If

        ' Verificar se turmas estao associadas a matricula. Se estiverem verificar alunos q tem de associar disciplinas/turmas
        Dim TotalHorasTmp As Double
        ' Runs only when the form loaded with no hours at all. In that case any hours now in the
        ' three total labels count as a change. If any of the three classes already has
        ' enrolments, the service is asked to check the new disciplines for those class ids.
        If TotalHorasIniciais = 0 Then
            Dim TotalHorasFuturas As Double = 0
            TotalHorasTmp = 0
            ' The label texts are converted implicitly to Double under the current culture.
            TotalHorasFuturas += LblTotalHorasPrimeiroAno.Text
            TotalHorasFuturas += LblTotalHorasSegundoAno.Text
            TotalHorasFuturas += LblTotalHorasTerceiroAno.Text
            If TotalHorasFuturas <> TotalHorasIniciais Then
                ' Verificar quais sao as turmas:
                Dim ids As New List(Of Integer)
                ids.Add(FK_Turma1)
                ids.Add(FK_Turma2)
                ids.Add(FK_Turma3)

                ' Ver se tem alunos nas turmas
                Dim passou1 = False

                If ServicoTurma.VerificaTurmaJaComMatriculas(FK_Turma1) Then
                    passou1 = True
                End If
                If ServicoTurma.VerificaTurmaJaComMatriculas(FK_Turma2) Then
                    passou1 = True
                End If
                If ServicoTurma.VerificaTurmaJaComMatriculas(FK_Turma3) Then
                    passou1 = True
                End If

                If passou1 Then
                    ServicoModulo.VerificaDisciplinasNovasNaMatricula(ids, idMatrizCurricular, Utils.ConstroiNomeUtilizadorParaLOGS)
                End If


            End If
        End If


        ' Subscribers are notified before the form closes.
        RaiseEvent GravouDados()
        Me.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Asks the service which students have grades on one distribution. If there are none, it
    ''' clears that year's message. Otherwise it builds a Yes/No question listing the students
    ''' joined with " / " (for example "12 / 40") and stores it in the year's field. An Ano outside
    ''' 1 to 3 stores nothing.
    ''' </summary>
    Private Sub VerificaModulosComNotas(ByVal PK_DistribuicaoModulo As Integer, ByVal Ano As Integer, ByVal NomeModulo As String)
        Dim ListaAlunos As New List(Of Integer)
        Dim Lista As String = ""
        Dim StringErro As String
        ListaAlunos = ServicoModulo.VerificaDistribuicaoModuloJaTemNotas(PK_DistribuicaoModulo)
        If ListaAlunos.Count = 0 Then
            Select Case Ano
                Case 1
                    _ListaErrosNotasHoras1Ano = ""
                Case 2
                    _ListaErrosNotasHoras2Ano = ""
                Case 3
                    _ListaErrosNotasHoras3Ano = ""
            End Select
            Exit Sub
        End If
        ' The normal cursor is restored before a prompt may be shown.
        Me.Cursor = Cursors.Default
        For i As Integer = 0 To ListaAlunos.Count - 1
            If Trim(Lista) = "" Then
                Lista = ListaAlunos.Item(i)
            Else
                Lista = Lista & " / " & ListaAlunos.Item(i)
            End If
        Next i
        StringErro = "Já existem alunos com notas ao módulo do " & Ano & "º ano" & vbCrLf & " '" & NomeModulo & "'"
        StringErro = StringErro & vbCrLf & vbCrLf & "Se continuar as notas serão apagadas."
        StringErro = StringErro & vbCrLf & vbCrLf & Lista & vbCrLf & "Pretende continuar ?"
        Select Case Ano
            Case 1
                _ListaErrosNotasHoras1Ano = StringErro
            Case 2
                _ListaErrosNotasHoras2Ano = StringErro
            Case 3
                _ListaErrosNotasHoras3Ano = StringErro
        End Select

    End Sub

    Private Function DevolveFalseApagarCargaHoraria() As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Blocks the save for the first year where every distribution loaded with hours is now being
    ''' zeroed, at least one existed, and a professor is linked to the first loaded key. Example:
    ''' year 2 loaded with keys 7 and 9 and both are zeroed, so 2 = 2 and key 7 is checked. It
    ''' returns True after warning, and SaveDados then stops.
    ''' </summary>
    Private Function VerificaModulosComProfessores(ByVal LPKDist1 As List(Of Integer), ByVal LPKDist2 As List(Of Integer), ByVal LPKDist3 As List(Of Integer)) As Boolean
        If LPKDist1.Count = LPKsDistribInicial1Ano.Count AndAlso
            LPKsDistribInicial1Ano.Count <> 0 AndAlso
            sProfWeb.checkProfessorAssociadoDisciplinaModulo(LPKsDistribInicial1Ano(0)) Then

            MyMsg.W("Já existem professores associados ao(s) módulo(s) do 1º ano." & vbCrLf & vbCrLf & "Não é possível alterar a carga horária", "Validação de dados")
            Return True
        ElseIf LPKDist2.Count = LPKsDistribInicial2Ano.Count AndAlso
                LPKsDistribInicial2Ano.Count <> 0 AndAlso
                sProfWeb.checkProfessorAssociadoDisciplinaModulo(LPKsDistribInicial2Ano(0)) Then

            MyMsg.W("Já existem professores associados ao(s) módulo(s) do 2º ano." & vbCrLf & vbCrLf & "Não é possível alterar a carga horária", "Validação de dados")
            Return True
        ElseIf LPKDist3.Count = LPKsDistribInicial3Ano.Count AndAlso
                LPKsDistribInicial3Ano.Count <> 0 AndAlso
                sProfWeb.checkProfessorAssociadoDisciplinaModulo(LPKsDistribInicial3Ano(0)) Then

            MyMsg.W("Já existem professores associados ao(s) módulo(s) do 3º ano." & vbCrLf & vbCrLf & "Não é possível alterar a carga horária", "Validação de dados")
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Disposes the form, then drops the GravouDados subscribers.
    ''' </summary>
    Private Sub JDisciplinaProfissional_FormClosing(sender As Object, e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()

        ' Verificar se podemos libertar handlers
        DisposeHandlers()
    End Sub

    ''' <summary>
    ''' BtGravar is the control tied to the dirty warning, and changes in the grid mark the form as
    ''' dirty.
    ''' </summary>
    Private Sub JDisciplina_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(DGRegistoModulos)
    End Sub

    ''' <summary>
    ''' Opens the unit picker in its mode for choosing a unit for this form. When the picker saves,
    ''' a Yes/No question is asked and InserirUFCD runs on confirmation. The picker is shown
    ''' modally.
    ''' </summary>
    Private Sub btUFCD_Click(sender As Object, e As EventArgs) Handles btUFCD.Click
        ' inserir unidade de formação de Curta Duração
        Dim frmUFCD As New JCriarUFCDProfissional
        Dim FormVM As ViewModels.JCriarUFCDProfissionalVM_ModoEscolherParaFCT
        FormVM = New ViewModels.JCriarUFCDProfissionalVM_ModoEscolherParaFCT("", "", "", "", False)
        FormVM.OnSave = Sub(UFCD As DTOLinhaUFCD)
                            MyMsg.YN("Atribuir esta UFCD a Formação em Contexto de Trabalho?", "FCT", Sub()
                                                                                                          InserirUFCD(UFCD._PKUFCD, UFCD._CodigoUFCD, UFCD._UFCD, UFCD._CargaHorariaUnidade)

                                                                                                      End Sub)
                        End Sub
        frmUFCD.FomLoad_Mine(FormVM, False, False, Nothing)
        frmUFCD.ShowDialog()
    End Sub

    ''' <summary>
    ''' Refuses a unit whose code is already in the grid. Otherwise it creates a module with the
    ''' highest Numero among the current rows (0 when the grid is empty) and the unit key negated.
    ''' If a key comes back, it links the module to the matrix and all three classes, then reloads
    ''' the form.
    ''' </summary>
    Private Sub InserirUFCD(PKUFCD As Integer, CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As Double)
        Me.Cursor = Cursors.WaitCursor
        Dim NumeroUFCD As Integer = 0
        For Each rowMod As DataGridViewRow In Me.DGRegistoModulos.Rows

            Dim DTOModdiscp As DTOModulosDisciplina = DirectCast(rowMod.Tag, DTOModulosDisciplina)
            If DTOModdiscp.Codigo = CodigoUFCD Then
                MyMsg.W("Já existe esta UFCD nesta estrutura.")
                Exit Sub

            End If
            If DTOModdiscp.Numero > NumeroUFCD Then
                NumeroUFCD = DTOModdiscp.Numero
            End If


        Next
        Dim fk_ModuloCurricular As Integer
        fk_ModuloCurricular = (New ModuloService).CreateNewModulo(NumeroUFCD, CodigoUFCD, DescricaoUFCD, CargaHoraria, -1 * PKUFCD, Utils.ConstroiNomeUtilizadorParaLOGS, _AnoLet1, False, 0)

        ' An Integer used as a condition is True when nonzero. A returned 0 means no module key,
        ' so nothing is linked and the form is not reloaded.
        If fk_ModuloCurricular Then
            Call (New CursoUFCDService).InsertUFCComoModulo(idMatrizCurricular, fk_ModuloCurricular, NumeroUFCD, {FK_Turma1, FK_Turma2, FK_Turma3}.ToList(), Utils.ConstroiNomeUtilizadorParaLOGS)
            PopulateForm()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Works on the current row only. It exits silently when the service says the module is not a
    ''' unit. When removal is not allowed, the service's reason is shown. Otherwise the user is
    ''' asked to confirm, and RemoveUFCDFCT runs on Yes.
    ''' </summary>
    Private Sub btRemoverUfcdFCT_Click(sender As Object, e As EventArgs) Handles btRemoverUfcdFCT.Click
        ' primeiro ver se tem notas:
        If Me.DGRegistoModulos.CurrentRow Is Nothing Then Exit Sub

        Dim dtoModule = DirectCast(Me.DGRegistoModulos.CurrentRow.Tag, DTOModulosDisciplina)

        If ServicoModulo.checkModuloUFCD(dtoModule.FK_ModuloCurricular) = False Then
            Exit Sub
        End If


        Dim CheckResult = (New CursoUFCDService).CheckPodeEliminarUFCD_FCT({dtoModule.PK_DistribuicaoModulo1, dtoModule.PK_DistribuicaoModulo2, dtoModule.PK_DistribuicaoModulo3}.ToList())
        If CheckResult.Item1 = False Then
            MyMsg.W("Erro: " & vbCrLf & " - " & CheckResult.Item2, "Remover UFCD")
            Exit Sub
        End If


        MyMsg.YN("Remover UFCD assinalada (" & dtoModule.Codigo & ")?", "Remover UFCD", AddressOf RemoveUFCDFCT)

    End Sub

    ''' <summary>
    ''' Reads CurrentRow again at confirmation time. It deletes through the service for the three
    ''' classes and distribution keys, then removes only that grid row; no reload follows.
    ''' </summary>
    Private Sub RemoveUFCDFCT()
        Me.Cursor = Cursors.WaitCursor
        Dim dtoModule = DirectCast(Me.DGRegistoModulos.CurrentRow.Tag, DTOModulosDisciplina)
        Call (New CursoUFCDService).DeleteUFCD_FCT({FK_Turma1, FK_Turma2, FK_Turma3}.ToList(), {dtoModule.PK_DistribuicaoModulo1, dtoModule.PK_DistribuicaoModulo2, dtoModule.PK_DistribuicaoModulo3}.ToList(), dtoModule.Codigo, dtoModule.Designacao, Me.GetCallerIP, Utils.ConstroiNomeUtilizadorParaLOGS(Me.GetCallerIP))

        Me.DGRegistoModulos.Rows.Remove(Me.DGRegistoModulos.CurrentRow)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Loads a fresh module list, using the application-level OrdemNaturalModulos setting, plus the
    ''' matrix's training component. It passes both to the completed-modules dialog, which is shown
    ''' modally.
    ''' </summary>
    Private Sub btModulosConcluidos_Click(sender As Object, e As EventArgs) Handles btModulosConcluidos.Click
        ' os modulos tem uma caixa de seleccao para marcar os modulos acabados. 
        ' sem isso, alguns relatorios nao funcionam (constroi a mesma lista de modulos para 3 anos)

        Me.Cursor = Cursors.WaitCursor
        Dim FormModulosConcluidos As New JModulosConcluidosProfissional
        Dim appHPros = ApplicationHelper.GetFromApplication
        Dim LinhasUFCDFCT = ServicoModulo.DaListaModulosDisciplinaDisponivel(FK_Turma1, FK_Turma2, FK_Turma3, ID_Disciplina, idMatrizCurricular, appHPros.Config_profissional.OrdemNaturalModulos)
        Dim idComponenteFormacao = (New CursoService).DaIDComponenteFormacaoPelaMatrizCurricular(idMatrizCurricular)
        FormModulosConcluidos.PopulateForm(FK_Turma1, FK_Turma2, FK_Turma3, ID_Disciplina, idComponenteFormacao, ID_Disciplina, LinhasUFCDFCT, nomeDisciplina)
        FormModulosConcluidos.ShowDialog()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Editing is allowed when the access configuration grants Gravar, or when the configuration
    ''' allows course directors and the user directs any of the three classes. This controls the
    ''' save button, whether the grid is read-only, and the extension button, which appears only for
    ''' the listed discipline ids.
    ''' </summary>
    Public Sub DefineAcessos()

        If Not IsNothing(confAcesso) Then

            Dim GuiHelper = SessionHelper.GetFromSession
            Dim Acesso As Boolean = confAcesso.Gravar OrElse (ApplicationHelper.GetFromApplication().Config_profissional.DCPodeMexerAreaAdministrativa AndAlso (GuiHelper.User.E_DirectorCursoProfissional(FK_Turma1) OrElse GuiHelper.User.E_DirectorCursoProfissional(FK_Turma2) OrElse GuiHelper.User.E_DirectorCursoProfissional(FK_Turma3)))
            Me.BtGravar.Visible = Acesso

            Me.DGRegistoModulos.ReadOnly = Not Acesso
            Me.btModulosExtensao.Visible = Acesso AndAlso {316, 314, 641}.Contains(ID_Disciplina)
        End If
    End Sub

    Private Sub btModulosExtensao_Click(sender As Object, e As EventArgs) Handles btModulosExtensao.Click
        Dim Formextensao = New JModulosExtensao

        ' Sends the distinct module keys from the last load, along with a fixed discipline id and
        ' the current access configuration.
        Dim ListaModulosUFCD As List(Of Integer) = Me._Detalhe.Select(Of Integer)(Function(x As DTOModulosDisciplina) As Integer
                                                                                      Return x.FK_ModuloCurricular
                                                                                  End Function).Distinct().ToList()
        Formextensao.PopulateForm(316, Me.confAcesso, ListaModulosUFCD)
        Formextensao.ShowDialog()
    End Sub

    ''' <summary>
    ''' Ignored during load. Otherwise it makes the weighted rows' weight cells editable only while
    ''' checked. It sums hours the same way as DaTotaisHorasTempos and calls GeneratePesos, which
    ''' overwrites every weight whether the box was checked or unchecked. It also shows or hides the
    ''' weight column and legend.
    ''' </summary>
    Private Sub chkPeso_CheckedChanged(sender As Object, e As EventArgs) Handles chkPeso.CheckedChanged
        If Inicio Then Exit Sub
        lblLegendaPeso.Visible = chkPeso.Checked
        Dim TotHorasModulo1 As Double = 0
        Dim TotHorasModulo2 As Double = 0
        Dim TotHorasModulo3 As Double = 0
        Dim TotHorasUFCD As Double = 0
        For Each Row As Gizmox.WebGUI.Forms.DataGridViewRow In Me.DGRegistoModulos.Rows
            Dim DTODistrib As DTOModulosDisciplina = DirectCast(Row.Tag, DTOModulosDisciplina)
            ' Procurar módulos de FCT para alterar o peso
            Dim Horas1Ano As Double = Row.Cells(Me.dgtHoras1Ano.Name).Value
            Dim Horas2Ano As Double = Row.Cells(Me.dgtHoras2Ano.Name).Value
            Dim Horas3Ano As Double = Row.Cells(Me.dgtHoras3Ano.Name).Value

            If _ModulosPesos._FKModuloAno1 = DTODistrib.FK_ModuloCurricular Then
                Row.Cells(dgtPeso.Name).ReadOnly = Not chkPeso.Checked
                TotHorasModulo1 = Horas1Ano + Horas2Ano + Horas3Ano
            ElseIf _ModulosPesos._FKModuloAno2 = DTODistrib.FK_ModuloCurricular Then
                Row.Cells(dgtPeso.Name).ReadOnly = Not chkPeso.Checked
                TotHorasModulo2 = Horas1Ano + Horas2Ano + Horas3Ano
            ElseIf _ModulosPesos._FKModuloAno3 = DTODistrib.FK_ModuloCurricular Then
                Row.Cells(dgtPeso.Name).ReadOnly = Not chkPeso.Checked
                TotHorasModulo3 = Horas1Ano + Horas2Ano + Horas3Ano
            Else
                TotHorasUFCD += Horas1Ano + Horas2Ano + Horas3Ano

            End If
        Next
        GeneratePesos(TotHorasModulo1, TotHorasModulo2, TotHorasModulo3, TotHorasUFCD)

        dgtPeso.Visible = chkPeso.Checked

        Me.DGRegistoModulos.Update()
    End Sub


End Class
