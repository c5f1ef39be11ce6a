' Shows a course's curricular matrix across three classes, one per course year, and opens the
' editors for its modules, hours, directors, contract and UFCD setup. Load must run first: it
' subscribes the control to the message bus and stores the access configuration. React then
' receives the clicked-course message, stores the course and three class IDs, validates the start
' year and relabels the year columns, and finally calls LoadForm_Mine to set button visibility and
' fill the grid and director box. The child forms call back into
' FillDGSeleccaoDisciplinaAdicionarModulo or PreencheDirectorCurso through their save events, so
' those methods must rebuild their output from scratch each time. Contract handling spans a yes/no
' dialog, so BtContrato_Click leaves the copy parameters in fields for CopiaContratoExistente to
' read later.
Imports System.ComponentModel
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common.Resources
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.SkipDGClick
Imports Utils = InovarServices.Utils
Imports Bus = InovarMais.Core.Bus
Imports InovarMais.Core.Shared
Imports InovarServices.IntervalosNotasEstatisticaService

Public Class SelecaoDisciplinaAdicionarModuloProfissional
    Inherits UserControlBase
    Implements IMenuCursos
    Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoProfissional.ClicouNoCurso)


    ''' <summary>
    ''' The data services are created once per control instance and shared by the methods below.
    ''' </summary>
    Dim ServicoProfessor As New InovarProfissionalDAL.DAL.ProfessorService
    Dim ServicoTurmaWeb As New InovarProfissionalDAL.DAL.TurmaWebService
    Dim ServicoCurso As New InovarProfissionalDAL.DAL.CursoService
    Dim ServicoTurma As New InovarProfissionalDAL.DAL.TurmaService
    Private sCursoUFCD As New InovarProfissionalDAL.DAL.CursoUFCDService

    ''' <summary>
    ''' Set only by RenomearCabecalhos and 0 until React runs; it drives the 2017 "(Não Oficial)"
    ''' checks and the contract range AnoInicialCurso to AnoInicialCurso + 2.
    ''' </summary>
    Dim AnoInicialCurso As Integer = 0
    ''' <summary>
    ''' The four copy fields are filled by BtContrato_Click before the yes/no dialog opens and read
    ''' by CopiaContratoExistente only when the user answers yes, so they carry state across the
    ''' dialog callback.
    ''' </summary>
    Dim CopiaContratoIDCursoOrigem As Integer = 0
    Dim CopiaContratoIDNovoCurso As Integer = 0
    Dim CopiaContratoAnoLectivoInicio As Integer = 0
    Dim CopiaContratoAnoLectivoFim As Integer = 0

    Dim _NomeCurso As String = ""
    Dim _Versao As String = ""
    ''' <summary>
    ''' Written by CriaUFCd and read by AbrePopupDisciplinasUFCD; an empty or blank value means the
    ''' UFCD creation succeeded.
    ''' </summary>
    Dim _ErroBarraProgresso As String = ""

