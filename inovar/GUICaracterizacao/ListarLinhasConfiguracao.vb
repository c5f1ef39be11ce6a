Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.CaracterizacaoTurma

Namespace GUICaracterizacao

    ''' <summary>What the characterisation screens work on: the school, the school year and the course.</summary>
    Public Class AppHelper
        Public Property IDEscola As Integer
        Public Property AnoLectivo As Integer
        Public Property IDCurso As Integer
    End Class

    ''' <summary>
    ''' The configuration lines of a course's class characterisation: added, edited, ordered and removed, then saved.
    ''' </summary>
    Public Class ListarLinhasConfiguracao
        Inherits UserControlBase

        Private Const MSG_RegistosEmBranco As String = "Existem registos em branco."

        ''' <summary>
        ''' Users can't add rows through the grid itself; new rows come only from Adiciona, which
        ''' gives each one a Tag.
        ''' </summary>
        Private ReadOnly dg As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                      .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        ''' <summary>
        ''' New lines show an empty code until the grid is saved and reloaded.
        ''' </summary>
        Private ReadOnly dgtCodigo As New DataGridViewTextBoxColumn With {.HeaderText = "Código", .ReadOnly = True, .Width = 60}
        Private ReadOnly dgtDescricao As New DataGridViewTextBoxColumn With {.HeaderText = "Descrição", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
        Private ReadOnly pnlBotoes As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Private ReadOnly btAdicionar As New Button With {.Text = "Adicionar", .Width = 90}
        Private ReadOnly btRemover As New Button With {.Text = "Remover", .Width = 90}
        Private ReadOnly btSubir As New Button With {.Text = "Subir", .Width = 70}
        Private ReadOnly btDescer As New Button With {.Text = "Descer", .Width = 70}
        Private ReadOnly btGravar As New Button With {.Text = "Gravar", .Width = 90}
        Private ReadOnly dirtyWarning As New WarningOnDirty
        ''' <summary>
        ''' Set by PopulateForm and used by Grava, so PopulateForm has to run before a save.
        ''' </summary>
        Private helper As AppHelper

        Public Sub New()
            dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {dgtCodigo, dgtDescricao})
            pnlBotoes.Controls.AddRange(New System.Windows.Forms.Control() {btAdicionar, btRemover, btSubir, btDescer, btGravar})
            Controls.Add(dg)
            Controls.Add(pnlBotoes)
            AddHandler btAdicionar.Click, Sub() Adiciona()
            AddHandler btRemover.Click, Sub() Remove()
            AddHandler btSubir.Click, Sub() Desloca(-1)
            AddHandler btDescer.Click, Sub() Desloca(1)
            AddHandler btGravar.Click, Sub() Grava()
            dirtyWarning.SetWarningControl(btGravar, True)
            dirtyWarning.SetControlsToHandlerWhenDirty(dg)
        End Sub

        ''' <summary>Lists the course's lines; soLeitura hides the editing; mostraCodigos shows the lines' codes (support users).</summary>
        Public Sub PopulateForm(helper As AppHelper, soLeitura As Boolean, mostraCodigos As Boolean)
            Me.helper = helper
            ' Read-only mode hides every button, so Grava can't be reached then.
            pnlBotoes.Visible = Not soLeitura
            dg.ReadOnly = soLeitura
            dgtCodigo.Visible = mostraCodigos
            ' Warnings are turned off while the grid is refilled and back on after it, with the
            ' template taken last, so the loaded rows are the starting state.
            dirtyWarning.SetWarningsToEnableTo(False)
            dg.Rows.Clear()
            For Each l In New LinhasConfiguracaoService().DaLinhas(helper.IDEscola, helper.AnoLectivo, helper.IDCurso)
                ' Each row's Tag holds its DTO, which Grava updates and sends back, so existing
                ' lines keep their key.
                dg.Rows(dg.Rows.Add(l.PK_Linha, l.Descricao)).Tag = l
            Next
            dirtyWarning.SetWarningsToEnableTo(True)
            dirtyWarning.SetOriginalWarningControlTemplate()
        End Sub

        Private Sub Adiciona()
            Dim i = dg.Rows.Add("", "")
            ' A new DTO stands for a line not yet saved; focus moves to its description for
            ' typing.
            dg.Rows(i).Tag = New DTOLinhaConfiguracao
            dg.CurrentCell = dg(dgtDescricao.Index, i)
            dirtyWarning.IsInEditMode = True
        End Sub

        Private Sub Remove()
            If dg.CurrentRow Is Nothing Then Return
            dg.Rows.Remove(dg.CurrentRow)
        End Sub

        Private Sub Desloca(sentido As Integer)
            If dg.CurrentRow Is Nothing Then Return
            Dim i = dg.CurrentRow.Index
            ' sentido is -1 for up and 1 for down; a move past either end does nothing, such as
            ' row 0 going up, or index 2 of 3 rows going down, since 3 >= 3.
            If i + sentido < 0 OrElse i + sentido >= dg.Rows.Count Then Return
            Dim linha = dg.Rows(i)
            ' The same row object is removed and inserted again, so it keeps its Tag and cell
            ' values.
            dg.Rows.RemoveAt(i)
            dg.Rows.Insert(i + sentido, linha)
            dg.CurrentCell = dg(dgtDescricao.Index, i + sentido)
            dirtyWarning.IsInEditMode = True
        End Sub

        Private Sub Grava()
            ' Commits the cell being edited so its text is read below.
            dg.EndEdit()
            Dim linhas As New List(Of DTOLinhaConfiguracao)
            For Each r As System.Windows.Forms.DataGridViewRow In dg.Rows
                Dim texto = CStr(If(r.Cells(dgtDescricao.Index).Value, "")).Trim()
                ' One blank description stops the whole save: nothing is sent to the service.
                If texto = "" Then
                    MyMsg.W(MSG_RegistosEmBranco)
                    Return
                End If
                Dim l = DirectCast(r.Tag, DTOLinhaConfiguracao)
                l.Descricao = texto
                linhas.Add(l)
            Next
            ' Lines are sent in grid order, so the order set with Subir and Descer is the order
            ' saved.
            Call New LinhasConfiguracaoService().GravaLinhas(helper.IDEscola, helper.AnoLectivo, helper.IDCurso, linhas)
            ' Reloads to show the saved codes; editing stays on and the code column keeps its
            ' visibility.
            PopulateForm(helper, False, dgtCodigo.Visible)
        End Sub
    End Class

End Namespace
