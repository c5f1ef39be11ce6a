' A Visual WebGUI form for listing, adding, deleting and saving the curriculum domain rows
' (DTOAreasParametrosCurriculos) of one teaching level in the current school and school year. The
' caller sets _PK_NivelEnsino and then calls PopulateForm. That fills the grid and stores each
' row's DTO in the row's Tag, which the click, delete and save handlers read back. Saving
' validates every row, asks for confirmation when descriptions changed, persists the batch, raises
' GravouDados and closes the form. A delete checks for parameter and criteria usage first.
Option Explicit On

Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Shared
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports InovarDal.DataAcessFactorys

Public Class JDominios
   Implements IConfigureAccess

#Region " EVENTS "
   ''' <summary>
   ''' Raised after a save and again on FormClosing, so subscribers also hear of a close without
   ''' saving.
   ''' </summary>
   Public Event GravouDados()

#End Region

#Region " GROUP PROPERTIES "
   ''' <summary>
   ''' DefineAcesso looks up permissions by this value together with NomeDescritivo, so changing
   ''' either string changes which access configuration applies.
   ''' </summary>
   Public ReadOnly Property Grupo As String Implements IConfigureAccess.Grupo
      Get
         Return "Área Administrativa - Cursos"
      End Get
   End Property

   Public ReadOnly Property NomeDescritivo As String Implements IConfigureAccess.NomeDescritivo
      Get
         Return "Parâmetros"
      End Get
   End Property

#End Region


#Region " CLASS VARIABLES "
   Dim sCurriculo As CurriculosService = New CurriculosService
   Dim sCurriculoNL As CurriculosServiceNovoLayout = New CurriculosServiceNovoLayout
   ''' <summary>
   ''' The Tag DTO of the last clicked row, held by reference. ApagaDominio uses it to find the row
   ''' it removes.
   ''' </summary>
   Dim cDominio As DTOAreasParametrosCurriculos
   Private dirtyWarning As New WarningOnDirty
   Private pknivelensino As Integer
   ''' <summary>
   ''' Holds the validated batch so that SaveDominios, which takes no arguments and may run as a
   ''' confirmation callback, can read it.
   ''' </summary>
   Dim lToSave As New List(Of DTOAreasParametrosCurriculos)


#End Region

#Region " PUBLIC PROPERTIES "
   ''' <summary>
   ''' Must be set before PopulateForm, because it filters the loaded rows and is stamped on DTOs
   ''' for new rows.
   ''' </summary>
   <ComponentModel.Browsable(False)>
   Public WriteOnly Property _PK_NivelEnsino() As Integer
      Set(ByVal value As Integer)
         pknivelensino = value
      End Set
   End Property


#End Region

#Region " PUBLIC METHODS "
   Public Sub PopulateForm()
      ' Warnings stay off while the grid is filled, so loading rows does not count as an edit.
      ' They are switched back on only after rows and access are in place.
      dirtyWarning.SetWarningsToEnableTo(False)
      dirtyWarning.SetOriginalWarningControlTemplate()
      PreencheTabela()
      DefineAcesso()


      dirtyWarning.SetWarningsToEnableTo(True)
   End Sub
