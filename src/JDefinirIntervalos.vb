' Lets the user edit the start and end of each level's interval for one curriculum and school
' year, and saves them only if they pass validation. PopulateForm loads the levels and adds one
' grid row per level, keeping the level object in the row's Tag. Clicking a start or end cell
' opens an input dialog whose InserirIntervalo event calls AtualizaValor, which writes the value
' into both the level object and the cell. The save button rejects overlapping or blank intervals,
' otherwise passes the same Niveis object to Save and closes.
Imports SubSonic.Utilities
Imports InovarServices
Imports InovarServices.CriteriosDeAvaliacao.Models
Imports System.Collections.Generic
Imports InovarMais.Commons
Imports Gizmox.WebGUI.Forms

Public Class JDefinirIntervalos

    ''' <summary>
    ''' Every row's Tag points into this object, so edits made through the grid change it directly
    ''' and are what Save receives.
    ''' </summary>
    Private Niveis As CorrespondenciaNiveisBasico
    Private dirtyWarning As New WarningOnDirty

    ''' <summary>
    ''' Popula o formulário
    ''' </summary>
    ''' <param name="idCurriculo">Id do currículo</param>
    Public Sub PopulateForm(ByVal idCurriculo As Integer, ByVal anoLetivo As Integer)

        ' Warnings stay off while the grid is refilled, so loading does not count as an edit.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Niveis = CorrespondenciaNiveisBasico.Get(idCurriculo, anoLetivo)
        DGIntevalosNiveis.Rows.Clear()

        For Each n As CorrespondenciaNiveisBasico.Nivel In Niveis.Niveis
            DGIntevalosNiveis.Rows.Add(n.Nivel, n.Inicio, n.Fim)
            DGIntevalosNiveis.LastRow.Tag = n
        Next

        dirtyWarning.SetWarningsToEnableTo(true)
    End Sub

#Region " Grelha de Períodos da Tabela de Níveis "

    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGravar.Click

        ' Both checks run before any message is shown, so the user sees every problem at once.
        Dim warnings As New List(Of String)
        warnings.AddRange(GamasRepetidas)
        warnings.AddRange(IntervalosVazios)

        If warnings.Count > 0 Then
            MyMsg.W("Para poder aplicar a configuração, verifique e corrija as situações seguintes:" & vbCrLf & String.Join(vbCrLf, warnings))
            Exit Sub
        End If

        CorrespondenciaNiveisBasico.Save(Niveis)
        Me.Close()
        Me.Dispose()

    End Sub

#Region " Pesos "


    Private Sub DGIntevalosNiveis_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGIntevalosNiveis.CellClick
        If DGIntevalosNiveis.SkipCellClick(e) Then Exit Sub

        ' Only the start and end columns open the editor; clicks on the level column do nothing.
        If New Integer() {dgtInicio.Index, dgtFim.Index}.Contains(e.ColumnIndex) Then
            Dim fic As New JInserirPesosDecimaisComCasasDecimais()
            fic.SetAlfanumeric()
            fic.SetDecimal()
            fic.PopulateForm(e.ColumnIndex, e.RowIndex, 5)
            AddHandler fic.InserirIntervalo, AddressOf AtualizaValor
            AddHandler fic.RemoveCores, AddressOf LimpaCoresColuna
            fic.Text = "CONFIGURAR INTERVALOS"
            fic.SetLabelText("Prima Enter depois de inserir cada valor.")
            fic.ShowDialog()
        End If

    End Sub

    Private Sub AtualizaValor(ByVal colIndex As Integer, ByVal rowIndex As Integer, ByVal valor As String, ByVal nextRowIndex As Integer)

        ' A non-numeric value makes CType throw. The model gets the number's string form, so "010"
        ' is stored as "10", while the cell keeps the text as typed.
        Dim nvalor As Double = CType(valor, Double)
        Dim dgvr As DataGridViewRow = DGIntevalosNiveis.Rows(rowIndex)
        Dim dgvc As DataGridViewCell = dgvr.Cells(colIndex)
        Dim nivel = TryCast(dgvr.Tag, CorrespondenciaNiveisBasico.Nivel)

        If colIndex = dgtInicio.Index Then
            nivel.Inicio = CStr(nvalor)
        End If

        If colIndex = dgtFim.Index Then
            nivel.Fim = CStr(nvalor)
        End If

        DGIntevalosNiveis.Rows(rowIndex).Cells(colIndex).Value = valor
        DGIntevalosNiveis.CurrentCell = Nothing
        dgvc.Style.BackColor = Color.White
        ' Highlights the same column in nextRowIndex, which must be an existing row, to show where
        ' the next value goes.
        DGIntevalosNiveis.Rows(nextRowIndex).Cells(colIndex).Style.BackColor = Color.FromArgb(192, 192, 255)

        dirtyWarning.IsInEditMode = True

    End Sub

    ''' <summary>
    ''' Called through the dialog's RemoveCores event to clear the highlight from every row of one
    ''' column.
    ''' </summary>
    Private Sub LimpaCoresColuna(ByVal coluna As Integer)
        For Each dgvr As DataGridViewRow In DGIntevalosNiveis.Rows
            dgvr.Cells(coluna).Style.BackColor = System.Drawing.Color.White
        Next
    End Sub

#End Region

    Private Function GamasRepetidas() As List(Of String)

        Dim w As New List(Of String)
        If GamasDeNiveis.Intersetam(Niveis.Niveis.Select(Function(x) Tuple.Create(x.Inicio, x.Fim))) Then w.Add("Os intervalos das menções não se podem intersetar.")

        Return w

    End Function

    Private Function IntervalosVazios() As List(Of String)

        Dim w As New List(Of String)

        ' A level whose start or end is blank or only spaces counts as empty; one message is added
        ' however many there are.
        If Niveis.Niveis.Where(Function(x) x.Inicio.Trim = "" OrElse x.Fim.Trim = "").Count > 0 Then
            w.Add("-Intervalos vazios")
        End If

        Return w

    End Function

#End Region

    Private Sub JDefinirIntervalos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        dirtyWarning.SetWarningControl(btnGravar)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
