' Edit dialog for one planning-content record. PopulateForm loads the record, a validator, access
' permissions, the order numbers already in use and content suggestions into the controls. The
' save button runs local checks and then the supplied validator. On success it raises Gravou with
' the untouched original and an edited deep clone, then closes. A dirty-tracking helper marks the
' form as being edited, and closing while in edit mode is cancelled in favour of a yes/no prompt.
' PopulateForm must run before saving, because the checks read the fields it sets.
Imports System.ComponentModel
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web
Imports InovarServices.DALDTOs
Imports InovarServices.AcessoMenusAlunos

Public Class JEditarPlanificacaoConteudo
    Inherits FormBase

    Public Sub New()
        ' Esta chamada é requerida pelo Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Event Gravou(Original As DTOPlanificacaoConteudos, Gravado As DTOPlanificacaoConteudos)

    Private ReadOnly dirtyWarning As New WarningOnDirty()
    ''' <summary>
    ''' Set by CloseMe so that FormClosing lets the close go through without prompting.
    ''' </summary>
    Private forceClose As Boolean
    ''' <summary>
    ''' True after a save attempt failed validation; MudouEstadoDirtyWarning uses it to keep the
    ''' form in edit mode.
    ''' </summary>
    Private temErros As Boolean
    Private eNovo As Boolean

    Private _conteudo As DTOPlanificacaoConteudos
    Private _validador As Func(Of DTOPlanificacaoConteudos, Boolean, String)
    ''' <summary>
    ''' Order numbers held by other records, used to detect collisions.
    ''' </summary>
    Private _numerosExistentes As IEnumerable(Of Integer)
    Private _confp As ConfiguracaoDeAcesso

    Private Sub JEditarPlanificacaoConteudo_Load(sender As Object, e As EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
        dirtyWarning.SetExternalActionToDirtyChanged(AddressOf MudouEstadoDirtyWarning)
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        forceClose = False
    End Sub

    Public Sub PopulateForm(conteudo As DTOPlanificacaoConteudos, eNovo As Boolean, validador As Func(Of DTOPlanificacaoConteudos, Boolean, String), permissoes As ConfiguracaoDeAcesso, Optional NumerosExistentes As IEnumerable(Of Integer) = Nothing, Optional sugestoesConteudo As IEnumerable(Of String) = Nothing)
        ' Warnings are switched off while the controls are filled and switched back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        _confp = permissoes
        _conteudo = conteudo
        _validador = validador
        Me.eNovo = eNovo
        ' With no list, a one-element array holding 0 is used; 0 can never collide because the
        ' order number must be positive.
        If IsNothing(NumerosExistentes) Then
            _numerosExistentes = New Integer(0) {}
        Else
            ' When editing, the record's own number is removed so keeping it is not a collision:
            ' existing {1,2,3} while editing number 2 gives {1,3}.
            _numerosExistentes = If(eNovo AndAlso _conteudo.PK_PlanificacaoConteudos = 0, _
                                    NumerosExistentes, _
                                    NumerosExistentes.Except(New Integer() {_conteudo.NumeroOrdem}))
        End If
        PreencheForm()
        PreencheSugestoes(sugestoesConteudo)
        DefineAcessos()
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub PreencheForm()
        cmbConteudo.Text = _conteudo.Conteudo
        txtSubConteudo.Text = _conteudo.SubConteudo
        If _conteudo.PK_PlanificacaoConteudos = 0 Then
            ' A new record gets the lowest free positive number: taken {1,2,4} gives 3. That value
            ' also becomes the minimum, so the user cannot pick a lower number.
            nudNumOrdem.Value = Enumerable.Range(1, Integer.MaxValue).Except(_numerosExistentes).FirstOrDefault()
            nudNumOrdem.Minimum = nudNumOrdem.Value
            nudNumOrdem.Value = nudNumOrdem.Minimum
        Else
            nudNumOrdem.Minimum = 1
            nudNumOrdem.Value = _conteudo.NumeroOrdem
            nudTotalSumarios.Minimum = 1
        End If
        nudTotalSumarios.Minimum = 1
        ' An unset total defaults to 1 and puts the form in edit mode, so closing prompts even if
        ' nothing was typed.
        If _conteudo.TotalSumarios = 0 Then
            nudTotalSumarios.Value = 1
            dirtyWarning.IsInEditMode = True
        Else
            nudTotalSumarios.Value = _conteudo.TotalSumarios
        End If
        temErros = False
    End Sub

    Private Sub PreencheSugestoes(sugestoesConteudo As IEnumerable(Of String))
        If Not sugestoesConteudo Is Nothing AndAlso sugestoesConteudo.Any() Then
            cmbConteudo.Items.AddRange(sugestoesConteudo.ToArray())
        End If
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        If BadDataOn() Then
            temErros = True
            Return
        End If
        Dim conteudo As DTOPlanificacaoConteudos = DaDTOActual()
        temErros = False
        RaiseEvent Gravou(_conteudo, conteudo)
        CloseMe()
    End Sub

    Private Function BadDataOn() As Boolean
        Dim erros As New Dictionary(Of String, Boolean)
        erros("Falta indicar o número de ordem") = nudNumOrdem.Value <= 0
        ' Collision is checked only when the number differs from the record's original one.
        erros("Número de ordem já em uso") = _conteudo.NumeroOrdem <> nudNumOrdem.Value AndAlso _numerosExistentes.Contains(Convert.ToInt32(nudNumOrdem.Value))
        erros("Falta preencher o conteúdo programático") = String.IsNullOrWhiteSpace(cmbConteudo.Text)
        erros("Falta definir o número de unidades letivas") = nudTotalSumarios.Value <= 0
        If Not erros.Any(Function(x) x.Value) Then
            Dim dtoAtual As DTOPlanificacaoConteudos = DaDTOActual()
            ' Runs only after the local checks pass. The flag is true for an existing record or
            ' one not opened as new. A blank message means valid, and a non-blank message becomes
            ' the error key.
            Dim Err = _validador(dtoAtual, _conteudo.PK_PlanificacaoConteudos <> 0 OrElse Not eNovo)
            erros(Err) = Not String.IsNullOrWhiteSpace(Err)
        End If
        Return Utils.BadDataOn(erros)
    End Function

    Private Sub MudouEstadoDirtyWarning()
        ' After a failed save, any dirty-state change keeps the form in edit mode.
        If Not dirtyWarning.IsInEditMode AndAlso temErros Then
            dirtyWarning.IsInEditMode = True
        End If
    End Sub

    Private Sub JEditarPlanificacaoConteudo_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The close is cancelled. One prompt choice clears forceClose, and the other closes
        ' without saving.
        If Not forceClose AndAlso dirtyWarning.IsInEditMode Then
            e.Cancel = True
            MyMsg.YN("Pretende gravar as alterações?",
                     New Action(AddressOf ResetFlag),
                     New Action(AddressOf CloseMe))
        End If
    End Sub

    Private Sub ResetFlag()
        forceClose = False
    End Sub

    Public Sub CloseMe()
        ' Must be set before Close so FormClosing does not cancel. Handlers are removed afterwards
        ' so subscribers are released.
        forceClose = True
        Close()
        Dispose()
        DisposeHandlers()
    End Sub

    Private Sub DisposeHandlers()
        ' GravouEvent is the backing delegate Visual Basic generates for the Gravou event.
        If Not GravouEvent Is Nothing Then
            Dim lstInvocation = GravouEvent.GetInvocationList()
            For Each d As [Delegate] In lstInvocation
                RemoveHandler Gravou, CType(d, GravouEventHandler)
            Next
        End If
    End Sub

    Private Sub DefineAcessos()
        ' Without save permission the form is read-only and the save button is hidden.
        btnGravar.Visible = _confp.Gravar
        nudNumOrdem.ReadOnly = Not _confp.Gravar
        cmbConteudo.Enabled = _confp.Gravar
        txtSubConteudo.Enabled = _confp.Gravar
        nudTotalSumarios.ReadOnly = Not _confp.Gravar
    End Sub

    Private Function DaDTOActual() As DTOPlanificacaoConteudos
        ' Works on a deep clone so the original sent through Gravou stays unchanged, while fields
        ' the form does not show carry over.
        Dim conteudo As DTOPlanificacaoConteudos = _conteudo.DeepClone()
        conteudo.NumeroOrdem = nudNumOrdem.Value
        conteudo.Conteudo = cmbConteudo.Text
        conteudo.SubConteudo = txtSubConteudo.Text
        conteudo.TotalSumarios = nudTotalSumarios.Value
        Return conteudo
    End Function

End Class