#End Region


   Private Sub PreencheTabela()


      Cursor = Cursors.WaitCursor
      'popula tabela
      dg.Clear()
      ' Loads the rows for the current school, the given level and the session's school year.
      For Each areaParametroCurriculo In sCurriculo.DaListaAreasParametrosDisciplinaCurriculo(ApplicationHelper.GetFromApplication.Escola.ID, pknivelensino, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
         dg.Rows.Add(areaParametroCurriculo.Codigo, areaParametroCurriculo.AbreviaturaArea, areaParametroCurriculo.DescricaoArea, areaParametroCurriculo.OrdemArea)
         ' Each row keeps its source DTO in Tag. The save copies from it, and a delete matches
         ' rows against it by reference.
         dg.LastRow().Tag = areaParametroCurriculo
      Next

      DefineAcesso()

      Cursor = Cursors.Default
   End Sub

   Private Sub DGDominios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dg.CellClick
      ' When the extension reports that the click should be skipped, the selection and cDominio
      ' are left unchanged.
      If dg.SkipCellClick(e) Then Return


      btApagarDominio.Enabled = True
      Dim dr As DataGridViewRow = dg.Rows(e.RowIndex)
      cDominio = dr.Tag
   End Sub

   Private Sub btNovoDominio_Click(sender As Object, e As EventArgs) Handles btNovoDominio.Click
      dg.Rows.Add("", "", "")
      ' A new row starts with a fresh DTO whose first argument is 0. Its cell values are read into
      ' a copy of it only on save.
      dg.LastRow().Tag = New DTOAreasParametrosCurriculos().NewDTO(0, "", "", "", pknivelensino, SessionHelper.GetFromSession.AnoLectivo.Inteiro, 0, AppItem.Disciplina)
      ' Puts the cursor in the code cell, which save requires to be non-empty.
      dg.CellSelect(dgtCodigo.Index, dg.LastRow.Index)

      dg.Focus()
   End Sub

   Private Sub btApagarDominio_Click(sender As Object, e As EventArgs) Handles btApagarDominio.Click


      If Not cDominio Is Nothing Then
         ' Delete is refused while parameters use the domain. Otherwise it is refused while
         ' evaluation criteria use it, and only then does the user get a confirmation.
         Dim paramsUsadosPorDominio = sCurriculo.GetParametrosUsadosPorDominio(cDominio.Pk_AreaParametroCurriculoDisciplina, pknivelensino)


         Dim isInUseInACriteria As Boolean = CriteriosV2Factory.VerificaDominioEmUso(cDominio.Pk_AreaParametroCurriculoDisciplina, AppItem.Disciplina)

         'there are parameters linked to this domain. warn when trying to delete
         If paramsUsadosPorDominio.Any Then
            Dim listDisciplinasUsadoras As String = String.Join(Environment.NewLine, paramsUsadosPorDominio.Select(Function(x) x.Disciplina & " - " & x.Parametro))
            MyMsg.W($"Não é possível eliminar este domínio porque está em uso nas seguintes disciplinas/parâmetros: {Environment.NewLine}{Environment.NewLine}{listDisciplinasUsadoras}", "Validação de campos")
            Return
         ElseIf isInUseInACriteria Then
            MyMsg.W("Não é possível eliminar este domínio porque está em uso nos critérios de avaliação.")
            Return
         Else
            ' ApagaDominio runs only if the user confirms, and reads cDominio at that moment.
            MyMsg.YN("Apagar o domínio selecionado?", "Apagar domínio", AddressOf ApagaDominio)
            Return
         End If 'fim da verificação de uso no domínio

      End If 'fim de cDominio is Nothing

   End Sub

   Private Sub ApagaDominio()

      Cursor = Cursors.WaitCursor

      sCurriculo.ApagaAreaParametro(cDominio.Pk_AreaParametroCurriculoDisciplina, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
      ' Criteria tied to the domain are deleted after the domain itself.
      CriteriosFactory.DeleteCriteriosDoDominio(cDominio.Pk_AreaParametroCurriculoDisciplina)
      ' The row whose Tag was stored in cDominio is removed.
      dg.Rows.Remove(dg.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Tag Is cDominio))
      dg.Update()

      ' No row is selected after removal, so delete stays off until another row is clicked.
      btApagarDominio.Enabled = False

      Cursor = Cursors.Default
   End Sub

   Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click

      Dim toSave As New List(Of DTOAreasParametrosCurriculos)
      Dim dominiosRenomeados As New List(Of DTOAreasParametrosCurriculos)

      For Each dr As DataGridViewRow In dg.Rows
         ' A copy is edited, so a save that is refused or not confirmed leaves the row's stored
         ' values as they were.
         Dim cDominioAeditar As DTOAreasParametrosCurriculos = DirectCast(dr.Tag, DTOAreasParametrosCurriculos).DeepClone()
         cDominioAeditar.Codigo = Trim(dr.Cells(dgtCodigo.Index).Value)
         If cDominioAeditar.Codigo = "" Then

            MyMsg.W("Não podem existir registos sem código preenchido.")

            Exit Sub
         End If

         ' Codes are only checked against the other rows already gathered. Validation stops at
         ' the first failing row and nothing is saved.
         If toSave.Where(Function(x) x.Codigo = cDominioAeditar.Codigo AndAlso x IsNot cDominioAeditar).Count > 0 Then
            MyMsg.W("Existem códigos repetidos.")

            Exit Sub
         End If

         ' A rename is counted only when the stored description was non-empty and differs from the
         ' trimmed cell. For example, stored "Leitura" against cell " Escrita " gives "Escrita",
         ' which is listed, while a new row with an empty description is never listed.
         If Not String.IsNullOrEmpty(cDominioAeditar.DescricaoArea) AndAlso cDominioAeditar.DescricaoArea <> Trim(dr.Cells(dgtDescricao.Index).Value) Then
            dominiosRenomeados.Add(cDominioAeditar)
         End If

         cDominioAeditar.AbreviaturaArea = Trim(dr.Cells(dgtAbreviatura.Index).Value)
         cDominioAeditar.DescricaoArea = Trim(dr.Cells(dgtDescricao.Index).Value)
         cDominioAeditar.OrdemArea = Utils.CInteger(dr.Cells(dgtOrdem.Index).Value)
         cDominioAeditar.AppItem = AppItem.Disciplina

         toSave.Add(cDominioAeditar)

      Next

      ' Replaces any batch from an earlier unconfirmed attempt.
      lToSave = toSave

      If dominiosRenomeados.Any Then
         ' The listed names are the new descriptions, because the objects in dominiosRenomeados were
         ' updated in the loop.
         MyMsg.YN("Atenção, a alteração de designações terá efeitos retroativos." & vbCrLf &
                  "Confirma a alteração dos seguintes domínios?" & vbCrLf & String.Join(vbCrLf, dominiosRenomeados.Select(Function(x) " » " & x.DescricaoArea)), AddressOf SaveDominios)
         Return
      End If

      SaveDominios()

   End Sub

   Private Sub SaveDominios()
      sCurriculo.GravaAreaParametro(ApplicationHelper.GetFromApplication.Escola.ID, lToSave, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
      RaiseEvent GravouDados()

      ' Subscribers are removed before Close, so the GravouDados raised again by FormClosing
      ' reaches no one and they are notified only once.
      DisposeHandlers()

      Close()
      Dispose()
   End Sub

   Private Sub JDominios_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
      RaiseEvent GravouDados() 'nao lembro porque este evento é aqui disparado... mas pode dar problemas a NAO disparar no on dispose; se for o caso, tratar nesse ponto.
      DisposeHandlers()
      Dispose()
   End Sub


   Private Sub DisposeHandlers()
      ' Removing every delegate leaves the event with no subscribers, so later RaiseEvent calls do
      ' nothing and the form holds no references to the callers.
      If GravouDadosEvent IsNot Nothing Then
         For Each handler As [Delegate] In GravouDadosEvent.GetInvocationList
            RemoveHandler GravouDados, DirectCast(handler, GravouDadosEventHandler)
         Next
      End If
   End Sub


#Region " ACCESS "
   Private Sub DefineAcesso()

      Dim core = SessionHelper.GetFromSession
      ' The three buttons are shown or hidden separately from the delete, save and create
      ' permissions.
      Dim acess As AcessoMenusAlunos.ConfiguracaoDeAcesso = AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(Grupo, NomeDescritivo)

      btApagarDominio.Visible = acess.PApagar
      BtGravar.Visible = acess.Gravar
      btNovoDominio.Visible = acess.PCriar
   End Sub
#End Region

#Region "COMPARE FORM CONTROLS"

   Private Sub JDominios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
      'add the save button like this in order to clean it afterwards. 
      dirtyWarning.SetWarningControl(BtGravar, True)

      ' Registers the form's controls for change tracking, which PopulateForm switches off and on
      ' around loading.
      dirtyWarning.SetControlsToHandlerWhenDirty(Me)

   End Sub


#End Region

End Class
