' Shows each level's start and end interval in a grid and lets the user edit those bounds through
' a numeric entry dialog before saving. PopulateForm loads the levels into Niveis and tags each
' grid row with its Nivel object. Clicking a start or end cell opens the dialog, whose events call
' AtualizaValor to write the value into that row's Nivel and LimpaCoresColuna to clear highlights.
' btnGravar_Click runs both validations and saves Niveis only if neither returns a message.
Imports InovarServices.CriteriosDeAvaliacao.Models
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Public Class JDefinirIntervalosPro
    Inherits FormBase
    ''' <summary>
    ''' Shared state: the row tags point at these same Nivel objects, so edits made in AtualizaValor
    ''' land here and are what Save persists.
    ''' </summary>
    Dim Niveis As CorrespondenciaNiveisBasico
    Dim dirtyWarning As New WarningOnDirty
    Public Sub PopulateForm(idCurriculo As Integer, anoLetivo As Integer)
        ' Warnings are switched off while rows are filled from code and switched back on at the
        ' end of the load.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Niveis = CorrespondenciaNiveisBasico.Get(idCurriculo, anoLetivo)
        DGIntevalosNiveis.Rows.Clear()
        For Each Nivel As CorrespondenciaNiveisBasico.Nivel In Niveis.Niveis
            DGIntevalosNiveis.Rows.Add(Nivel.Nivel, Nivel.Inicio, Nivel.Fim)
            ' The tag lets AtualizaValor find the Nivel behind a row without matching by level
            ' name.
            DGIntevalosNiveis.LastRow.Tag = Nivel
        Next
        dirtyWarning.SetWarningsToEnableTo(True)

    End Sub
    Private Sub btnGravar_Click(sender As Object, e As System.EventArgs) Handles btnGravar.Click
        Dim erros As List(Of String) = New List(Of String)
        ' Both checks always run, so the user sees every problem at once; any single message
        ' blocks the save.
        erros.AddRange(GamasRepetidas)
        erros.AddRange(IntervalosVazios)
        If erros.Count > 0 Then
            MyMsg.W("Para poder aplicar a configuração, verifique e corrija as situações seguintes:" & vbNewLine & String.Join(vbNewLine, erros))
            Exit Sub
        End If
        CorrespondenciaNiveisBasico.Save(Niveis)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub DGIntevalosNiveis_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGIntevalosNiveis.CellClick
        If DGIntevalosNiveis.SkipCellClick(e) Then Exit Sub
        ' Only the start and end columns open the editor; clicks on the level column are ignored.
        If {Me.dgtInicio.Index, Me.dgtFim.Index}.Contains(e.ColumnIndex) = False Then Exit Sub

        Dim jcp As New JInserirPesosDecimaisComCasasDecimaisPro
        jcp.SetAlfanumeric()
        jcp.SetDecimal()
        ' The column and row passed here come back through InserirIntervalo, telling AtualizaValor
        ' which cell to update.
        jcp.PopulateForm(e.ColumnIndex, e.RowIndex, 5)
        AddHandler jcp.InserirIntervalo, AddressOf AtualizaValor
        AddHandler jcp.RemoveCores, AddressOf LimpaCoresColuna
        jcp.Text = "CONFIGURAR INTERVALOS"
        jcp.SetLabelText("Prima Enter depois de inserir cada valor.")
        jcp.ShowDialog()
    End Sub

    Private Sub AtualizaValor(colIndex As Integer, rowIndex As Integer, valor As String, nextRowIndex As Integer)
        Dim cellvalue As Double = valor
        Dim row As DataGridViewRow = DGIntevalosNiveis.Rows(rowIndex)
        Dim cell As DataGridViewCell = row.Cells(colIndex)
        ' Writing to the tagged Nivel updates Niveis directly, so no separate copy back from the
        ' grid is needed before saving.
        Dim niveldoIntervalo As CorrespondenciaNiveisBasico.Nivel = TryCast(row.Tag, CorrespondenciaNiveisBasico.Nivel)
        If colIndex = dgtInicio.Index Then
            niveldoIntervalo.Inicio = CDbl(valor)
        End If
        If colIndex = dgtFim.Index Then
            niveldoIntervalo.Fim = CDbl(valor)
        End If

        DGIntevalosNiveis.Rows(rowIndex).Cells(colIndex).Value = valor
        DGIntevalosNiveis.CurrentCell = Nothing
        cell.Style.BackColor = Color.White
        ' Highlights the same column in the next row as the next entry point; nextRowIndex must be
        ' a valid row index or this line throws.
        DGIntevalosNiveis.Rows(nextRowIndex).Cells(colIndex).Style.BackColor = Color.FromArgb(192, 192, 255)
        ' Marks the form as having unsaved changes.
        dirtyWarning.IsInEditMode = True
    End Sub
    Private Sub LimpaCoresColuna(coluna As Integer)
        For Each row As DataGridViewRow In DGIntevalosNiveis.Rows
            row.Cells(coluna).Style.BackColor = Color.White
        Next
    End Sub

    Private Function GamasRepetidas() As List(Of String)
        Dim mensagens As List(Of String) = New List(Of String)

        ' Each level becomes an (Inicio, Fim) pair; any intersection among them yields one
        ' message.
        If CriteriosDeAvaliacao.Models.GamasDeNiveis.Intersetam(Niveis.Niveis.Select(Function(x) Tuple.Create(x.Inicio, x.Fim))) Then
            mensagens.Add("Os intervalos das menções não se podem intersetar.")
        End If
        Return mensagens
    End Function
    Private Function IntervalosVazios() As List(Of String)
        Dim mensagens As List(Of String) = New List(Of String)
        ' One message covers any number of levels with a blank start or end.
        If (From x As CorrespondenciaNiveisBasico.Nivel In Niveis.Niveis Where x.Inicio.Trim = "" OrElse x.Fim.Trim = "").Count > 0 Then
            mensagens.Add("-Intervalos vazios")
        End If
        Return mensagens
    End Function

    Private Sub JDefinirIntervalos_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Ties the dirty warning to the save button and to the form's controls.
        dirtyWarning.SetWarningControl(Me.btnGravar)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
