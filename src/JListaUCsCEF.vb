' Lets the user pick training units from a grid and returns each chosen one through a callback.
' PopulateForm loads every unit once and fills the grid. It also hooks the search box to
' Pesquisar, which saves the current ticks into _selecionados and then refills the grid with the
' units that match. Confirming saves the ticks again, collects the ticked units, closes the form
' and passes each unit to the callback. Codes that were added earlier show as locked, ticked rows
' and never enter the selection.
Imports System.Drawing

Imports Gizmox.WebGUI.Forms

Imports InovarMais.Core
Imports InovarMais.Core.Web

Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico
Imports InovarServices.Formacoes

Public Class JListaUCsCEF
    Inherits FormBase

    ' ─── Estado ──────────────────────────────────────────────────────────────

    Private _onConfirmarAction As Action(Of DTOUFCD)
    ''' <summary>
    ''' These rows are shown ticked but locked. GuardarSelecionados skips them, so these units are
    ''' never handed to the callback again.
    ''' </summary>
    Private _codigosJaAdicionados As List(Of String)
    ''' <summary>
    ''' The full list is loaded once. Searches filter it in memory, and confirmation looks the
    ''' selected codes up in it.
    ''' </summary>
    Private _todasUCs As List(Of DTOUFCD)

    ' Mantém entre pesquisas quais os códigos marcados
    Private ReadOnly _selecionados As New List(Of String)

    ' ─── Inicialização ───────────────────────────────────────────────────────

    ''' <summary>Inicializar o formulário</summary>
    ''' <param name="codigosJaAdicionados">Códigos já seleccionados noutros contextos (ficam bloqueados)</param>
    ''' <param name="onConfirmarAction">Callback por cada UC confirmada pelo utilizador</param>
    Public Sub PopulateForm(codigosJaAdicionados As List(Of String),
                            onConfirmarAction As Action(Of DTOUFCD))

        _onConfirmarAction = onConfirmarAction
        ' A null list is treated as empty, so later Contains calls do not fail.
        _codigosJaAdicionados = If(codigosJaAdicionados, New List(Of String))

        ' Carrega tudo uma vez — filtragem é feita em memória nas pesquisas
        _todasUCs = New SeriacaoService().LoadCursosUFCD(String.Empty, True)

        PreencherGrid(_todasUCs)

        ctrPesquisa.Populate("Pesquisar por código ou nome...",
                             New Action(Of String)(AddressOf Pesquisar))
    End Sub


    ' ─── Grid ─────────────────────────────────────────────────────────────────

    Private Sub PreencherGrid(ucs As IEnumerable(Of DTOUFCD))
        ' Clearing the rows drops the unsaved ticks in the grid, which is why Pesquisar saves them
        ' first.
        DG.Rows.Clear()

        For Each uc As DTOUFCD In ucs

            Dim jaExiste As Boolean = _codigosJaAdicionados.Contains(uc.Codigo)
            ' Ticks survive filtering. For example, tick X, search "Y" so that X is hidden, then
            ' clear the search, and X comes back ticked.
            Dim estaMarcado As Boolean = jaExiste OrElse _selecionados.Contains(uc.Codigo)

            DG.Rows.Add(estaMarcado, uc.Codigo, uc.Nome, uc.CargaHorariaUnidade, uc.PontosDeCredito)

            Dim linha As DataGridViewRow = LastRow(DG)
            ' The Tag holds the unit, so GuardarSelecionados can recover its code from the row.
            linha.Tag = uc

            If jaExiste Then
                ' Já existe na tabela destino — bloquear checkbox e marcar a cinzento
                linha.Cells(dgtUsar.Name).ReadOnly = True
                linha.DefaultCellStyle = New DataGridViewCellStyle() With {.BackColor = Color.Gainsboro}
            End If
        Next
    End Sub


    ' ─── Guardar selecção atual para garantir que não se perde ─────────────────

    Private Sub GuardarSelecionados()
        DG.Update()
        For Each linha As DataGridViewRow In DG.Rows
            ' Locked rows are skipped, so codes that were already added never reach _selecionados.
            If linha.Cells(dgtUsar.Name).ReadOnly Then Continue For
            Dim uc As DTOUFCD = DirectCast(linha.Tag, DTOUFCD)
            ' A ticked code is added only once. An unticked code is removed. Units hidden by the
            ' current filter are not visited, so their saved state is kept.
            If CBool(linha.Cells(dgtUsar.Name).Value) Then
                If Not _selecionados.Contains(uc.Codigo) Then _selecionados.Add(uc.Codigo)
            Else
                _selecionados.Remove(uc.Codigo)
            End If
        Next
    End Sub


    ' ─── Pesquisa ─────────────────────────────────────────────────────────────

    Private Sub Pesquisar(filtro As String)
        GuardarSelecionados()

        ' A blank filter keeps every unit. Otherwise a unit is kept when its code or its name
        ' matches ContainsNoCaseNoAccents.
        Dim resultado As List(Of DTOUFCD) = _todasUCs.
            Where(Function(u) String.IsNullOrWhiteSpace(filtro) OrElse
                  u.Codigo.ContainsNoCaseNoAccents(filtro) OrElse
                  u.Nome.ContainsNoCaseNoAccents(filtro)).
            ToList()

        PreencherGrid(resultado)
    End Sub


    ' ─── Confirmar ─────────────────────────────────────────────────────────────

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) _
            Handles btnConfirmar.Click

        GuardarSelecionados()

        ' The list is built from _todasUCs and not from the grid, so ticked units hidden by the
        ' current search are still included, in load order.
        Dim marcados As List(Of DTOUFCD) = _todasUCs.
            Where(Function(u) _selecionados.Contains(u.Codigo)).
            ToList()

        ' The form closes before the callbacks run, so they run outside the grid.
        Me.Close()

        ' Após fechar — aplicar callback — fora do DG 
        For Each uc As DTOUFCD In marcados
            If _onConfirmarAction IsNot Nothing Then _onConfirmarAction(uc)
        Next

    End Sub

End Class
