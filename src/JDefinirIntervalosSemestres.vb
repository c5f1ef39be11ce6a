Imports InovarServices

Public Class JDefinirIntervalosSemestres
    ''' <summary>
    ''' Loaded by PopulateForm, changed through the row Tags by AtualizaValor, then checked and
    ''' saved by btnGravar_Click, so PopulateForm must run before any click or save.
    ''' </summary>
    Private Niveis As InovarServices.Semestres.Criterios.CorrespondenciaNiveisBasico
    Private dirtyWarning As New WarningOnDirty

    ''' <summary>
    ''' Rebuilds the grid from scratch, one row per level in the order the service returns them,
    ''' replacing any earlier rows and the earlier Niveis object.
    ''' </summary>
    Public Sub PopulateForm(ByVal idCurriculo As Integer, anoLetivo As Integer)
        ' Warnings stay off while the grid is filled so loading does not mark the form dirty.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        Niveis = InovarServices.Semestres.Criterios.CorrespondenciaNiveisBasico.Get(idCurriculo, anoLetivo)

        DGIntevalosNiveis.Rows.Clear()
        For Each nivel In Niveis.Niveis
            DGIntevalosNiveis.Rows.Add(nivel.Nivel, _
                                       nivel.Inicio, _
                                       nivel.Fim)
            ' Each row keeps its Nivel in Tag so AtualizaValor can write edits back into the
            ' object that Save receives.
            DGIntevalosNiveis.LastRow.Tag = nivel
        Next

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    ''' <summary>
    ''' Both checks always run, so the message lists every problem at once; any message stops the
    ''' save and leaves the form open with its edits.
    ''' </summary>
    Private Sub btnGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGravar.Click
        Dim wl As New List(Of String)
        wl.AddRange(GamasRepetidas())
        wl.AddRange(IntervalosVazios())

        If wl.Count > 0 Then
            MyMsg.W("Para poder aplicar a configuração, verifique e corrija as situações seguintes:" & vbCrLf & String.Join(vbCrLf, wl)) : Exit Sub
        End If

        ' Only reached when both checks return nothing; the form closes and is disposed right
        ' after saving.
        InovarServices.Semestres.Criterios.CorrespondenciaNiveisBasico.Save(Niveis)
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub DGIntevalosNiveis_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGIntevalosNiveis.CellClick
        If DGIntevalosNiveis.SkipCellClick(e) Then Return

        ' Only the start and end columns open the editor; clicks on the level column do nothing.
        If {dgtInicio.Index, dgtFim.Index}.Contains(e.ColumnIndex) Then
            Using jInserirIntervalo As New JInserirPesosDecimaisSemestres
                jInserirIntervalo.SetAlfanumeric()
                jInserirIntervalo.SetDecimal()
                ' The column and row are passed in so the dialog can hand them back through
                ' InserirIntervalo to AtualizaValor.
                jInserirIntervalo.PopulateForm(e.ColumnIndex, e.RowIndex, 5)
                ' The handlers are attached to this dialog instance only, which is disposed when
                ' the Using block ends.
                AddHandler jInserirIntervalo.InserirIntervalo, AddressOf AtualizaValor
                AddHandler jInserirIntervalo.RemoveCores, AddressOf LimpaCoresColuna

                jInserirIntervalo.Text = "CONFIGURAR INTERVALOS"
                jInserirIntervalo.SetLabelText("Prima Enter depois de inserir cada valor.")

                jInserirIntervalo.ShowDialog()
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Runs once for each value entered in the dialog; colIndex decides whether Inicio or Fim
    ''' changes.
    ''' </summary>
    Private Sub AtualizaValor(ByVal colIndex As Integer, ByVal rowIndex As Integer, ByVal valor As String, ByVal nextRowIndex As Integer)
        ' CDbl runs first, so text that is not a number fails here before the level or the grid is
        ' touched.
        Dim v = CDbl(valor)
        Dim row = DGIntevalosNiveis.Rows(rowIndex)
        Dim cell = row.Cells(colIndex)
        ' Rows added by PopulateForm always carry a Nivel in Tag, so the cast finds the object
        ' that Save receives.
        Dim nivel As InovarServices.Semestres.Criterios.CorrespondenciaNiveisBasico.Nivel = TryCast(row.Tag, InovarServices.Semestres.Criterios.CorrespondenciaNiveisBasico.Nivel)

        ' The level stores the CDbl/CStr round trip, so "05" is kept as "5" while the grid shows
        ' the typed text.
        If colIndex = dgtInicio.Index Then nivel.Inicio = CStr(CDbl(valor))
        If colIndex = dgtFim.Index Then nivel.Fim = CStr(CDbl(valor))

        DGIntevalosNiveis.Rows(rowIndex).Cells(colIndex).Value = valor
        DGIntevalosNiveis.CurrentCell = Nothing

        cell.Style.BackColor = Drawing.Color.White

        ' Highlights this column in row nextRowIndex; LimpaCoresColuna sets the column back to
        ' white.
        DGIntevalosNiveis.Rows(nextRowIndex).Cells(colIndex).Style.BackColor = Drawing.Color.FromArgb(192, 192, 255)
        ' Marks the form dirty so the warning tied to btnGravar applies.
        dirtyWarning.IsInEditMode = True
    End Sub

    ''' <summary>
    ''' Handler for the dialog's RemoveCores event; only the given column is reset, in every row.
    ''' </summary>
    Private Sub LimpaCoresColuna(ByVal coluna As Integer)
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In DGIntevalosNiveis.Rows
            row.Cells(coluna).Style.BackColor = Drawing.Color.White
        Next
    End Sub

    ''' <summary>
    ''' Gives at most one message however many levels are empty; for example, Inicio "  " with Fim
    ''' "10" is already enough.
    ''' </summary>
    Private Function IntervalosVazios() As List(Of String)
        Dim wl As New List(Of String)

        ' Null and whitespace-only values both count as empty.
        If Niveis.Niveis.Where(Function(x) x.Inicio.UnNullifyString.Trim = "" OrElse x.Fim.UnNullifyString.Trim = "").Count > 0 Then
            wl.Add("-Intervalos vazios")
        End If

        Return wl
    End Function

    Private Function GamasRepetidas() As List(Of String)
        Dim wl As New List(Of String)

        ' All start and end pairs go as text to GamasDeNiveis.Intersetam, which alone decides
        ' whether the ranges overlap.
        If CriteriosDeAvaliacao.Models.GamasDeNiveis.Intersetam(Niveis.Niveis.Select(Function(x) Tuple.Create(x.Inicio, x.Fim))) Then
            wl.Add("Os intervalos das menções não se podem intersetar.")
        End If

        Return wl
    End Function


    Private Sub JDefinirIntervalos_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Runs on Load, so the dirty warning is tied to btnGravar and the whole form before the
        ' user can edit anything.
        dirtyWarning.SetWarningControl(btnGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Gizmox.WebGUI.Forms.Control() {Me})
    End Sub

End Class
