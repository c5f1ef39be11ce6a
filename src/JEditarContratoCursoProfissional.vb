' Lets a user edit the contract clauses of a course for one school year range and the current
' school, and print a training contract PDF for each student of a class. PreencheContratos fills
' the grid, and each row's Tag keeps its DTOContratos, which the click, save and delete handlers
' read back. IDClausula holds the edit state: zero means the panel holds a new clause, otherwise
' it is the clicked row's key. The course properties must be set before PopulateForm, since
' loading uses idCurso and the year range. Printing builds one report per student of
' IDTurmaImpressao and merges them into one download.
Imports System.ComponentModel
Imports InovarAlunos.Commons
Imports InovarAlunos.GestaoCurricular
Imports InovarDal.DALIDENT
Imports InovarDal.DALMISI
Imports InovarMais
Imports InovarMais.Constantes
Imports InovarMais.Core
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarServices.AcessoMenusAlunos
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports InovarServices.GLOBAL_
Imports System.IO
Imports GUICaracterizacao
Imports Gizmox.WebGUI.Forms.Office
Imports InovarAlunos.ExportacaoIGEFE
Imports CrystalDecisions.Shared
Imports Gizmox.WebGUI.Forms

Public Class JEditarContratoCursoProfissional

	Inherits FormBase

#Region "Declarações"

	Dim ServicoCurso As New CursoService
	''' <summary>
	''' Load ties this to the save button and the three text boxes, and PopulateForm turns its
	''' warnings off while it loads.
	''' </summary>
	Private dirtyWarning As New WarningOnDirty
	Private confp As ConfiguracaoDeAcesso
	''' <summary>
	''' Zero (set by BtNovo) makes the next save an insert; a row click sets it to that row's
	''' PK_Tabela, which makes the save an update.
	''' </summary>
	Dim IDClausula As Integer = 0

#End Region

#Region "Attributes"

	<Browsable(False)>
	Public Property idCurso As Integer

	<Browsable(False)>
	Public Property NomeCurso As String

	<Browsable(False)>
	Public Property AnoLectivoInicioCurso As Integer

	<Browsable(False)>
	Public Property AnoLectivoFimCurso As Integer

	''' <summary>
	''' The class whose students are printed, also used in DefineAcessos to check whether the user
	''' directs the course.
	''' </summary>
	<Browsable(False)>
	Public Property IDTurmaImpressao As Integer
#End Region

#Region "Carrega contrato"

	''' <summary>
	''' Clears the grid and reloads it for idCurso, the year range and the current school, so the
	''' grid always matches what is stored.
	''' </summary>
	Private Sub PreencheContratos()
		Cursor = Cursors.WaitCursor

		DGEditarContrato.Clear()

		Dim IDEscola As Integer = ApplicationHelper.GetFromApplication.Escola.ID

		Dim tabela As List(Of DTOContratos) = ServicoCurso.DaListaContratosCurso(idCurso, AnoLectivoInicioCurso, AnoLectivoFimCurso, IDEscola)

		For Each i In tabela

			DGEditarContrato.Rows.Add(i.Clausula, i.TituloClausula, i.Contrato)
			' Keeping the DTO on the row lets later handlers get PK_Tabela and the full text
			' without another query.
			DGEditarContrato.LastRow().Tag = i

			DGEditarContrato.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
			' Rows are resized after each add with wrapping on, so long contract texts show in
			' full.
			DGEditarContrato.AutoResizeRows()

		Next

		Cursor = Cursors.Default
	End Sub

#End Region

