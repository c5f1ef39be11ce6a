' A form control that creates a new curriculum from a course picked in a combo, or updates an
' existing one. PopulateForm must run first: it stores the course id, reads the level flags that
' every other method indexes, fills the director, course and area combos, and selects the current
' course. lCursosOrignal holds the service's course list, and lCursosFiltrada is a deep copy that
' artistic rows, the UC filter and the search box narrow or extend. PreencheComboCurso rebuilds
' the combo from that copy. Save validates, picks a creation or update service call from the level
' flags and the course's internal code, stores the artistic area record, and raises Closed.
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarDal
Imports InovarDal.DataAcessFactorys
Imports i9.ExcelManager
Imports InovarServices.DALDTOs

Public Class JInsereCursoRegular
    Inherits InovarMais.Core.Web.UserControlBase
    Implements JInsereCurso.I

    ''' <summary>
    ''' Save raises this at its end, and also before opening the configuration dialog for code 9128,
    ''' so a save with that code raises it twice.
    ''' </summary>
    Public Event Closed() Implements JInsereCurso.I.Closed

    ''' <summary>
    ''' 0 means a new curriculum and any positive value means editing; this decides the branch in
    ''' Save, whether cmbCurso is enabled, and whether the year panel can show.
    ''' </summary>
    Private pCursoId As Integer
    ''' <summary>
    ''' Filled by VerificaNivel in PopulateForm and indexed by NivelEnsino everywhere else, so no
    ''' other method may run before PopulateForm.
    ''' </summary>
    Private pTemNivel As Dictionary(Of NivelEnsino, Boolean)
    ''' <summary>
    ''' Loaded only when TellaLix is true, and Save touches it only under the same test.
    ''' </summary>
    Private config As ConfiguracaoDeUtilizacaoAvaliacaoAutomatica
    Private _nivelId As Integer
    Private _isInovar As Boolean
    Private _isArtistico As Boolean
    ''' <summary>
    ''' Set by TrataCurso for the course it last handled; Save writes the area record for this code.
    ''' </summary>
    Private _codigoInterno As Integer

    ''' <summary>
    ''' Code and name pairs shown in ComboBox1; the code is both the combo's value and the stored
    ''' CodigoAEF.
    ''' </summary>
    Private _dadosAreaEducacaoFormacao As List(Of Tuple(Of String, String)) = New Tuple(Of String, String)() {
            Tuple.Create(Of String, String)("211", "Belas Artes"),
            Tuple.Create(Of String, String)("212", "Artes do espetáculo"),
            Tuple.Create(Of String, String)("213", "Audiovisuais e Produção dos Media"),
            Tuple.Create(Of String, String)("214", "Design")
        }.ToList()
    Private _cursoAEF As InovarDal.AlunosOrmModel.CursoAreaEducacaoFormacaoArtistico

    Public Sub PopulateForm(nivelEnsinoId As Integer, cursoId As Integer, nome As String) Implements JInsereCurso.I.PopulateForm
        pCursoId = cursoId

        cbxAvaliacaosParametros.Visible = Vars.SingularCases.TellaLix()
        _nivelId = nivelEnsinoId

        If Vars.SingularCases.TellaLix() Then
            config = ConfiguracaoDeUtilizacaoAvaliacaoAutomatica.Get(cursoId)
            cbxAvaliacaosParametros.Checked = config.AvaliacaoPorParametros
        End If

        Dim svc As New CurriculosService

        Dim svcNovo As New CurriculosServiceNovoLayout
        Dim svcT As New TurmaServiceNovoLayout
        ' Must come before PreencheDirector and PreencheCurso, which both index pTemNivel.
        pTemNivel = svcT.VerificaNivel(nivelEnsinoId)

        Dim mostraPanel As Boolean = pTemNivel(NivelEnsino.Gimnasial) OrElse pTemNivel(NivelEnsino.Profissional)
        pnlDiretor.Visible = mostraPanel
        If mostraPanel Then
            PreencheDirector()
        End If

        PreencheCurso()
        PreencheAreasEducacaoFormacao()

        ' The course can be chosen only when creating; when editing it is shown but locked.
        cmbCurso.Enabled = cursoId = 0

        Dim currCurso = svc.DaCurso(cursoId)
        ' Sets the artistic state from the stored course, so the area combo is right even before
        ' any combo selection happens.
        TrataCurso(currCurso.Codigo_Interno)

        If pTemNivel(NivelEnsino.Profissional) Then
            chkOfertaUC.Visible = True
            chkOfertaUC.Enabled = cursoId = 0
            ' The handler is detached while Checked is assigned, so loading the stored value does
            ' not call PreencheCurso and reload the list.
            RemoveHandler chkOfertaUC.CheckedChanged, AddressOf chkOfertaUC_CheckedChanged
            chkOfertaUC.Checked = currCurso.CursoComUC
            AddHandler chkOfertaUC.CheckedChanged, AddressOf chkOfertaUC_CheckedChanged
        End If

        If cmbCurso.Items.Count > 0 Then cmbCurso.SelectedIndex = 0

        If cursoId > 0 Then

            ' When editing, the matching official course is selected by its PK_Curso value.
            Dim pkCursoOficialCorrespondente = svcNovo.DaCursoOficialDoCurso(cursoId).PK_Curso

            If pkCursoOficialCorrespondente > 0 Then
                cmbCurso.SelectedValue = pkCursoOficialCorrespondente
            ElseIf CursoArtisticoHelper.isArtistico(currCurso.Codigo_Interno) Then
                ' Artistic courses added in PreencheCurso have no official course to match, so
                ' they are found by internal code and the combo row holding that code is
                ' selected (the combo's table is sorted, so a list position would not match).
                Dim x = lCursosFiltrada.Find(Function(y) y.Codigo_Interno = currCurso.Codigo_Interno)

                If x IsNot Nothing Then
                    ' The loop stops on the first row whose CodInterno matches; if x is Nothing,
                    ' the first row selected earlier stays.
                    For i = 0 To lCursosFiltrada.Count - 1
                        cmbCurso.SelectedIndex = i
                        If cmbCurso.GetSelectedItem(Of Integer)("CodInterno", 0) = x.Codigo_Interno Then Exit For
                    Next
                End If
            End If
        End If

        cmbDirector.SelectedValue = currCurso.Fk_ProfessorDirectorCurso
        cbxPodeEditar.Checked = currCurso.DiretorDeCursoPodeEditarCurso
        txtCurriculo.Text = nome

        txtAnoInicio.Validator = Utils.PositiveIntegerComVazios()
        txtAnoTermo.Validator = Utils.PositiveIntegerComVazios()

        txtAnoInicio.Text = currCurso.AnoLectivoInicio
        txtAnoTermo.Text = currCurso.AnoLectivoFim

        ' Must be read before MostraInicioTermo, which depends on it.
        _isInovar = SessionHelper.GetFromSession().User.E_INOVAR()

        pnlInicioTermo.Visible = MostraInicioTermo()
    End Sub


    ''' <summary>
    ''' Builds a Key and Value table sorted by code, with the display text formed as code, dash,
    ''' name, for example "211 - Belas Artes".
    ''' </summary>
    Private Sub PreencheAreasEducacaoFormacao()
        Dim dt As New DataTable
        dt.SetStructure(Of String, String)()

        _dadosAreaEducacaoFormacao.OrderBy(Function(x) x.Item1).
        ForEach(Sub(x) dt.Rows.Add(x.Item1, x.Item1 & " - " & x.Item2))

        ComboBox1.SetDataSource(dt, "Key", "Value")

    End Sub

    ''' <summary>
    ''' True only for an Inovar user who is editing (pCursoId &gt; 0) on levels where the service
    ''' uses a final lective year. BadDataOn uses the same test, so the year checks apply only while
    ''' the panel shows.
    ''' </summary>
    Private Function MostraInicioTermo() As Boolean
        Dim svcNovo As New CurriculosServiceNovoLayout
        Return _isInovar AndAlso pCursoId > 0 AndAlso svcNovo.UsaAnoLectivoTermoCurso(pTemNivel)
    End Function

    Public Sub Save() Implements JInsereCurso.I.Save
        If BadDataOn() Then Exit Sub

        Dim session = SessionHelper.GetFromSession()

        Dim nCodInterno As Integer = cmbCurso.GetSelectedItem(Of Integer)("CodInterno", 0)

        ' 9128 is the internal code of the extra entry PreencheCurso appends for level 5. Choosing
        ' it closes this form and opens JConfigCurso modally, then the rest of Save still runs.
        If nCodInterno = 9128 Then
            RaiseEvent Closed()
            Using configCurso As New JConfigCurso()
                configCurso.Populate()
                configCurso.ShowDialog()
            End Using
        End If

        Dim IsCurso As Integer = New Cursos.Curso().CheckIfIsCursoByCodigoInterno(nCodInterno)

        If pCursoId = 0 Then
            ' For a new curriculum, the class-based creation path is taken when IsCurso is nonzero
            ' and the level is CII, FormacaoEspecifica, CursosComUC or Secundario. Otherwise, for
            ' example a Secundario course with IsCurso 0, the secondary service creates it from
            ' the combo's PK_Curso.
            If IsCurso <> 0 AndAlso (pTemNivel(NivelEnsino.CII) _
                OrElse pTemNivel(NivelEnsino.FormacaoEspecifica) _
                OrElse pTemNivel(NivelEnsino.CursosComUC) _
                OrElse pTemNivel(NivelEnsino.Secundario)
            ) Then

                Dim svcNovo As New CurriculosServiceNovoLayout
                svcNovo.CriaCursoComBaseEmClass(nCodInterno, Trim(txtCurriculo.Text), session.AnoLectivo.Inteiro, session.User.Nome)
            Else

                If pTemNivel(NivelEnsino.Secundario) Then
                    Dim svc As New InovarServices.EnsinoSecundario.CurriculosService
                    svc.CriaCurriculoSecundario(CInt(cmbCurso.SelectedValue), Trim(txtCurriculo.Text), session.AnoLectivo.Inteiro)
                Else
                    If pTemNivel(NivelEnsino.CursosLivres) AndAlso IsCurso <> 0 Then
                        Dim svcNovo As New CurriculosServiceNovoLayout
                        svcNovo.CriaCursoComBaseEmClass(nCodInterno, Trim(txtCurriculo.Text), session.AnoLectivo.Inteiro, session.User.Nome)
                    Else
                        Dim svcNovo As New CurriculosServiceNovoLayout
                        ' The director key is 0 when the blank first row is selected.
                        svcNovo.CriaCurriculo(CInt(cmbCurso.SelectedValue), Trim(txtCurriculo.Text), session.AnoLectivo.Inteiro, session.User.Nome, cmbDirector.GetSelectedItem(Of Integer)("Key", 0))
                    End If
                End If
            End If
        Else

            ' Editing updates the name, director, edit permission and both years; only this branch
            ' saves config and publishes the rename message.
            Dim svcNovo As New CurriculosServiceNovoLayout

            Dim vAnoLetivoInicio = Utils.CInteger(txtAnoInicio.Text)
            Dim vAnoLetivoTermo = Utils.CInteger(txtAnoTermo.Text)
            svcNovo.UpdateCurso(pCursoId, Trim(txtCurriculo.Text), cmbDirector.GetSelectedItem(Of Integer)("Key", 0), cbxPodeEditar.Checked, vAnoLetivoInicio, vAnoLetivoTermo)

            If Vars.SingularCases.TellaLix() Then
                config.AvaliacaoPorParametros = cbxAvaliacaosParametros.Checked
                config.Save()
            End If

            Bus.Publish(Of EnsinoBasico.Msg.AlterouNomeCurriculo)(New EnsinoBasico.Msg.AlterouNomeCurriculo(SessionId))
        End If

        ' Runs after either branch. It creates the area record when TrataCurso found none, fills
        ' it from _codigoInterno and the selected area, and saves it.
        If _isArtistico Then
            If _cursoAEF Is Nothing Then
                _cursoAEF = New InovarDal.AlunosOrmModel.CursoAreaEducacaoFormacaoArtistico()
            End If

            _cursoAEF.Codigo_Interno = _codigoInterno
            _cursoAEF.CodigoAEF = ComboBox1.GetSelectedItem(Of String)("Key", "")
            _cursoAEF.NomeAEF = ComboBox1.GetSelectedItem(Of String)("Value", "")
            CursoAreaEducacaoFormacaoArtisticoFactory.Save(_cursoAEF)

        End If

        RaiseEvent Closed()
    End Sub


    ''' <summary>
    ''' Reloads both lists from the service, so any search narrowing is lost; runs on load and
    ''' whenever the UC checkbox changes.
    ''' </summary>
    Private Sub PreencheCurso()

        Dim app = ApplicationHelper.GetFromApplication()
        Dim session = SessionHelper.GetFromSession()
        Dim svcNovo As New CurriculosServiceNovoLayout


        If pTemNivel(NivelEnsino.Secundario) AndAlso Vars.SingularCases.CarregaApenasAlgunsCursosSecundario() Then
            lCursosOrignal = svcNovo.DaListaCursosOficiaisGaia(session.AnoLectivo.Inteiro)
        Else
            lCursosOrignal = svcNovo.DaListaCursosOficiais(_nivelId, app.Escola.ID, app.Escola.Acores, session.AnoLectivo.Inteiro)
        End If

        ' Level 5 gets an extra entry with only an internal code and a name, so its PK_Curso stays
        ' at its default.
        If _nivelId = 5 Then
            lCursosOrignal.Add(New DTOCursos() With {.Codigo_Interno = 9128, .Nome = "Despacho n.º 9128/2024, 12 de agosto"})
        End If

        ' A deep copy, so later RemoveAll and Add calls on the filtered list leave the service
        ' list intact for the search box to start from.
        lCursosFiltrada = lCursosOrignal.DeepClone


        If Not SubSistema.TemArtistico() Then

            PreencheComboCurso()
            Return
        End If

        Dim svc As New Cursos.Curso

        ' Artistic courses of the current level, sorted by name, are appended to the filtered list
        ' only, not to lCursosOrignal.
        Dim list As IOrderedEnumerable(Of Cursos.Curso) = svc.ListaCursosArtisticos() _
            .Where(Function(x) x.Nivel = _nivelId) _
            .OrderBy(Function(x) x.Nome)


        For Each curso In list
            lCursosFiltrada.Add(New DTOCursos(0, curso.Nome, curso.Nome, "", _nivelId, "", "", True, "", 0,
                                              False, False, 0, 0, 0, curso.ID, False, False))


        Next

        PreencheComboCurso()
    End Sub

    Private lCursosOrignal As New List(Of DTOCursos)
    Private lCursosFiltrada As New List(Of DTOCursos)
    Private lCursosArtisticos As New List(Of Cursos.Curso)

    Private Sub PreencheComboCurso()
        Dim dt As New DataTable
        With dt
            .Columns.Add("PK_Curso", GetType(Integer))
            .Columns.Add("Designacao", GetType(String))
            .Columns.Add("CodInterno", GetType(Integer))
            .Columns.Add("AnoLectivoInicio", GetType(Integer))
            .AcceptChanges()
        End With

        ' The UC filter is applied only while chkOfertaUC is visible, which PopulateForm sets for
        ' the Profissional level.
        If chkOfertaUC.Visible Then
            AplicaFiltroUC()
        End If

        For Each cursoDto In lCursosFiltrada
            dt.Rows.Add(cursoDto.PK_Curso,
                        ConstroiNomeCurso(cursoDto),
                        cursoDto.Codigo_Interno,
                        cursoDto.AnoLectivoInicio)
        Next

        dt.AcceptChanges()

        ' Profissional and Gimnasial lists are ordered by display name; every other level is
        ' ordered by AnoLectivoInicio.
        If pTemNivel(NivelEnsino.Profissional) OrElse pTemNivel(NivelEnsino.Gimnasial) Then
            dt.OrderBy("Designacao", True)
        Else
            dt.OrderBy("AnoLectivoInicio", False)
        End If

        cmbCurso.SetDataSource(dt, "PK_Curso", "Designacao")

        If dt.Rows.Count > 0 Then
            cmbCurso.SelectedIndex = 0
        End If

        ' Rebinding overwrites the name box with the selected row's text; on load, PopulateForm
        ' writes the stored name afterwards, so that name wins.
        SetNomeCurso()
    End Sub

    ''' <summary>
    ''' The first matching rule wins. For a secondary course with DecretoLei "D" and Nome "X" the
    ''' text is "D - X"; with an empty DecretoLei it is just "X". Rows matching no rule show only
    ''' their DecretoLei.
    ''' </summary>
    Private Function ConstroiNomeCurso(curso As DTOCursos) As String
        Dim decreto = curso.DecretoLei

        If curso.FK_NivelEnsino = NivelEnsino.Secundario Then
            Return curso.DecretoLei & If(curso.DecretoLei = "", "", " - ") + curso.Nome

        ElseIf curso.CEF Then
            Return curso.Nome & If(curso.DecretoLei = "", "", " - ") + curso.SaidaProfissional + If(curso.CursoComUC, " (tecnológica organizada por UC)", "")

        ElseIf curso.Vocacional OrElse curso.Profissionalizante OrElse curso.Uneca Then
            Return curso.Nome & " - " & curso.DecretoLei

        ElseIf curso.Licenciatura Then
            Return curso.Nome

        ElseIf curso.FK_NivelEnsino = NivelEnsino.CursosLivres Then
            Return curso.Nome

        ElseIf curso.PK_Curso = 0 AndAlso Not String.IsNullOrWhiteSpace(curso.Nome) Then
            Return curso.Nome

        ElseIf CursoArtisticoHelper.IsArtisticoBasicoTeatro(curso.Codigo_Interno) Then
            Return curso.DecretoLei & " - " & curso.Nome

        ElseIf CursoLivreService.IsCursoLivre(curso.Codigo_Interno) Then

            Return curso.Nome

        Else

            Return decreto

        End If
    End Function


    Private Sub SetNomeCurso()
        txtCurriculo.Text = cmbCurso.GetSelectedItem(Of String)("Designacao", "")
        txtCurriculo.Focus()
    End Sub


    Private Sub AplicaFiltroUC()
        If Not chkOfertaUC.Checked Then Return
        ' Removes rows in place from the filtered list, so it must run on a fresh copy to undo.
        lCursosFiltrada.RemoveAll(Function(x) Not x.CursoComUC)
    End Sub

    Private Sub PreencheDirector()
        Dim dt As DataTable = BuildDataTable("Key", GetType(Integer),
                                             "Value", GetType(String))

        ' A blank row with key 0 lets the user choose no director, and it matches what Save sends
        ' when nothing is selected.
        dt.Rows.Add(0, "")

        Dim servicoProfessores As New ProfessorService
        For Each prof In servicoProfessores.DaListaProfessores(ApplicationHelper.GetFromApplication().Escola.ID, True)
            dt.Rows.Add(prof.PK_Professor, prof.Nome)

        Next
        dt.AcceptChanges()
        cmbDirector.SetDataSource(dt, "Key", "Value")
    End Sub

    ''' <summary>
    ''' When the user picks a course, the curriculum name is replaced and the artistic area state is
    ''' recomputed.
    ''' </summary>
    Private Sub cmbCurso_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCurso.SelectedValueChanged
        SetNomeCurso()

        TrataCurso(cmbCurso.GetSelectedItem(Of Integer)("CodInterno", 0))
    End Sub

    ''' <summary>
    ''' Works out the artistic status of a course's internal code, shows the area combo only
    ''' for artistic courses, and preselects any area already stored.
    ''' </summary>
    Private Sub TrataCurso(codigoInterno As Integer)
        _codigoInterno = codigoInterno
        _isArtistico = CursoArtisticoHelper.isArtistico(_codigoInterno)
        _isArtistico = InovarServices.EnsinoSecundario.CodigosCursoSecundario.IsArtistico(_codigoInterno)

        Label4.Visible = _isArtistico
        ComboBox1.Visible = _isArtistico
        If Not _isArtistico Then
            Return
        End If


        ' Holding the stored record lets Save update it rather than add a second one for the same
        ' code.
        _cursoAEF = CursoAreaEducacaoFormacaoArtisticoFactory.GetByCodigoInterno(_codigoInterno)

        If _cursoAEF IsNot Nothing Then
            ComboBox1.SelectedValue = _cursoAEF.CodigoAEF
        End If
    End Sub

    ''' <summary>
    ''' Collects every problem, shows all messages at once separated by line breaks, and returns
    ''' True so Save stops before writing.
    ''' </summary>
    Private Function BadDataOn() As Boolean
        Dim wmsgs As New List(Of String)

        ' Only a new curriculum needs a course chosen, because the combo is locked when editing.
        If pCursoId = 0 AndAlso cmbCurso.SelectedValue Is Nothing Then
            wmsgs.Add("Não selecionou o currículo.")
        End If

        If txtCurriculo.Text.Trim = "" Then
            wmsgs.Add("Nome do currículo inválido.")
        End If

        If MostraInicioTermo() Then
            Dim anoInicio = Utils.CInteger(txtAnoInicio.Text)
            Dim anoTermo = Utils.CInteger(txtAnoTermo.Text)

            ' An end year of 0 means no end year, so the end-year checks are skipped.
            Dim termo = anoTermo > 0

            If termo AndAlso
            anoTermo < anoInicio Then

                wmsgs.Add("O ano letivo de termo do curso não pode ser inferior ao início.")
            End If

            ' For a current year Y the allowed years run from 1994 to Y + 3. A start year that
            ' converts to 0 always falls outside this range, so the start year is required while
            ' the panel shows.
            Dim anoIntervaloMaximo As Integer = Date.Now.Year + 3
            If Not anoInicio.IsBetween(1994, anoIntervaloMaximo) OrElse
                (termo AndAlso Not anoTermo.IsBetween(1994, anoIntervaloMaximo)) Then
                wmsgs.Add("O início e termo do curso devem estar entre {0} e {1}.".FormatWith(1994, anoIntervaloMaximo))
            End If
        End If


        If wmsgs.Any Then
            MyMsg.W(wmsgs, vbCrLf)
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub txtPesquisa_TextChanged(sender As Object, e As EventArgs) Handles txtPesquisa.TextChanged

        ' Each keystroke starts again from a fresh copy of the service list, so successive
        ' searches do not pile up.
        Dim lcursosPesquisados = lCursosOrignal.DeepClone

        If txtPesquisa.Text.Trim <> "" Then
            ' Matching is a case- and accent-insensitive substring test on the same display text
            ' the combo shows.
            lcursosPesquisados.RemoveAll(Function(x) Not ConstroiNomeCurso(x).StripAccents().ToUpper().Contains(txtPesquisa.Text.StripAccents().ToUpper()))
        End If

        ' The level 5 entry is removed on every search, even when the search text is empty.
        lcursosPesquisados.RemoveAll(Function(x) x.Codigo_Interno = 9128)

        lCursosFiltrada = lcursosPesquisados

        PreencheComboCurso()
    End Sub

    Private Sub chkOfertaUC_CheckedChanged(sender As Object, e As EventArgs) Handles chkOfertaUC.CheckedChanged
        ' Reloads the whole list from the service, which discards any search results shown, while
        ' the search text stays.
        PreencheCurso()
    End Sub
End Class
