' Lets the user set, for each discipline of the session's school year, the weight of each domain
' in three year columns (10, 11 and 12), and save those weights. PopulateForm fills the discipline
' grid and loads the domains of the first discipline; clicking a discipline, or closing the domain
' dialog, reloads them. Clicking a weight cell opens a popup whose InserirData event calls
' AtualizaValor. AtualizaValor writes the new weight into the CriterioDominio held in the row's
' Tag, but only if the column total stays at or below 100. Saving sends every row's Tag to the
' service and clears the dirty state.
Imports Gizmox.WebGUI.Forms
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.CriteriosServices
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web

Public Class ConfigurarCriteriosDisciplinaPeriodoV1
    Dim sCriterios As New CriteriosServices
    Dim dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm()
        ' The grids are filled between switching warnings off and back on, so loading runs with
        ' warnings disabled.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        DGInstrumentosDeAvaliacao.ColumnHeadersHeight = 50
        PreencheDisciplinas()
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub


    Private Sub PreencheDisciplinas()
        DGAnoDisciplina.Clear()
        For Each r As rDisciplina In sCriterios.GetDisciplinas(SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro)
            DGAnoDisciplina.Rows.Add(r.designacao)
            ' The rDisciplina kept in Tag is what the domain, copy and dialog handlers read back.
            DGAnoDisciplina.LastRow.Tag = r
        Next

        If DGAnoDisciplina.Rows.Count > 0 Then
            'Seleciona a primeira disciplina
            DGAnoDisciplina.CurrentCell = DGAnoDisciplina.Rows(0).Cells(0)
            PreencheDominiosDaDisciplina()
        End If
    End Sub

    Private Sub btDominio_Click(sender As Object, e As EventArgs) Handles btDominio.Click
        If DGAnoDisciplina.CurrentRow IsNot Nothing Then
            Dim d As rDisciplina = DGAnoDisciplina.CurrentRow.Tag
            Dim frm As New JConfigDominiosV1
            frm.PopulateForm(d)
            ' When the domain dialog raises Fechou, the weight grid is reloaded so added or
            ' removed domains show up.
            AddHandler frm.Fechou, AddressOf PreencheDominiosDaDisciplina
            frm.ShowDialog()
        End If
    End Sub

    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick
        PreencheDominiosDaDisciplina()
    End Sub

    Private Sub PreencheDominiosDaDisciplina()
        DGInstrumentosDeAvaliacao.Clear()
        ' Requires a current discipline row; the Tag must hold an rDisciplina.
        Dim d As rDisciplina = DGAnoDisciplina.CurrentRow.Tag

        For Each r As CriterioDominio In sCriterios.GetCriterios(d, SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro)
            Me.DGInstrumentosDeAvaliacao.Rows.Add(r.rDominio.Designacao, r.rCriterio.Peso10, r.rCriterio.Peso11, r.rCriterio.Peso12)
            ' The Tag keeps the same CriterioDominio object that AtualizaValor changes and
            ' btnGuardar_Click saves.
            Me.DGInstrumentosDeAvaliacao.LastRow.Tag = r
        Next
    End Sub

    Private Sub MostraPopUpEditarDatas(e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs)
        Dim columnIndex = e.ColumnIndex
        Dim rowIndex = e.RowIndex
        Dim nrows = DGInstrumentosDeAvaliacao.Rows.Count
        Dim frm As New JInserirPesosV1
        frm.Text = "INTRODUZIR PESOS"
        frm.SetLabelText("Prima Enter depois de inserir cada peso.")
        ' The popup reports each value through InserirData (handled by AtualizaValor) and asks for
        ' column colours to be reset through RemoveCores.
        frm.PopulateForm(columnIndex, rowIndex, nrows)
        AddHandler frm.InserirData, AddressOf AtualizaValor
        AddHandler frm.RemoveCores, AddressOf LimpaCoresColuna
        frm.ShowDialog()
    End Sub

    Private Sub AtualizaValor(colIndex As Integer, rowIndex As Integer, valor As String, nextRowIndex As Integer)
        dirtyWarning.IsInEditMode = True
        ' The popup's text is turned into a number with CDbl.
        Dim peso As Double = CDbl(valor)
        Dim cd As CriterioDominio = DGInstrumentosDeAvaliacao.Rows(rowIndex).Tag

        ' Stays 0 if colIndex is none of the three weight columns.
        Dim valorAntigo As Double = 0

        If colIndex = dgt1P.Index Then
            valorAntigo = cd.rCriterio.Peso10
        End If

        If colIndex = dgt2P.Index Then
            valorAntigo = cd.rCriterio.Peso11
        End If

        If colIndex = dgt3P.Index Then
            valorAntigo = cd.rCriterio.Peso12
        End If

        'Introduzir peso atual (valor introduzido) manda verificar que a soma do peso nao ultrapassa os limites
        Dim pesoNaoDisp As Double = SomaPesosDosDominios(colIndex)
        Dim valorRest As Double = 100.0 - pesoNaoDisp

        'Se o valor introduzido mais a soma dos pesos ja introduzidos ultrapassa os 100 nao actualizo a celula
        If (pesoNaoDisp + peso) > 100.0 Then
            ' For example, if the other rows hold 30 and 50 and 25 is entered, 80 + 25 = 105 >
            ' 100. The message then reports 20% remaining, and the cell is put back to its old
            ' weight.
            MyMsg.W("O somatório do peso dos dominios não pode ultrapassar 100%. {0} Percentagem restante ({1}%)".FormatWith(vbCrLf, valorRest))
            'Se o peso ultrapassa os 100, volto a por a célula com o valor antigo... 
            DGInstrumentosDeAvaliacao.Rows(rowIndex).Cells(colIndex).Value = valorAntigo
            nextRowIndex -= 1
            Exit Sub
        End If

        ' The model object is changed only after the total check has passed.
        If colIndex = dgt1P.Index Then
            cd.rCriterio.Peso10 = peso
        End If

        If colIndex = dgt2P.Index Then
            cd.rCriterio.Peso11 = peso
        End If

        If colIndex = dgt3P.Index Then
            cd.rCriterio.Peso12 = peso
        End If

        ' The cell shows the typed string, while the model holds its Double value.
        DGInstrumentosDeAvaliacao.Rows(rowIndex).Cells(colIndex).Value = valor
        ' Moves focus to the row the popup asked for next; nextRowIndex must be an existing row.
        DGInstrumentosDeAvaliacao.CurrentCell = DGInstrumentosDeAvaliacao.Rows(nextRowIndex).Cells(colIndex)
    End Sub

    'Soma dos pesos dos dominios digitados para cada coluna (apenas se controla em cada celula  um dominio)
    'As colunas com os pesos de cada ano são 3 (...10,...11,...12)
    Private Function SomaPesosDosDominios(colIndex As Integer) As Double
        Dim Peso As Double = 0.0
        For Each gridRow As Gizmox.WebGUI.Forms.DataGridViewRow In Me.DGInstrumentosDeAvaliacao.Rows
            Dim cd As CriterioDominio = gridRow.Tag
            If gridRow.Index <> Me.DGInstrumentosDeAvaliacao.CurrentRow.Index Then
                Select Case colIndex
                    Case dgt1P.Index
                        Peso += cd.rCriterio.Peso10
                    Case dgt2P.Index
                        Peso += cd.rCriterio.Peso11
                    Case dgt3P.Index
                        Peso += cd.rCriterio.Peso12
                End Select
            End If
        Next
        Return Peso
    End Function

    Private Sub LimpaCoresColuna(coluna As Integer)
        For Each gridRow As Gizmox.WebGUI.Forms.DataGridViewRow In Me.DGInstrumentosDeAvaliacao.Rows
            ' Repaints the whole column white, whichever rows the popup had coloured.
            gridRow.Cells(coluna).Style.BackColor = System.Drawing.Color.White
        Next
    End Sub


    Private Sub btnGuardar_Click(sender As Object, e As EventArgs) Handles btnGuardar.Click
        Dim crit As New List(Of CriterioDominio)
        ' Collects the CriterioDominio of every row of the shown discipline, including rows that
        ' were not edited.
        For Each gridRow As Gizmox.WebGUI.Forms.DataGridViewRow In Me.DGInstrumentosDeAvaliacao.Rows
            Dim ok As CriterioDominio = gridRow.Tag
            crit.Add(ok)
        Next
        sCriterios.SaveCriterios(crit)
        ' Reloads from the service after saving, and only then clears the edit flag.
        PreencheDominiosDaDisciplina()
        dirtyWarning.IsInEditMode = False
    End Sub

    Private Sub DGInstrumentosDeAvaliacao_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGInstrumentosDeAvaliacao.CellClick
        ' Only the three weight columns open the popup; the domain-name column does nothing.
        If {dgt1P.Index, dgt2P.Index, dgt3P.Index}.Contains(e.ColumnIndex) Then
            MostraPopUpEditarDatas(e)
        End If

    End Sub

    Private Sub btnCopiar_Click(sender As Object, e As EventArgs) Handles btnCopiar.Click
        If DGAnoDisciplina.CurrentRow Is Nothing Then
            Exit Sub
        End If
        Dim d As rDisciplina = DGAnoDisciplina.CurrentRow.Tag
        ' The copy dialog gets criteria read again through the service, not the Tag objects of the
        ' grid.
        Dim crits = sCriterios.GetCriterios(d, SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro)

        Dim frm As New JCopiarParaV1
        frm.PopulateForm(crits, d)
        frm.ShowDialog()
    End Sub

    Private Sub ConfigurarCriteriosDisciplinaPeriodo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' btnGuardar is the control registered with the dirty-warning helper.
        dirtyWarning.SetWarningControl(btnGuardar, True)
    End Sub


End Class