#Region "Propridades"
    ''' <summary>
    ''' The three class IDs, one per course year, come from the bus message in React and are passed
    ''' to nearly every service call and child form.
    ''' </summary>
    Dim _idTurma1 As Integer
    Dim _idTurma2 As Integer
    Dim _idTurma3 As Integer
    Dim _idCurso As Integer
    Dim _Ano_Lectivo As Integer
    ''' <summary>
    ''' Set in Load and handed to the child forms; its Gravar flag, or dcPode, is what lets a user
    ''' create or copy contracts.
    ''' </summary>
    Dim confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso
    Dim dcPode As Boolean

    ''' <summary>
    ''' The setter stores nothing itself; RenomearCabecalhos validates the year, relabels the
    ''' columns and stores it in AnoInicialCurso.
    ''' </summary>
    Private WriteOnly Property AnoInicial() As Integer
        Set(ByVal value As Integer)
            Me.RenomearCabecalhos(value)
        End Set
    End Property
    ''' <summary>
    ''' The backing field is kept because AbrePopupDisciplinasUFCD passes the course name to the
    ''' UFCD configuration form.
    ''' </summary>
    Private WriteOnly Property NomeCurso() As String
        Set(ByVal value As String)
            Me.LblNomeCurso.Text = value
            _NomeCurso = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Joins the distinct, non-blank director names of the three classes with " | ". For example,
    ''' "A", "A", "B" gives "A | B". It is also the save handler of the directors form, so the box
    ''' is refreshed after edits.
    ''' </summary>
    Private Sub PreencheDirectorCurso()
        Dim DirectorCurso1 As String
        Dim DirectorCurso2 As String
        Dim DirectorCurso3 As String
        Dim allDirectoresCurso As String

        DirectorCurso1 = ServicoTurmaWeb.DaNomeDirectorCursoTurma(_idTurma1, True)
        DirectorCurso2 = ServicoTurmaWeb.DaNomeDirectorCursoTurma(_idTurma2, True)
        DirectorCurso3 = ServicoTurmaWeb.DaNomeDirectorCursoTurma(_idTurma3, True)

        allDirectoresCurso = ""
        If Trim(DirectorCurso1) <> "" Then
            allDirectoresCurso = DirectorCurso1
        End If
        ' The second name counts only when it differs from the first. The duplicate test compares
        ' untrimmed strings, while the blank test uses Trim.
        If Trim(DirectorCurso2) <> "" And DirectorCurso2 <> DirectorCurso1 Then
            If Trim(allDirectoresCurso) = "" Then
                allDirectoresCurso = DirectorCurso2
            Else
                allDirectoresCurso = allDirectoresCurso & " | " & DirectorCurso2
            End If
        End If
        ' The third name is skipped if it equals either earlier name.
        If Trim(DirectorCurso3) <> "" And DirectorCurso3 <> DirectorCurso1 And DirectorCurso3 <> DirectorCurso2 Then
            If Trim(allDirectoresCurso) = "" Then
                allDirectoresCurso = DirectorCurso3
            Else
                allDirectoresCurso = allDirectoresCurso & " | " & DirectorCurso3
            End If
        End If
        txtDirectorCurso.Text = allDirectoresCurso

    End Sub

    ''' <summary>
    ''' Order matters: each later check overwrites BtContrato.Visible set by an earlier one. The
    ''' consultation check runs last, so it hides the button for those users whatever came before.
    ''' </summary>
    Private Sub LoadForm_Mine()
        Dim oSession As SessionHelper = SessionHelper.GetFromSession
        btEstatistica.Visible = oSession.User.E_Administrador
        btConfigAvaQualitativa.Visible = oSession.User.E_Administrador

        PreencheDirectorCurso()
        FillDGSeleccaoDisciplinaAdicionarModulo()

        If oSession.User.E_Contabilidade() = True Then
            BtContrato.Visible = False
            txtDirectorCurso.Enabled = False
        End If

        ' A professor who is neither administrator nor services sees the contract button only when
        ' directing at least one of the three classes and the configuration flag allows directors
        ' into the administrative area.
        If oSession.User.E_Administrador = False AndAlso
           oSession.User.E_Servicos = False AndAlso
           oSession.User.E_Professor = True Then

            Dim oTurmaService As New InovarProfissionalDAL.DAL.TurmaService
            Dim DCCAT1 As Boolean = ServicoTurma.VerificaDirectorCursoDaTurma(_idTurma1, oSession.User.IDProfessor,
                                                                              ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa)
            Dim DCCAT2 As Boolean = ServicoTurma.VerificaDirectorCursoDaTurma(_idTurma2, oSession.User.IDProfessor,
                                                                              ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa)
            Dim DCCAT3 As Boolean = ServicoTurma.VerificaDirectorCursoDaTurma(_idTurma3, oSession.User.IDProfessor,
                                                                              ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa)
            BtContrato.Visible = (DCCAT1 OrElse DCCAT2 OrElse DCCAT3) AndAlso
                                    ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa
        End If
        If oSession.User.E_Consulta() = True Then
            BtContrato.Visible = False
        End If

        ' This overwrites the visibility React set just before calling this method. Only
        ' administrators see the button, and only for courses that pass
        ' CheckCursoDecLei91_2013_NaoOficial.
        btConfigurarDisciplinasUFCDs.Visible = False
        Dim c As New InovarProfissionalDAL.DAL.CursoUFCDService
        If c.CheckCursoDecLei91_2013_NaoOficial(_idCurso) Then
            If oSession.User.E_Administrador Then
                btConfigurarDisciplinasUFCDs.Visible = True
            End If
        End If

        btDisciplinasOficiais.Visible = oSession.User.E_INOVAR

    End Sub

    ''' <summary>
    ''' Any year whose text is not exactly four digits throws before any header changes. For
    ''' example, 2017 gives the headers "17/18", "18/19" and "19/20".
    ''' </summary>
    Private Sub RenomearCabecalhos(ByVal ano As Integer)
        If ano.ToString.Length <> 4 Then
            Throw New Exception("Ano em formato invalido (" & ano & ").")
        End If

        ' The implicit Integer-to-String conversions let Mid below work on the digits.
        Dim ano1 As String = ano
        Dim ano2 As String = ano + 1
        Dim ano3 As String = ano + 2
        Dim ano4 As String = ano + 3

        ' Mid is 1-based, so it takes characters 3 and 4, the last two digits of a four-digit
        ' year.
        ano1 = Mid(ano1, 3, 2)
        ano2 = Mid(ano2, 3, 2)
        ano3 = Mid(ano3, 3, 2)
        ano4 = Mid(ano4, 3, 2)

        PrimeiroAnoLectivo.HeaderText = ano1 & "/" & ano2
        SegundoAnoLectivo.HeaderText = ano2 & "/" & ano3
        TerceiroAnoLectivo.HeaderText = ano3 & "/" & ano4

        AnoInicialCurso = ano

    End Sub

    ''' <summary>
    ''' Clears the grid and rebuilds it from PreencheDisciplinasCursoDisponivel for the three
    ''' classes, showing the wait cursor meanwhile. Because it is the save handler of several child
    ''' forms, a rebuild after any save must not depend on earlier grid state.
    ''' </summary>
    Private Sub FillDGSeleccaoDisciplinaAdicionarModulo()

        Me.Cursor = Cursors.WaitCursor
        clear(DGSeleccaoDisciplinaAdicionarModulo)

        'Montar a MATRIZ CURRICULAR deste curso
        Dim ServicoCurso As New InovarProfissionalDAL.DAL.CursoService
        Dim OSession As SessionHelper = SessionHelper.GetFromSession
        Dim listaDisciplinas As List(Of InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso) = ServicoCurso.PreencheDisciplinasCursoDisponivel(_idTurma1, _idTurma2, _idTurma3)

        For Each row As InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso In listaDisciplinas
            ' Rows with zero HorasFixas are shown only to E_INOVAR users.
            If OSession.User.E_INOVAR() OrElse
                row.HorasFixas <> 0 Then
                'Percorrer todas as disciplinas que este curso tem 
                'e adicionar esta disciplina a este curso
                Dim IDDisciplina As Integer = row.Fk_Disciplina
                ' For five named subjects in courses starting in 2017 or later, " (Não Oficial)"
                ' is appended when another entry in the list carries that subject's internal code
                ' ("1" to "5") under a different Fk_Disciplina. For example, an EMR row with Fk 20
                ' is marked if an entry with code "1" has Fk 10. The DTO itself is changed, so the
                ' marked name reaches the row Tag, the session report and the child forms.
                If UCase(row.NomeExtenso) = "EDUCAÇÃO MORAL E RELIGIOSA" AndAlso
                    AnoInicialCurso >= 2017 Then
                    If listaDisciplinas.Exists(Function(x) x._CodigoInternoDisciplina = "1" AndAlso x.Fk_Disciplina <> IDDisciplina) Then
                        row.NomeExtenso &= " (Não Oficial)"
                    End If
                End If
                If UCase(row.NomeExtenso) = "CIDADANIA E DESENVOLVIMENTO" AndAlso
                    AnoInicialCurso >= 2017 Then
                    If listaDisciplinas.Exists(Function(x) x._CodigoInternoDisciplina = "2" AndAlso x.Fk_Disciplina <> IDDisciplina) Then
                        row.NomeExtenso = row.NomeExtenso & " (Não Oficial)"
                    End If
                End If
                If UCase(row.NomeExtenso) = UCase("Português Língua Não Materna") AndAlso
                    AnoInicialCurso >= 2017 Then
                    If listaDisciplinas.Exists(Function(x) x._CodigoInternoDisciplina = "3" AndAlso x.Fk_Disciplina <> IDDisciplina) Then
                        row.NomeExtenso = row.NomeExtenso & " (Não Oficial)"
                    End If
                End If
                If UCase(row.NomeExtenso) = UCase("Língua Gestual Portuguesa") AndAlso
                    AnoInicialCurso >= 2017 Then
                    If listaDisciplinas.Exists(Function(x) x._CodigoInternoDisciplina = "4" AndAlso x.Fk_Disciplina <> IDDisciplina) Then
                        row.NomeExtenso = row.NomeExtenso & " (Não Oficial)"
                    End If
                End If

                If UCase(row.NomeExtenso) = UCase("Língua Portuguesa Escrita como Segunda Língua") AndAlso
                    AnoInicialCurso >= 2017 Then
                    If listaDisciplinas.Exists(Function(x) x._CodigoInternoDisciplina = "5" AndAlso x.Fk_Disciplina <> IDDisciplina) Then
                        row.NomeExtenso = row.NomeExtenso & " (Não Oficial)"
                    End If
                End If

                ' Column order matters elsewhere: cell 0 holds IDMatrizCurricular, which CellClick
                ' reads, and cell 2 is the "+" modules button.
                DGSeleccaoDisciplinaAdicionarModulo.Rows.Add(
                    row.IDMatrizCurricular,
                    row.NomeExtenso,
                    "+",
                    row.HorasFixas,
                    row.Horas1Ano, row.Horas2Ano, row.Horas3Ano,
                    row.HorasTotal
                    )
                ' The DTO is kept in Tag so the click handlers can cast it back without another
                ' query.
                With DGSeleccaoDisciplinaAdicionarModulo.LastRow
                    .Tag = row
                    .Cells(2).ToolTipText = "Editar Módulos"
                End With

                ' WrapMode is a grid-wide style, set again on each added row, and AutoResizeRows
                ' then resizes every row.
                DGSeleccaoDisciplinaAdicionarModulo.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
                DGSeleccaoDisciplinaAdicionarModulo.AutoResizeRows()
            End If
        Next
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Raised with the value of cell 0, which holds IDMatrizCurricular.
    ''' </summary>
    Public Event DisciplinaSeleccionadaChanged(ByVal idDisciplina As Integer)

    ''' <summary>
    ''' Consultation and accounting users are stopped before anything runs. For the others, the
    ''' session report fields are set and CheckTurmasNasOfertas runs on every accepted click, before
    ''' either the module editor opens or the selection event is raised.
    ''' </summary>
    Private Sub DGSeleccaoDisciplinaAdicionarModulo_CellClick(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGSeleccaoDisciplinaAdicionarModulo.CellClick
        Dim o As SessionHelper = SessionHelper.GetFromSession
        If SkipCellClick(DGSeleccaoDisciplinaAdicionarModulo, e) Then Exit Sub
        If o.User.E_Consulta Then Exit Sub
        If o.User.E_Contabilidade Then Exit Sub

        Dim t = CType(DGSeleccaoDisciplinaAdicionarModulo.Rows(e.RowIndex).Tag, InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso)
        Dim Pos As Integer = e.RowIndex
        Dim row_idDisciplina As Integer = DGSeleccaoDisciplinaAdicionarModulo.Rows(Pos).Cells(0).Value

        o.Report.FK_Disciplina = t.Fk_Disciplina
        o.Report.FK_MatrizCurricular = t.IDMatrizCurricular
        o.Report.Reporting_Nome_Disciplina = t.NomeExtenso

        Me.CheckTurmasNasOfertas(_idTurma1, _idTurma2, _idTurma3)

        ' Only the modules column opens an editor. Discipline ID 323 is routed to
        ' JDisciplinaProfissional_FCT, and every other discipline goes to JDisciplinaProfissional.
        If DGSeleccaoDisciplinaAdicionarModulo.Columns(e.ColumnIndex).Name = DGVBModulos.Name Then
            If t.Fk_Disciplina = 323 Then
                Dim newFormFCT As New JDisciplinaProfissional_FCT With {
                            .ID_Disciplina = t.Fk_Disciplina,
                            .nomeDisciplina = t.NomeExtenso,
                            .FK_Turma1 = _idTurma1,
                            .FK_Turma2 = _idTurma2,
                            .FK_Turma3 = _idTurma3,
                            .idMatrizCurricular = t.IDMatrizCurricular
                        }

                ' Saving in the editor rebuilds the grid, so changed hours and names appear at
                ' once.
                AddHandler newFormFCT.GravouDados, AddressOf FillDGSeleccaoDisciplinaAdicionarModulo
                newFormFCT.PopulateForm(confp)
                newFormFCT.ShowDialog()
            Else
                Dim newFormDisciplinasBase As New JDisciplinaProfissional With {
                            .ID_Disciplina = t.Fk_Disciplina,
                            .nomeDisciplina = t.NomeExtenso,
                            .FK_Turma1 = _idTurma1,
                            .FK_Turma2 = _idTurma2,
                            .FK_Turma3 = _idTurma3,
                            .idMatrizCurricular = t.IDMatrizCurricular
                        }


                AddHandler newFormDisciplinasBase.GravouDados, AddressOf FillDGSeleccaoDisciplinaAdicionarModulo
                newFormDisciplinasBase.PopulateForm(confp)
                newFormDisciplinasBase.ShowDialog()
            End If
        Else
            'ELSE Dispara o comando para seleccionar/des-seleccionar
            RaiseEvent DisciplinaSeleccionadaChanged(row_idDisciplina)
        End If
    End Sub

    ''' <summary>
    ''' Each of the three classes not found by CheckTurmaExisteNaOfertaCurricular, called with the
    ''' fixed arguments 578 and 0, gets CreateTurmaNaoExisteNaOfertaCurso with its own school year.
    ''' The second and third calls pass the previous class ID first and the checked class ID last.
    ''' </summary>
    Private Sub CheckTurmasNasOfertas(ByVal FKTurma1 As Integer, ByVal FKTurma2 As Integer, ByVal FKTurma3 As Integer)
        Dim o_CursoService As New InovarProfissionalDAL.DAL.CursoServiceNew
        Dim o_ServicoAuxilios As New InovarProfissionalDAL.DAL.AuxiliosService
        Dim o_TurmasWebService As New InovarProfissionalDAL.DAL.TurmaWebService
        ' Holds the ID of the latest class found missing, or 0 if none, so the log entry can name
        ' it.
        Dim sErrorTurma As Integer = 0
        Try
            If o_CursoService.CheckTurmaExisteNaOfertaCurricular(FKTurma1, 578, 0) = False Then
                sErrorTurma = FKTurma1
                o_ServicoAuxilios.CreateTurmaNaoExisteNaOfertaCurso(FKTurma1,
                                                        o_TurmasWebService.GetAnoLetivoTurma(FKTurma1), 0)

            End If

            If o_CursoService.CheckTurmaExisteNaOfertaCurricular(FKTurma2, 578, 0) = False Then
                sErrorTurma = FKTurma2
                o_ServicoAuxilios.CreateTurmaNaoExisteNaOfertaCurso(FKTurma1,
                                                        o_TurmasWebService.GetAnoLetivoTurma(FKTurma2), FKTurma2)
            End If

            If o_CursoService.CheckTurmaExisteNaOfertaCurricular(FKTurma3, 578, 0) = False Then
                sErrorTurma = FKTurma3
                o_ServicoAuxilios.CreateTurmaNaoExisteNaOfertaCurso(FKTurma2,
                                                        o_TurmasWebService.GetAnoLetivoTurma(FKTurma3), FKTurma3)
            End If
        Catch ex As Exception
            ' The exception is logged and swallowed, so the click continues, but any checks after
            ' the failing one are skipped.
            Dim myServLog As New InovarProfissionalDAL.DAL.LogService
            myServLog.SaveLog("CHECK TURMAS EM FALTA NA OFERTA CURRICULAR", InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me), ex.ToString,
                              "",
                              Nothing, Utils.ConstroiNomeUtilizadorParaLOGS(InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me)), sErrorTurma)
        End Try
    End Sub

    ''' <summary>
    ''' Only services or administrator users can open the directors editor; saving there reruns
    ''' PreencheDirectorCurso.
    ''' </summary>
    Private Sub txtDirectorCurso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirectorCurso.Click

        Dim oSession As SessionHelper = SessionHelper.GetFromSession

        If oSession.User.E_Servicos OrElse oSession.User.E_Administrador Then
            Dim NewForm As New JDiretoresDeCursoProfissional With {
                .NomeCurso = LblNomeCurso.Text,
                .idTurma1 = _idTurma1,
                .idTurma2 = _idTurma2,
                .idTurma3 = _idTurma3
            }
            AddHandler NewForm.GravouDados, AddressOf PreencheDirectorCurso

            NewForm.PopulateForm()
            NewForm.ShowDialog()

        End If

    End Sub

    ''' <summary>
    ''' Abre o Contrato do curso
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BtContrato_Click(sender As Object, e As EventArgs) Handles BtContrato.Click
        ' Without Gravar or dcPode, the editor opens directly. Otherwise, existing contracts for
        ' this course within AnoInicialCurso to +2 open it at once via the GoTo. Failing that, a
        ' contract of the same course in other years is offered for copying, then one from another
        ' course, and only after both fail does a new contract start.
        Dim IDEscola As Integer = ApplicationHelper.GetFromApplication.Escola.ID

        'Verificar se existem contrato para o curso selecionado
        If confp.Gravar OrElse dcPode Then
            Dim ListaContratos As List(Of InovarProfissionalDAL.DALDTOs.DTOContratos) = ServicoCurso.DaListaContratosCurso(_idCurso, AnoInicialCurso, AnoInicialCurso + 2, IDEscola)

            If ListaContratos.Count > 0 Then
                'Já existe nesta escola para ESTE CURSO 
                'Abrir janela para alterar
                GoTo abrejanelacontratos
            Else
                ' A usable result has exactly three items: source course ID, start year and end
                ' year. Any other count is treated as "none found".
                Dim ListaContratos_COPIA As List(Of Integer) = ServicoCurso.VerificaExisteContratoCurso(_idCurso, IDEscola)
                If ListaContratos_COPIA.Count = 3 Then
                    'Já existe nesta escola um contrato para ESTE CURSO 
                    'Perguntar se se quer copiar essas informaçoes para este curso
                    Me.Cursor = Cursors.Default
                    Dim Curso As New InovarProfissionalDAL.DAL.Curso(_idCurso)

                    ' Source and target are the same course here; only the year range differs.
                    CopiaContratoIDCursoOrigem = _idCurso
                    CopiaContratoIDNovoCurso = _idCurso
                    CopiaContratoAnoLectivoInicio = ListaContratos_COPIA(1)
                    CopiaContratoAnoLectivoFim = ListaContratos_COPIA(2)

                    ' The + binds tighter than &, so an end year of 2017 is shown as "a 2018".
                    Dim MsgPerg As String = "Já existe um contrato feito para o curso '" & Curso.Nome & "' para o ano de " & ListaContratos_COPIA(1) &
                            " a " & ListaContratos_COPIA(2) + 1 & "."
                    Dim MsgPerg2 As String = vbCrLf & vbCrLf & " - Pretende usar o mesmo contrato para este curso?"

                    ' MyMsg.YN takes two callbacks: yes copies and then opens the editor, and no
                    ' opens the editor without copying. The copy fields must therefore be set
                    ' before this call.
                    MyMsg.YN(MsgPerg & MsgPerg2, "Contrato do curso",
                             New Action(AddressOf CopiaContratoExistente),
                             New Action(AddressOf AbreJanelaContratos))
                Else
                    ' The fallback looks for a contract made for a different course in this
                    ' school; item 0 becomes the copy source.
                    ListaContratos_COPIA = ServicoCurso.VerificaExisteContratoOutroCurso(_idCurso, IDEscola)
                    If ListaContratos_COPIA.Count = 3 Then
                        'Já existe nesta escola um contrato NUM OUTRO CURSO 
                        'Perguntar se se quer copiar essas informaçoes para este curso
                        Dim Curso As New InovarProfissionalDAL.DAL.Curso(ListaContratos_COPIA(0))

                        Dim MsgPerg As String = "Já existe um contrato feito para o curso '" & Curso.Nome & "' para o ano de " & ListaContratos_COPIA(1) &
                            " a " & ListaContratos_COPIA(2) + 1 & "."
                        Dim MsgPerg2 As String = vbCrLf & vbCrLf & " - Pretende usar o mesmo contrato para este curso?"

                        CopiaContratoIDCursoOrigem = ListaContratos_COPIA(0)
                        CopiaContratoIDNovoCurso = _idCurso
                        CopiaContratoAnoLectivoInicio = ListaContratos_COPIA(1)
                        CopiaContratoAnoLectivoFim = ListaContratos_COPIA(2)

                        MyMsg.YN(MsgPerg & MsgPerg2, "Contrato do curso",
                                 New Action(AddressOf CopiaContratoExistente),
                                 New Action(AddressOf AbreJanelaContratos))
                    Else
                        'Contrato NOVO
abrejanelacontratos:
                        ' Reached either when no contract exists anywhere or by the GoTo when this
                        ' course already has contracts in range.
                        AbreJanelaContratos()
                    End If
                End If
            End If
        Else
            'Código repetido para melhoria de performace
            AbreJanelaContratos()
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Copies the source contract years stored by BtContrato_Click into this course's range
    ''' AnoInicialCurso to +2. It logs the IP configured for the profissional module, then opens the
    ''' editor on the result.
    ''' </summary>
    Private Sub CopiaContratoExistente()
        Me.Cursor = Cursors.WaitCursor
        Dim IDEscola As Integer = ApplicationHelper.GetFromApplication.Escola.ID
        Dim IP As String = ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP
        ServicoCurso.CopiaContratosCursoExistente(CopiaContratoIDCursoOrigem, CopiaContratoIDNovoCurso, CopiaContratoAnoLectivoInicio, CopiaContratoAnoLectivoFim,
                                                  IDEscola, AnoInicialCurso, AnoInicialCurso + 2, IP)
        AbreJanelaContratos()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Picks, for printing, the first of the three classes whose school year equals the session's
    ''' current year, or 0 if none matches. For example, with a session year of 2019 and class years
    ''' 2017, 2018 and 2019, the third class is chosen.
    ''' </summary>
    Private Sub AbreJanelaContratos()
        Dim ContratoSelected As JEditarContratoCursoProfissional

        Dim Ano_Lectivo As Integer = SessionHelper.GetFromSession().AnoLectivoProfissional.AnoLectivoInteiro

        Dim TurmaID As Integer = 0
        Dim obj As New InovarProfissionalDAL.DAL.Turma(_idTurma1)
        If obj.AnoLectivo = Ano_Lectivo Then
            TurmaID = _idTurma1
        End If
        If TurmaID = 0 Then
            obj = New InovarProfissionalDAL.DAL.Turma(_idTurma2)
            If obj.AnoLectivo = Ano_Lectivo Then
                TurmaID = _idTurma2
            End If
        End If
        If TurmaID = 0 Then
            obj = New InovarProfissionalDAL.DAL.Turma(_idTurma3)
            If obj.AnoLectivo = Ano_Lectivo Then
                TurmaID = _idTurma3
            End If
        End If

        ContratoSelected = New JEditarContratoCursoProfissional With {
            .NomeCurso = LblNomeCurso.Text,
            .idCurso = _idCurso,
            .AnoLectivoInicioCurso = AnoInicialCurso,
            .AnoLectivoFimCurso = AnoInicialCurso + 2,
            .IDTurmaImpressao = TurmaID
        }

        ContratoSelected.PopulateForm(confp)
        ContratoSelected.ShowDialog()
    End Sub

    ''' <summary>
    ''' Double-click is reserved for administrators. The hours column opens the curricular load
    ''' editor seeded with HorasFixas, and the discipline column opens the discipline editor.
    ''' </summary>
    Private Sub DGSeleccaoDisciplinaAdicionarModulo_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGSeleccaoDisciplinaAdicionarModulo.CellDoubleClick
        If SessionHelper.GetFromSession.User.E_Administrador AndAlso ReferenceEquals(DGSeleccaoDisciplinaAdicionarModulo.CurrentRow, Nothing) = False Then
            If e.RowIndex >= 0 Then
                Select Case e.ColumnIndex
                    Case dgtHoras.Index
                        Dim dgc As InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso = CType(DGSeleccaoDisciplinaAdicionarModulo.Rows(e.RowIndex).Tag, InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso)
                        Dim Cargacurricular As New JCargaCurricularProfissional With {
                            .idMatriz = dgc.IDMatrizCurricular,
                            .NumHoras = CInt(dgc.HorasFixas)
                        }
                        ' The callback writes to CurrentRow, so it relies on the current row still
                        ' being the one double-clicked.
                        AddHandler Cargacurricular.GravouCarga, AddressOf UpdateCargaHoraria
                        Cargacurricular.PopulateForm()
                        Cargacurricular.ShowDialog()

                    Case dgtDisciplina.Index
                        Dim dgc As InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso = CType(DGSeleccaoDisciplinaAdicionarModulo.Rows(e.RowIndex).Tag, InovarProfissionalDAL.DALDTOs.DTODisciplinasCurso)
                        Dim EditarDisciplinaProf As New JEditarDisciplinaProfissional
                        EditarDisciplinaProf.FomLoad_Mine(dgc.Fk_Disciplina)
                        EditarDisciplinaProf.ShowDialog()
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the displayed cell changes; the DTO in the row Tag keeps its old HorasFixas until the
    ''' grid is rebuilt.
    ''' </summary>
    Private Sub UpdateCargaHoraria(ByVal Horas As Double)
        DGSeleccaoDisciplinaAdicionarModulo.CurrentRow.Cells(dgtHoras.Name).Value = Horas
    End Sub

    ''' <summary>
    ''' If UFCDs already exist, the popup opens at once. Otherwise the database version text is read
    ''' first, because CriaUFCd needs it, and the creation runs as an async task whose completion
    ''' callback opens the popup.
    ''' </summary>
    Private Sub btConfigurarDisciplinasUFCDs_Click(sender As Object, e As EventArgs) Handles btConfigurarDisciplinasUFCDs.Click
        Dim IDCurso As Integer = _idCurso

        Dim ExistemUFCDs As Boolean = sCursoUFCD.CheckUFCDsExistem_V2(IDCurso)

        If ExistemUFCDs = True Then
            AbrePopupDisciplinasUFCD()
            Return
        Else
            Dim iAct As New InovarProfissionalDAL.DAL.ActualizacaoService
            _Versao = iAct.DaVersaoBaseDadosWebTexto(1)

            StartAsyncTask(AddressOf CriaUFCd, AddressOf AbrePopupDisciplinasUFCD, 300, "", Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The error text is cleared first so that a stale error does not block a successful run. The
    ''' Finally block always marks the task finished, so the callback runs even after an exception.
    ''' </summary>
    Private Sub CriaUFCd()
        _ErroBarraProgresso = ""
        Try
            sCursoUFCD.CreateUFCDs(_idCurso, _Versao)
        Catch ex As Exception
            _ErroBarraProgresso = ex.ToString
        Finally
            SetAsyncTaskAsFinished()
        End Try
    End Sub

    Private Sub AbrePopupDisciplinasUFCD()
        'Neste momento a opção de UFCD´s está apenas ativa para certos cursos
        If Trim(_ErroBarraProgresso) <> "" Then
            ' On a failed creation, the error text is shown and the configuration form does not
            ' open.
            UtilsProfissional.OpenPopupErrosProgressBar(_ErroBarraProgresso)
            Return
        End If

        Dim newform As New JConfigurarDisciplinaUFCDProfissional
        ' Saving the UFCD configuration rebuilds the grid; the three class IDs are passed as a
        ' list.
        AddHandler newform.GravouConfiguracao, AddressOf FillDGSeleccaoDisciplinaAdicionarModulo
        newform.PopulateForm(_idCurso, _NomeCurso, False, 0, New Integer() {_idTurma1, _idTurma2, _idTurma3}.ToList)
        newform.ShowDialog()
    End Sub

    ''' <summary>
    ''' Registers this instance for clicked-course messages, keeps the access configuration that
    ''' React and the child forms use, and resets dcPode until React recalculates it.
    ''' </summary>
    Public Sub Load(ByVal confp As InovarServices.AcessoMenusAlunos.ConfiguracaoDeAcesso) Implements IMenuCursos.Load
        Bus.Register(Of Msg.MenuCursoProfissional.ClicouNoCurso)(Me)
        Me.confp = confp
        dcPode = False
    End Sub

    Public ReadOnly Property Identity() As String Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoProfissional.ClicouNoCurso).Identity
        Get
            ' The bus identity is the session ID, tying the subscription to the current user
            ' session.
            Return Me.SessionId
        End Get
    End Property

    ''' <summary>
    ''' The IDs are stored first because the director lookup, the grid fill and dcPode all read
    ''' them. AnoInicial throws on a bad year before the name is set or the form is loaded.
    ''' </summary>
    Public Sub React(ByVal message As Msg.MenuCursoProfissional.ClicouNoCurso) Implements InovarMais.Core.Bus.IHandle(Of Msg.MenuCursoProfissional.ClicouNoCurso).React
        Dim oSession As SessionHelper = SessionHelper.GetFromSession
        _idCurso = message.PK_Curso
        _idTurma1 = message.PK_Turma1
        _idTurma2 = message.PK_Turma2
        _idTurma3 = message.PK_Turma3

        _Ano_Lectivo = oSession.AnoLectivoProfissional.AnoLectivoInteiro
        Me.AnoInicial = message.AnoLectivo
        Me.NomeCurso = message.Nome

        ' A director qualifies only when the configuration flag is on and the user directs at
        ' least one of the three classes.
        dcPode = ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa AndAlso
                 (oSession.User.E_DirectorCursoProfissional(_idTurma1) OrElse
                  oSession.User.E_DirectorCursoProfissional(_idTurma2) OrElse
                  oSession.User.E_DirectorCursoProfissional(_idTurma3))

        ' LoadForm_Mine, called next, resets this visibility from the course and administrator
        ' checks.
        btConfigurarDisciplinasUFCDs.Visible = (confp.Gravar = True OrElse dcPode = True)


        Me.LoadForm_Mine()
    End Sub

    Private Sub btDisciplinasOficiais_Click(sender As Object, e As EventArgs) Handles btDisciplinasOficiais.Click
        Dim AdicionaDiscOficiais As New JAdicionaDiscOficiais
        ' Only the first class ID is passed to the official disciplines form.
        AdicionaDiscOficiais.PopulateForm(_idTurma1)
        AdicionaDiscOficiais.ShowDialog()
    End Sub

    Private Sub btEstatistica_Click(sender As Object, e As EventArgs) Handles btEstatistica.Click
        Dim f As New JConfigGrafico
        f.PopulateForm(AppItem.Profissional, GetConfigGraficosSecundario(AppItem.Profissional))
        f.ShowDialog()
    End Sub

    Private Sub btConfigAvaQualitativa_Click(sender As Object, e As EventArgs) Handles btConfigAvaQualitativa.Click
        Dim NovaConfig As New JConfigurarAvaliacaoQualitativa With {
           ._PKNivelEnsino = 46
       }
        NovaConfig.PopulateForm()
        NovaConfig.ShowDialog()
    End Sub
End Class
