' Lets the user edit the start and end values of each qualitative level for a curriculum and
' school year, then checks and saves them. PopulateForm loads the levels and fills the grid,
' tagging each row with its level object so that dialog edits write straight back into it.
' Clicking a start or end cell opens a value-entry dialog whose events update the cell and level
' and move the highlight. Saving runs the overlap and empty checks on the shared level list and
' saves only when neither returns a message.
Imports InovarServices.Semestres.Criterios
Imports VB = Microsoft.VisualBasic
Imports GUIComum
Imports Gizmox.WebGUI.Forms

Public Class JDefinirIntervalosQualitativo : Inherits InovarMais.Core.Web.FormBase
    Private Niveis As CorrespondenciaNiveisQualitBasico
    Private dirtyWarning As New WarningOnDirty

    Public Sub PopulateForm(ByVal idCurriculo As Integer, ByVal anoLetivo As Integer)
        ' Warnings are off while rows are added, so filling the grid does not mark the form as
        ' changed.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Niveis = CorrespondenciaNiveisQualitBasico.Get(idCurriculo, anoLetivo)
        DGIntevalosNiveis.Rows.Clear()
        For Each item As CorrespondenciaNiveisQualitBasico.Nivel In Niveis.Niveis
            DGIntevalosNiveis.Rows.Add(item.Nivel, item.Inicio, item.Fim)
            ' The Tag holds the same Nivel instance found in Niveis, so AtualizaValor changes the
            ' list that Save later receives.
            DGIntevalosNiveis.LastRow.Tag = item
        Next
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub btnGravar_Click(sender As Object, e As EventArgs) Handles btnGravar.Click
        'validacoes
        Dim errors As New List(Of String)
        ' Each check returns its messages; an empty combined list lets the configuration be saved.
        errors.AddRange(GamasRepetidas)
        errors.AddRange(IntervalosVazios)
        If errors.Count > 0 Then
            MyMsg.W("Para poder aplicar a configuração, verifique e corrija as situações seguintes:" & Chr(13) & Chr(10) & String.Join(Chr(13) & Chr(10), errors))
            Exit Sub
        End If

        CorrespondenciaNiveisQualitBasico.Save(Niveis)
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Invocar o form para definiçao de intervalos
    ''' </summary>
    Private Sub DGIntevalosNiveis_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGIntevalosNiveis.CellClick
        If DGIntevalosNiveis.SkipCellClick(e) Then Exit Sub
        ' Only the start and end columns open the dialog; clicks on any other column are ignored.
        If Not ((New Integer() {Me.dgtInicio.Index, Me.dgtFim.Index}).Contains(e.ColumnIndex)) Then Exit Sub

        Using formInserirCriterios As New JInserirPesosDecimaisSemestres
            formInserirCriterios.SetAlfanumeric()
            formInserirCriterios.SetDecimal()

            formInserirCriterios.PopulateForm(e.ColumnIndex, e.RowIndex, DGIntevalosNiveis.Rows.Count)
            ' The handlers are attached to a dialog that the Using block disposes, so they last
            ' only for this one dialog.
            AddHandler formInserirCriterios.InserirIntervalo, AddressOf AtualizaValor
            AddHandler formInserirCriterios.RemoveCores, AddressOf LimpaCoresColuna
            formInserirCriterios.Text = "CONFIGURAR INTERVALOS"
            formInserirCriterios.SetLabelText("Prima Enter depois de inserir cada valor.")
            formInserirCriterios.ShowDialog()

        End Using
    End Sub

    Private Sub AtualizaValor(colIndex As Integer, rowIndex As Integer, valor As String, nextRowIndex As Integer)
        Dim decimals As Double = CDbl(valor)

        Dim row As DataGridViewRow = DGIntevalosNiveis.Rows(rowIndex)
        Dim cell As DataGridViewCell = row.Cells(colIndex)
        Dim linha As CorrespondenciaNiveisQualitBasico.Nivel = TryCast(row.Tag, CorrespondenciaNiveisQualitBasico.Nivel)
        ' Only the field matching the edited column changes on the level object, while the grid
        ' cell keeps the typed text.
        If colIndex = dgtInicio.Index Then linha.Inicio = CDbl(valor)
        If colIndex = dgtFim.Index Then linha.Fim = CDbl(valor)
        DGIntevalosNiveis.Rows(rowIndex).Cells(colIndex).Value = valor

        DGIntevalosNiveis.CurrentCell = Nothing
        ' The edited cell returns to white and the same column in the next row is tinted, marking
        ' where the next value goes.
        cell.Style.BackColor = Color.White : DGIntevalosNiveis.Rows(nextRowIndex).Cells(colIndex).Style.BackColor = Color.FromArgb(192, 192, 255)

        ' Flags unsaved changes for the dirty warning.
        Me.dirtyWarning.IsInEditMode = True
    End Sub

    Private Sub LimpaCoresColuna(coluna As Integer)
        ' Clears the highlight from the whole column when the dialog raises RemoveCores.
        For Each Linha As DataGridViewRow In DGIntevalosNiveis.Rows
            Linha.Cells(coluna).Style.BackColor = Color.White
        Next
    End Sub

    Private Function IntervalosVazios() As List(Of String)
        Dim errorMsg As New List(Of String)

        ' Counts levels whose start or end is blank after trimming; any number of them gives a
        ' single message.
        Dim repetidos As Integer = (From c In Niveis.Niveis
                                    Where c.Inicio.Trim = "" OrElse c.Fim.Trim = ""
                                   Select c).Count
        If repetidos > 0 Then
            errorMsg.Add("-Intervalos vazios")
        End If

        Return errorMsg
    End Function

    Private Function GamasRepetidas() As List(Of String)
        Dim errorMsg As New List(Of String)

        ' Each level becomes a (start, end) pair, and Intersetam decides whether any of the pairs
        ' overlap.
        If CriteriosDeAvaliacao.Models.GamasDeNiveis.Intersetam(Niveis.Niveis.Select(Function(x) Tuple.Create(x.Inicio, x.Fim))) Then
            errorMsg.Add("Os intervalos das menções não se podem intersetar.")
        End If

        Return errorMsg
    End Function

    Private Sub JDefinirIntervalos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Links btnGravar to the warning and watches the whole form for changes.
        Me.dirtyWarning.SetWarningControl(btnGravar, True)
        Me.dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})
    End Sub

End Class
