' Lets the user choose a professional course and a starting school year, then registers that
' course as available for the current school, either from scratch, by copying an existing class
' structure, or through a UFCD discipline configuration form. Save starts a chain in which each
' step passes the next one as the callback of a MyMsg.YN prompt, and a finished chain raises
' Closed. Some fields hold values between steps: listaIDsTurma keeps the structure class IDs until
' the user answers the reuse prompt, and the _…ParaUFCD and _Versao fields feed the background
' UFCD creation and the form shown after it. The inicio flag stops the course list from reloading
' while PopulateForm sets up the controls.
Imports InovarMais.Core.Web
Imports InovarServices
Imports InovarServices.GLOBAL_.Profissional
Imports InovarServices.Profissional
Imports InovarProfissionalDAL

Public Class JInsereCursoProfissional
    Inherits InovarMais.Core.Web.UserControlBase
    Implements JInsereCurso.I

    Public Event Closed() Implements JInsereCurso.I.Closed
    ''' <summary>
    ''' Filled by GravaCurso or VerificaGravarCursoExistente_DecLei91_2013 and read by
    ''' GravarCursoComEstruturaExistente after the user accepts reuse, so nothing else should
    ''' overwrite it between those calls.
    ''' </summary>
    Dim listaIDsTurma As List(Of Integer) = New List(Of Integer)()
    ''' <summary>
    ''' These four fields are taken from the combos just before the async task starts, because
    ''' CriaUFCd and Terminou take no parameters and read only these fields.
    ''' </summary>
    Private _FKCursoParaUFCD As Integer = 0
    Private _NomeCursoParaUFCD As String = ""
    Private _AnoLetivoParaUFCD As Integer = 0
    Private _Versao As String = ""

    ''' <summary>
    ''' True only while PopulateForm runs, so the checkbox and search handlers do not call
    ''' PreencheCurso again during setup.
    ''' </summary>
    Dim inicio As Boolean

    ''' <summary>
    ''' The parameters are not read; the controls are filled from the session year and the current
    ''' checkbox and search values.
    ''' </summary>
    Public Sub PopulateForm(ByVal nivelEnsinoId As Integer, ByVal cursoId As Integer, ByVal nome As String) Implements JInsereCurso.I.PopulateForm

        inicio = True
        ' The decree-filter checkbox is shown only when the session's school year is 2015 or
        ' later.
        chkPortaria74A.Visible = SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro >= 2015
        PreencheCurso(False)

        PreencheComboAnos()
        inicio = False


    End Sub

    Public Sub Save() Implements JInsereCurso.I.Save
        If cmbCurso.SelectedItem Is Nothing Then
            MyMsg.W("Não indicou o curso.")
            Exit Sub
        End If
        If cmbAnoLectivo.SelectedItem Is Nothing Then
            MyMsg.W("Não indicou o ano letivo.")
            Exit Sub
        End If

        Dim curso As DAL.Curso = cmbCurso.SelectedValue
        ' Item1 tells whether a newer curriculum exists for this course, and Item2 is the text
        ' shown to the user; if they continue, Save2 runs.
        Dim resCheckCursoMaisRecenteExiste = (New CurriculoService).CheckExisteCursoMaisRecente(curso.Pk_Curso)
        If resCheckCursoMaisRecenteExiste.Item1 Then
            MyMsg.YN("Atenção !" & vbCrLf & _
                     "Existe uma estrutura curricular mais recente do que a selecionada: " & vbCrLf & vbCrLf & _
                     " » " & resCheckCursoMaisRecenteExiste.Item2 & vbCrLf & vbCrLf & _
                         " - Prentede continuar com a estrutura mais antiga ?", AddressOf Save2)
        Else
            Save2()
        End If
    End Sub

    Private Sub Save2()
        Dim cursoUFCDSerVice As New DAL.CursoUFCDService
        Dim cursoService As New DAL.CursoService

        Dim curso As DAL.Curso = cmbCurso.SelectedValue

        ' Courses flagged by this check take their own path through TrataCursosDecLei91_2013 and
        ' skip the ordinary duplicate check below.
        If cursoUFCDSerVice.CheckCursoDecLei91_2013_Oficial(curso.Pk_Curso) Then
            TrataCursosDecLei91_2013(curso.Pk_Curso)
            Exit Sub
        End If

        If cursoService.VerificaNovoCursoDisponivelJaExiste(curso.Pk_Curso, cmbAnoLectivo.SelectedValue, ApplicationHelper.GetFromApplication().Escola.ID) Then
            MyMsg.YN("Atenção! Já existe um curso criado com esta informação." & vbCrLf & " - Pretende continuar?", AddressOf VerificaGravarCursoExistente)
            Exit Sub
        End If

        GravaCurso()
    End Sub

    Private Sub PreencheCurso(ByVal portaria74 As Boolean)
        Dim res = (New ProfissionalCursoService).GetCursosProfissionaisParaSelecao(portaria74, chkOfertaUC.Checked, txtPesquisa.Text)
        cmbCurso.SetDataSource(res, "", DAL.Curso.Columns.Nome)
    End Sub

    Private Sub PreencheComboAnos()
        UtilsProfissional.PreencheComboAnoLectivo(cmbAnoLectivo, False)
        cmbAnoLectivo.SelectedValue = SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro
    End Sub

    Private Sub TrataCursosDecLei91_2013(ByVal IDCurso As Integer)

        ' For example, a selected year of 2014 is refused here, and 2015 is allowed through.
        If cmbAnoLectivo.SelectedValue < 2015 Then
            MyMsg.W("Este curso só pode ser criado a partir do ano letivo 2015/2016.")
            Exit Sub
        End If

        Dim cursoUFCDSerVice As New DAL.CursoUFCDService

        Dim IDCursoNODecLei As Integer = cursoUFCDSerVice.GetIDCursoNaoOficial(IDCurso, True)

        ' A result of 0 opens the configuration with isNovoCurso True, which forces UFCD
        ' generation even if UFCDs already exist.
        If IDCursoNODecLei = 0 Then
            AbrePopConfigurarDisciplinasUFCD(IDCurso, True)
            Exit Sub
        Else
            Dim cursoService As New DAL.CursoService
            If cursoService.VerificaNovoCursoDisponivelJaExiste(IDCursoNODecLei, cmbAnoLectivo.SelectedValue, ApplicationHelper.GetFromApplication().Escola.ID) Then
                MyMsg.YN("Atenção! Já existe um curso criado com esta informação." & vbCrLf & " - Pretende continuar?", AddressOf VerificaGravarCursoExistente_DecLei91_2013)
                Exit Sub
            End If
        End If

        ' Reached only when a non-zero ID was found and no duplicate course exists for it in the
        ' selected year.
        VerificaGravarCursoExistente_DecLei91_2013()

    End Sub

    Private Sub VerificaGravarCursoExistente()
        GravaCurso()
    End Sub

    Private Sub GravaCurso()
        Dim curso As DAL.Curso = cmbCurso.SelectedValue
        Dim _cursoService As New DAL.CursoService
        Dim appHelper As ApplicationHelper = ApplicationHelper.GetFromApplication

        ' A non-empty list means classes with this course's structure already exist in the school,
        ' so the user is asked to reuse them; "Yes" copies that structure and "No" saves the
        ' course normally.
        Me.listaIDsTurma = _cursoService.VerificaNovoCursoDisponivelJaExisteCopiarEstrutura(curso.Pk_Curso, appHelper.Escola.ID)

        If Me.listaIDsTurma.Count <> 0 Then
            MyMsg.YN("Já existe uma estrutura criada para este curso, pretende utilizá-la?", AddressOf Me.GravarCursoComEstruturaExistente, AddressOf Me.GravarCursoNormal)
            Exit Sub
        End If

        ' Runs only when no structure exists, so the course is saved at once with its duration and
        ' the user name used for logging.
        _cursoService.GravaNovoCursoDisponivel(appHelper.Escola.ID, curso.Duracao, curso.Pk_Curso, cmbAnoLectivo.SelectedValue, Utils.ConstroiNomeUtilizadorParaLOGS)

        RaiseEvent Closed()
    End Sub


    Private Sub AbrePopConfigurarDisciplinasUFCD()

        Dim curso As DAL.Curso = cmbCurso.SelectedValue
        AbrePopConfigurarDisciplinasUFCD(curso.Pk_Curso)

    End Sub

    Private Sub AbrePopConfigurarDisciplinasUFCD(ByVal IDCurso As Integer, Optional ByVal isNovoCurso As Boolean = False)

        Dim cursoUFCDSerVice As New DAL.CursoUFCDService

        ' Configuration opens straight away only when UFCDs already exist and the course is not
        ' new; otherwise UFCDs are created in the background first and the same form opens
        ' afterwards in Terminou.
        If cursoUFCDSerVice.CheckUFCDsExistem(IDCurso) AndAlso Not isNovoCurso Then 'Encontrou UFCD's para o curso
            Dim frmConfigUFCD As New JConfigurarDisciplinaUFCDProfissional
            AddHandler frmConfigUFCD.GravouConfiguracao, AddressOf Me.ConfigurouDisciplinasUFCDs
            frmConfigUFCD.PopulateForm(IDCurso, cmbCurso.GetItemText(cmbCurso.SelectedItem), True, cmbAnoLectivo.SelectedValue, New List(Of Integer)())
            frmConfigUFCD.ShowDialog()
        Else
            'Não encontrou UFCD's para o curso

            _FKCursoParaUFCD = IDCurso
            _NomeCursoParaUFCD = cmbCurso.GetItemText(cmbCurso.SelectedItem)
            _AnoLetivoParaUFCD = cmbAnoLectivo.SelectedValue

            Dim versioService As New DAL.ActualizacaoService
            _Versao = versioService.DaVersaoBaseDadosWebTexto(1)

            Dim task As New ASyncTask(300, "", Nothing)
            ' CriaUFCd runs as the task's work and Terminou is the completion callback that shows
            ' the configuration form.
            task.Run(AddressOf CriaUFCd, AddressOf Terminou)
        End If

    End Sub

    Private Sub VerificaGravarCursoExistente_DecLei91_2013()
        Dim cursoUFCDSerVice As New DAL.CursoUFCDService
        Dim cursoService As New DAL.CursoService

        Dim Curso As DAL.Curso = cmbCurso.SelectedValue
        ' The ID found here is used only to look up an existing structure; when no structure is
        ' found, the configuration below still opens with the original Pk_Curso.
        Dim IDCursoTabelaNova As Integer = cursoUFCDSerVice.GetIDCursoNaoOficial(Curso.Pk_Curso, True)

        Me.listaIDsTurma = cursoService.VerificaNovoCursoDisponivelJaExisteCopiarEstrutura(IDCursoTabelaNova, ApplicationHelper.GetFromApplication().Escola.ID)

        If Me.listaIDsTurma.Count <> 0 Then
            ' Declining calls the parameterless overload, which reads the course again from
            ' cmbCurso.
            MyMsg.YN("Já existe uma estrutura criada para este curso, pretende utilizá-la?", AddressOf Me.GravarCursoComEstruturaExistente, AddressOf Me.AbrePopConfigurarDisciplinasUFCD)
            Exit Sub
        End If


        AbrePopConfigurarDisciplinasUFCD(Curso.Pk_Curso)

    End Sub

    Private Sub GravarCursoComEstruturaExistente()

        Dim _cursoService As New DAL.CursoService
        _cursoService.GravaNovoCursoDisponivelCopiaEstrutura(ApplicationHelper.GetFromApplication().Escola.ID, Me.listaIDsTurma, cmbAnoLectivo.SelectedValue, Utils.ConstroiNomeUtilizadorParaLOGS)

        RaiseEvent Closed()

    End Sub

    Private Sub GravarCursoNormal()
        Dim curso As DAL.Curso = cmbCurso.SelectedValue
        Dim _cursoService As New DAL.CursoService
        _cursoService.GravaNovoCursoDisponivel(ApplicationHelper.GetFromApplication().Escola.ID, curso.Duracao, curso.Pk_Curso, cmbAnoLectivo.SelectedValue, Utils.ConstroiNomeUtilizadorParaLOGS)
        RaiseEvent Closed()
    End Sub

    ''' <summary>
    ''' Handler for the configuration form's GravouConfiguracao event; it closes this control once
    ''' the UFCD setup is saved.
    ''' </summary>
    Private Sub ConfigurouDisciplinasUFCDs()

        RaiseEvent Closed()

    End Sub


    Private Sub CriaUFCd()
        Dim cursoUFCDService As New DAL.CursoUFCDService
        cursoUFCDService.CreateUFCDs(_FKCursoParaUFCD, _Versao)

    End Sub

    Private Sub Terminou()

        Dim frmConfigUFCD As New JConfigurarDisciplinaUFCDProfissional
        AddHandler frmConfigUFCD.GravouConfiguracao, AddressOf Me.ConfigurouDisciplinasUFCDs
        frmConfigUFCD.PopulateForm(_FKCursoParaUFCD, _NomeCursoParaUFCD, True, _AnoLetivoParaUFCD, New List(Of Integer)())
        frmConfigUFCD.ShowDialog()

    End Sub

    Private Sub cmbAnoLectivo_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbAnoLectivo.SelectedValueChanged

        If cmbAnoLectivo.SelectedItem Is Nothing Then Exit Sub

        Dim anoi As Integer = cmbAnoLectivo.SelectedValue
        ' Shows the year in which the three-year course ends: for a start year of 2015, anoi + 3 -
        ' 1 is 2017 and Mid("2018", 3, 2) is "18", which gives "2017/18".
        Dim anof As String = (anoi + 3 - 1) & "/" & Mid((anoi + 3), 3, 2)
        TxtAnoLectivoTermo.Text = anof

    End Sub

    Private Sub chkOfertaUC_CheckedChanged(sender As Object, e As EventArgs) Handles chkOfertaUC.CheckedChanged
        ' Each filter change reloads the course list with the current decree checkbox, offer
        ' checkbox and search text.
        If Not inicio Then PreencheCurso(chkPortaria74A.Checked)
    End Sub

    Private Sub chkPortaria74A_CheckedChanged(sender As Object, e As EventArgs) Handles chkPortaria74A.CheckedChanged
        If Not inicio Then PreencheCurso(chkPortaria74A.Checked)
    End Sub

    Private Sub txtPesquisa_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtPesquisa.EnterKeyDown
        If Not inicio Then PreencheCurso(chkPortaria74A.Checked)
    End Sub

End Class