#Region "Populate Form"

	Public Sub PopulateForm(confP As ConfiguracaoDeAcesso)
		' The settings are stored before DefineAcessos, which does nothing while confp is Nothing.
		confp = confP
		DefineAcessos()
		PopulateForm()
	End Sub

	''' <summary>
	''' Called without settings, the buttons keep the visibility they already had.
	''' </summary>
	Public Sub PopulateForm()

		Cursor = Cursors.WaitCursor

		dirtyWarning.SetWarningsToEnableTo(False)

		dirtyWarning.SetOriginalWarningControlTemplate()

		lbTitulo.Text = "REGISTO DO CONTRATO - " & NomeCurso

		PreencheContratos()

		dirtyWarning.SetWarningsToEnableTo(True)
	End Sub

#End Region

#Region "Guardar"

	Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click

		' Saving only acts while the edit panel is open; otherwise the click does nothing.
		If pnlNovoContrato.Visible = True Then
			Dim IDEscola As Integer = ApplicationHelper.GetFromApplication.Escola.ID


			' CHECK MANDATORY FIELDS
			'=============================
			Dim MandatoryFieldMsg As String = ""
			' Each failed check adds its own line, so every empty field is reported in a single
			' warning.
			Dim insert As Boolean = False

			If Trim(txtClausula.Text) = "" Then _
			 MandatoryFieldMsg = "Cláusula inválida."

			If Trim(txtTitulo.Text) = "" Then _
				MandatoryFieldMsg &= vbCrLf & "Título inválido."

			If Trim(txtContrato.Text) = "" Then _
				MandatoryFieldMsg &= vbCrLf & "Contrato inválido."

			If Not Trim(MandatoryFieldMsg) = "" Then
				MyMsg.W(MandatoryFieldMsg, "")
				Exit Sub
			End If

			If IDClausula = 0 Then insert = True

			Dim ip As String = ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP

			If insert = True Then ' GRAVA

				' A new clause is saved with key 0, and the grid is reloaded so the new row's Tag
				' carries the stored key.
				ServicoCurso.GravaContratoCurso(0, idCurso, IDEscola, txtClausula.Text, txtTitulo.Text, txtContrato.Text, AnoLectivoInicioCurso, AnoLectivoFimCurso, ip)

				PreencheContratos()

			Else

				' The update uses the current row, taken to be the row whose click filled the
				' panel; its DTO and cells are changed in place, with no reload.
				Dim r As DataGridViewRow = DGEditarContrato.CurrentRow
				Dim k As DTOContratos = r.Tag
				ServicoCurso.GravaContratoCurso(k.PK_Tabela, idCurso, IDEscola, txtClausula.Text, txtTitulo.Text, txtContrato.Text, AnoLectivoInicioCurso, AnoLectivoFimCurso, ip)

				k.TituloClausula = txtTitulo.Text
				k.Clausula = txtClausula.Text
				k.Contrato = txtContrato.Text

				' Cell order matches the order used in Rows.Add in PreencheContratos: clause,
				' title, contract.
				r.Cells(0).Value = txtClausula.Text
				r.Cells(1).Value = txtTitulo.Text
				r.Cells(2).Value = txtContrato.Text

				r.Tag = k

			End If

			pnlNovoContrato.Visible = False
		End If

	End Sub

#End Region

#Region "Criar ou Apagar"

	Private Sub BtNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtNovo.Click
		' Hiding and showing the panel again presents it with empty fields and IDClausula reset to
		' zero.
		pnlNovoContrato.Visible = False
		IDClausula = 0
		txtClausula.Text = ""
		txtTitulo.Text = ""
		txtContrato.Text = ""
		pnlNovoContrato.Visible = True
	End Sub

	Private Sub BtApagar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtApagar.Click
		pnlNovoContrato.Visible = False
		If DGEditarContrato.CurrentRow Is Nothing Then
			MyMsg.W("Não indicou a cláusula que pretende apagar.", "Apagar")
			Exit Sub
		End If

		' The deletion runs only if the user confirms, through the ApagaClausula callback.
		MyMsg.YN("Apagar a cláusula selecionada?", "Apagar cláusula", New System.Action(AddressOf ApagaClausula))
	End Sub

	Private Sub ApagaClausula()
		' The current row is read again when the callback runs, then the grid is reloaded without
		' the deleted clause.
		Dim k As DTOContratos = DGEditarContrato.CurrentRow.Tag
		ServicoCurso.ApagaClausulaContratoCurso(k.PK_Tabela)
		PreencheContratos()
	End Sub

#End Region

#Region "Click na linha"

	Private Sub DGEditarContrato_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGEditarContrato.CellClick
		' A RowIndex of -1 is a header click and is ignored.
		If e.RowIndex <> -1 Then
			pnlNovoContrato.Visible = False

			Dim k As DTOContratos = DGEditarContrato.Rows.Item(e.RowIndex).Tag
			IDClausula = k.PK_Tabela

			txtClausula.Text = k.Clausula
			txtTitulo.Text = k.TituloClausula
			txtContrato.Text = k.Contrato

			pnlNovoContrato.Visible = True
		End If
	End Sub

#End Region

#Region "Impressões"

	Private Sub btP022_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btP022.Click

		' For users with the E_INOVAR flag the button returns without printing.
		If SessionHelper.GetFromSession.User.E_INOVAR = True Then Exit Sub

		If DGEditarContrato.Rows.Count = 0 Then
			MyMsg.W("Ainda não existe contrato para este curso.", "Impressões")
			Return
		End If

		Dim StreamReportList As List(Of Stream) = New List(Of Stream)

		Dim svtu As New InovarProfissionalDAL.DAL.TurmaService

		' One report per student; a student whose report is Nothing is skipped.
		For Each al In svtu.DaListaAlunosTurma(IDTurmaImpressao)
			Dim report As Stream = ImprimeMapa022(al.FK_Aluno)
			If report IsNot Nothing Then StreamReportList.Add(report)
		Next

		If StreamReportList.Count = 0 Then
			' The cursor is reset here because ImprimeMapa022 sets the wait cursor.
			Cursor = Cursors.Default
			MyMsg.W("Não existem dados para imprimir.", "Impressões")
			Return
		End If

		Cursor = Cursors.Default
		' All student reports are merged into one PDF and sent as a single download.
		Me.SendFile(Utils.JuntarVariosPDFsNumSo(Me, StreamReportList, False), "Contrato_Formacao.pdf", DownloadContentType.PDF)
	End Sub

	''' <summary>
	''' Gathers one student's enrolment and identity data and the course's clause table, and returns
	''' the rendered PDF stream; the clause table is fetched again for each student.
	''' </summary>
	Private Function ImprimeMapa022(IDAluno As Integer) As Stream

		Dim svtl As New InovarProfissionalDAL.DAL.UtilService
		Dim svip As New ImpressoesService
		Dim svm As New MatriculaService


		Dim IDEscola As Integer = ApplicationHelper.GetFromApplication.Escola.ID

		Dim dtalunomatriculado As DataTable = New DataTable

		Me.Cursor = Cursors.WaitCursor

		Dim idmatric As Integer = svm.DaIDMatriculaAluno(IDAluno, IDTurmaImpressao, "")

		Dim tabelaReport As DataTable = svip.ImprimirContratoFormacaoCurso(idCurso, AnoLectivoInicioCurso, AnoLectivoFimCurso, IDEscola)

		Dim Morada As String = ""
		Dim Nacionalidade As String = ""
		Dim Naturalidade As String = ""
		Dim TipoDocId As String = ""
		Dim DocId As String = ""
		Dim DocIdValidade As String = ""
		Dim DocIdNrFContribuinte As String = ""
		Dim DocIdNrCC As String = ""
		Dim DocIdFilMae As String = ""
		Dim DocIdFilPai As String = ""
		Dim NacionalidadePortuguesa As Boolean = False

		Dim DiaData As String = ""
		Dim MesData As String = ""
		Dim AnoData As String = ""
		Dim Morada2 As String = ""
		Dim Concelho As String = ""

		Dim matric As New Matricula(idmatric)

		' The contract start day and year are spelled out in words and the month is given by name;
		' all three stay empty when there is no start date.
		If matric.DataInicioContratoHasValue Then

			DiaData = svtl.PorExtenso2(matric.DataInicioContrato.Day)
			MesData = InovarProfissionalDAL.DAL.UtilService.DaNomeMes(matric.DataInicioContrato.Month, False, False)
			AnoData = svtl.PorExtenso2(matric.DataInicioContrato.Year)
		End If

		Dim aluno As New IdentAluno(IDAluno)
		Dim TipoDIdent As String = ""
		Dim DocId_Num As String = ""

		If aluno.Id_TipoDocIdentHasValue Then
			TipoDIdent = svtl.DaTipoIdentificacao(aluno.Id_TipoDocIdent, False)
		End If

		If Not aluno.OutroDocIdent Is DBNull.Value Then
			DocId_Num = aluno.OutroDocIdent
		End If

		Morada = Replace(aluno.Residencia, vbCrLf, " ")

		If aluno.Id_Codigo_PostalHasValue Then
			' The postal code data is split on "#", and its first three parts are added to the
			' address in order, skipping empty ones.
			Dim arrString() As String = Split(svtl.DaDadosCodigoPostal(aluno.Id_Codigo_Postal), "#")

			If Not arrString(0) = "" Then
				Morada &= " " & arrString(0)
			End If
			If Not arrString(1) = "" Then
				Morada &= " " & arrString(1)
			End If
			If Not arrString(2) = "" Then
				Morada &= " " & arrString(2)
			End If
		End If

		Dim svas As New AlunoService
		Dim dadosaluno As DTOMoradaNaturalidadeAluno = svas.Get_DadosMoradaNaturalidade(IDAluno)

		' DocIdNrCC is given the birth date and DocIdFilMae the nationality name, and the report
		' receives them in those argument positions.
		DocIdNrFContribuinte = aluno.NFiscal.ToString

		If aluno.NascimentoHasValue Then
			DocIdNrCC = aluno.Nascimento.To_ddmmyyyy_ZeroPadded
		End If
		If aluno.Id_NacionalidadeHasValue Then
			Dim nac As New Nacionalidade_Misi(aluno.Id_Nacionalidade)
			If Not nac.IsNew Then
				DocIdFilMae = nac.Nacionalidade
			End If
		End If

		If aluno.ValidadeDocIdentHasValue Then
			DocIdValidade = aluno.ValidadeDocIdent.To_ddmmyyyy_ZeroPadded
		End If

		' True when the identity document type id is 4; the two fields cleared below are already
		' empty at this point.
		NacionalidadePortuguesa = aluno.Id_TipoDocIdent = 4

		If NacionalidadePortuguesa = True Then
			DocIdFilPai = ""
			DocId = ""
		End If

		Morada2 = aluno.Residencia

		' The first four characters of the birthplace's parish code (looked up with 0 when there
		' is no value) are used to find the concelho.
		Dim codfreg As String = Mid(svtl.DaCodFreguesia(svtl.TryGetValue(aluno.Id_Naturalidade, 0)), 1, 4)
		Dim servicoConcelhos As New InovarServices.GLOBAL_.UtilService
		Concelho = servicoConcelhos.DaConcelho(codfreg).Concelho

		Dim report As Stream = P022.GetReportAsStream(tabelaReport, DiaData, MesData, AnoData, aluno.Nome, Morada, TipoDIdent, DocId_Num, ExportFormatType.PortableDocFormat, DocIdNrFContribuinte, DocIdNrCC, DocIdFilMae, DocIdFilPai, DocIdValidade, DocId, Morada2, Concelho, dadosaluno.Naturalidade.Estrangeiro, NacionalidadePortuguesa)
		Return report
	End Function

#End Region

#Region "Form Load"

	''' <summary>
	''' Save is set as the warning control, and edits in the three text boxes are what mark the form
	''' dirty.
	''' </summary>
	Private Sub JEditarContratoCurso_Load(sender As Object, e As EventArgs) Handles MyBase.Load

		dirtyWarning.SetWarningControl(BtGravar, True)
		dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {txtClausula, txtTitulo, txtContrato})
	End Sub

	Private Sub JEditarContratoCursoProfissional_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		Me.Dispose()
	End Sub

#End Region

#Region "Define Acessos"

	''' <summary>
	''' Each button is shown if its own permission is set, or otherwise if MandatorAccess holds,
	''' which needs both the configuration flag and the user directing the course for
	''' IDTurmaImpressao. For example, with Gravar off, the flag on and the user a director, save
	''' and new stay visible.
	''' </summary>
	Sub DefineAcessos()
		If IsNothing(confp) Then Exit Sub

		Dim s = SessionHelper.GetFromSession

		Dim MandatorAccess As Boolean = ApplicationHelper.GetFromApplication.Config_profissional.DCPodeMexerAreaAdministrativa AndAlso s.User.E_DirectorCursoProfissional(IDTurmaImpressao)

		Dim FinalWriteAccess As Boolean

		FinalWriteAccess = If(confp.Gravar, True, MandatorAccess)

		BtGravar.Visible = FinalWriteAccess

		BtApagar.Visible = If(confp.PApagar, True, MandatorAccess)
		BtNovo.Visible = If(confp.Gravar, True, MandatorAccess)

	End Sub

#End Region

End Class
