Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.ManuaisEscolares

Namespace ManuaisEscolares.Models

    ''' <summary>What the textbooks tab works on: the school, the school year and the course.</summary>
    Public Class DadosInformativosJanela
        Public Property IDEscola As Integer
        Public Property AnoLectivo As Integer
        Public Property IDCurso As Integer
        ''' <summary>
        ''' Passed with the course to every service call of the tab.
        ''' </summary>
        Public Property Profissional As Boolean
    End Class

End Namespace

Namespace ManuaisEscolares

    ''' <summary>The school textbooks of the course's subjects for the school year: added, edited and removed, then saved.</summary>
    Public Class TabManuaisEscolares
        Inherits UserControlBase

        Private Const MSG_RegistosEmBranco As String = "Existem registos em branco."

        Private ReadOnly dg As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .RowHeadersVisible = False,
                                                      .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False}
        ''' <summary>
        ''' Its values are subject keys; PopulateForm fills its choices from the service as
        ''' Key/Value pairs.
        ''' </summary>
        Private ReadOnly dgcDisciplina As New DataGridViewComboBoxColumn With {.HeaderText = "Disciplina", .Width = 200}
        Private ReadOnly dgtTitulo As New DataGridViewTextBoxColumn With {.HeaderText = "Título", .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
        Private ReadOnly dgtAutores As New DataGridViewTextBoxColumn With {.HeaderText = "Autores", .Width = 180}
        Private ReadOnly dgtEditora As New DataGridViewTextBoxColumn With {.HeaderText = "Editora", .Width = 120}
        Private ReadOnly dgtISBN As New DataGridViewTextBoxColumn With {.HeaderText = "ISBN", .Width = 120}
        Private ReadOnly pnlBotoes As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
        Private ReadOnly btAdicionar As New Button With {.Text = "Adicionar", .Width = 90}
        Private ReadOnly btRemover As New Button With {.Text = "Remover", .Width = 90}
        Private ReadOnly btGravar As New Button With {.Text = "Gravar", .Width = 90}
        Private ReadOnly dirtyWarning As New WarningOnDirty
        Private dados As Models.DadosInformativosJanela

        Public Sub New()
            dg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {dgcDisciplina, dgtTitulo, dgtAutores, dgtEditora, dgtISBN})
            pnlBotoes.Controls.AddRange(New System.Windows.Forms.Control() {btAdicionar, btRemover, btGravar})
            Controls.Add(dg)
            Controls.Add(pnlBotoes)
            AddHandler btAdicionar.Click, Sub() Adiciona()
            AddHandler btRemover.Click, Sub() Remove()
            AddHandler btGravar.Click, Sub() Grava()
            dirtyWarning.SetWarningControl(btGravar, True)
            dirtyWarning.SetControlsToHandlerWhenDirty(dg)
        End Sub

        ''' <summary>Lists the course's textbooks; the subject column offers the course's subjects.</summary>
        Public Sub PopulateForm(dados As Models.DadosInformativosJanela)
            ' Kept for Grava, which saves with these same keys and then reloads with them.
            Me.dados = dados
            Dim s As New ManuaisService
            dirtyWarning.SetWarningsToEnableTo(False)
            dg.Rows.Clear()
            ' The choices are set before rows are added, so each row's FK_Disciplina can be
            ' matched against them.
            dgcDisciplina.SetDataSource(s.DaDisciplinasDoCurso(dados.IDCurso, dados.Profissional), "Key", "Value")
            For Each m In s.DaManuais(dados.IDEscola, dados.AnoLectivo, dados.IDCurso, dados.Profissional)
                ' The Tag keeps the row's DTO, so Grava updates that DTO instead of making a new
                ' one.
                dg.Rows(dg.Rows.Add(m.FK_Disciplina, m.Titulo, m.Autores, m.Editora, m.ISBN)).Tag = m
            Next
            dirtyWarning.SetWarningsToEnableTo(True)
            dirtyWarning.SetOriginalWarningControlTemplate()
        End Sub

        Private Sub Adiciona()
            ' An empty row; its subject and title must be filled before a save passes.
            Dim i = dg.Rows.Add()
            dg.Rows(i).Tag = New DTOManual
            dg.CurrentCell = dg(dgcDisciplina.Index, i)
            dirtyWarning.IsInEditMode = True
        End Sub

        Private Sub Remove()
            If dg.CurrentRow Is Nothing Then Return
            ' A removed row is left out of the list that Grava sends.
            dg.Rows.Remove(dg.CurrentRow)
        End Sub

        Private Sub Grava()
            ' Commits an open cell edit so its value is read below.
            dg.EndEdit()
            Dim manuais As New List(Of DTOManual)
            For Each r As System.Windows.Forms.DataGridViewRow In dg.Rows
                ' Reads a column of the current row as trimmed text, with Nothing read as "".
                Dim texto = Function(c As System.Windows.Forms.DataGridViewColumn) CStr(If(r.Cells(c.Index).Value, "")).Trim()
                ' Subject and title are required, while authors, publisher and ISBN may be empty.
                ' Any row that fails stops the whole save.
                If r.Cells(dgcDisciplina.Index).Value Is Nothing OrElse texto(dgtTitulo) = "" Then
                    MyMsg.W(MSG_RegistosEmBranco)
                    Return
                End If
                Dim m = DirectCast(r.Tag, DTOManual)
                ' The combo value is the subject key.
                m.FK_Disciplina = CInt(r.Cells(dgcDisciplina.Index).Value)
                m.Titulo = texto(dgtTitulo) : m.Autores = texto(dgtAutores) : m.Editora = texto(dgtEditora) : m.ISBN = texto(dgtISBN)
                manuais.Add(m)
            Next
            ' Sends every row, then reloads the tab from the service.
            Call New ManuaisService().GravaManuais(dados.IDEscola, dados.AnoLectivo, dados.IDCurso, dados.Profissional, manuais)
            PopulateForm(dados)
        End Sub
    End Class

End Namespace
