' Lists the modules of one subject, spread over up to three class groups, with a completion date
' for each, and saves the dates the user enters. PopulateForm must run first: it stores the class,
' subject and component keys in fields and builds one grid row per DTO. Each row is tagged with
' its DTO, and its date is pre-filled from the service. CellValidated turns typed digits into
' dash-separated dates. BtGravar_Click reads every row back, keeps the rows whose dashed text
' parses as a date, and sends them to the service keyed by curricular module before closing the
' form.
Imports System.Collections.Generic
Imports System.Linq
Imports Gizmox.WebGUI.Forms
Imports InovarProfissionalDAL.DALDTOs
Imports InovarProfissionalDAL.DAL

Public Class JModulosConcluidosProfissional

#Region "Private Members"

    ''' <summary>
    ''' One service instance serves both the read in PopulateForm and the save in BtGravar_Click.
    ''' </summary>
    Dim sModulo As New ModuloServiceNew
    Private dirtyWarning As New WarningOnDirty
    Dim _ListaDistribMod As New List(Of DTOModulosDisciplina)
    ''' <summary>
    ''' Class group keys for up to three years, set only by PopulateForm and passed unchanged to
    ''' both service calls.
    ''' </summary>
    Dim _FKTurma1 As Integer = 0
    Dim _FKTurma2 As Integer = 0
    Dim _FKTurma3 As Integer = 0
    Dim _IDDisciplina As Integer = 0
    Dim _NomeDisciplina As String = ""
    Dim _FKComponenteFormacao As Integer = 0
    Dim _FKDisciplina As Integer = 0

#End Region

#Region "Public Methods"

    Public Sub PopulateForm(ByVal FKTurma1 As Integer, ByVal FKTurma2 As Integer, ByVal FKTurma3 As Integer, ByVal IDDisciplina As Integer, ByVal FKComponenteFormacao As Integer, ByVal FKDisciplina As Integer, ByVal ListaDistribMod As List(Of DTOModulosDisciplina), ByVal NomeDisciplina As String)

        _FKTurma1 = FKTurma1
        _FKTurma2 = FKTurma2
        _FKTurma3 = FKTurma3
        _ListaDistribMod = ListaDistribMod
        _IDDisciplina = IDDisciplina
        _NomeDisciplina = NomeDisciplina
        _FKComponenteFormacao = FKComponenteFormacao
        _FKDisciplina = FKDisciplina

        DGRegistoModulos.Clear()

        Me.Cursor = Cursors.WaitCursor
        ' Dirty warnings are off while the grid is filled, so loading rows does not count as an
        ' edit, and they are turned back on after the loop.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.Text = "MÓDULOS/UFCD CONCLUÍDOS (para efeito de relatórios) - " + _NomeDisciplina

        Dim dRowsColor As Color = Drawing.Color.FromArgb(240, 240, 240)

        Dim legenda As String = "Neste menu poderá assinalar os módulos/ufcds que terminaram e em que nenhum aluno tenha sido aprovado."
        legenda &= vbCrLf & "Feita esta sinalização, o programa considera o módulo/ufcd por fazer, nos relatórios de módulos em atraso e pautas."

        lblLegenda.Text = legenda

        Dim i As Integer = 1
        ' Maps FK_ModuloCurricular to stored date text; modules without an entry get an empty date
        ' cell.
        Dim dic As Dictionary(Of Integer, String) = sModulo.GetModulosConcluidos(_FKTurma1, _FKTurma2, _FKTurma3, _FKDisciplina, _FKComponenteFormacao)
        For Each obj In _ListaDistribMod

            Dim dataconclusao As String = ""
            If dic.ContainsKey(obj.FK_ModuloCurricular) Then
                dataconclusao = dic(obj.FK_ModuloCurricular)
            End If

            DGRegistoModulos.Rows.Add(obj.Codigo, obj.Designacao, dataconclusao)
            ' Rows.Add appends, so the last row is the one just created, and the tag links it back
            ' to its DTO for saving.
            Dim row As DataGridViewRow = DGRegistoModulos.Rows(DGRegistoModulos.Rows.Count - 1)
            row.Tag = obj
            DGRegistoModulos.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' The counter starts at 1, so the second, fourth and later even rows get the light
            ' grey shading.
            If (i Mod 2 = 0) Then
                row.Cells(dgtNumero.Name).Style.BackColor = dRowsColor
                row.Cells(dgtModulo.Name).Style.BackColor = dRowsColor
                row.Cells(dgtDataConclusao.Name).Style.BackColor = dRowsColor
            End If

            ' Runs after the shading, so orange overrides grey on a matching row.
            If (_IDDisciplina = 578) AndAlso obj.Designacao.Contains("(2016/2017)") Then
                row.Cells(dgtNumero.Name).Style.BackColor = Drawing.Color.Orange
                row.Cells(dgtModulo.Name).Style.BackColor = Drawing.Color.Orange
                row.Cells(dgtDataConclusao.Name).Style.BackColor = Drawing.Color.Orange
            End If

            DGRegistoModulos.AutoResizeRows()

            i = i + 1
        Next

        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Cursors.Default
    End Sub

#End Region

#Region "Private Events"

    Private Sub DGRegistoModulos_CellBeginEdit(sender As System.Object, e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGRegistoModulos.CellBeginEdit

    End Sub

    Private Sub DGRegistoModulos_CellValidated(sender As System.Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGRegistoModulos.CellValidated
        ' Reacts only to data rows in the date column.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = Me.dgtDataConclusao.Index Then

            Dim dataActual As String = CStr(Me.DGRegistoModulos.Rows(e.RowIndex).Cells(e.ColumnIndex).FormattedValue)

            If Trim(dataActual) <> "" Then

                ' Text that already has a dash is left as typed.
                If dataActual.Contains("-") Then
                    Exit Sub
                End If

                If Len(dataActual) < 8 Then Exit Sub

                ' Takes the first two characters, characters 3–4 and the last four, e.g.
                ' "01092023" becomes "01-09-2023".
                Me.DGRegistoModulos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Strings.Left(dataActual, 2) + "-" + Mid(dataActual, 3, 2) + "-" + Strings.Right(dataActual, 4)
                Me.DGRegistoModulos.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.DimGray

            End If
        End If
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor

        Dim dicModulos As Dictionary(Of Integer, System.Tuple(Of Date, List(Of Integer))) = New Dictionary(Of Integer, System.Tuple(Of Date, List(Of Integer)))

        For Each linha As DataGridViewRow In Me.DGRegistoModulos.Rows

            Dim strDataConclusao As String = CStr(linha.Cells(dgtDataConclusao.Name).FormattedValue)

            If Trim(strDataConclusao) <> "" Then

                ' Dashless text that the validation step did not reformat, such as fewer than
                ' eight digits, is not saved.
                If Not strDataConclusao.Contains("-") Then
                    Continue For
                End If

                If Len(strDataConclusao) < 8 Then Continue For

                Dim dataFinal As String = strDataConclusao

                If IsDate(dataFinal) Then
                    Dim objModulo As DTOModulosDisciplina = linha.Tag

                    Dim idDistModulo1 As Integer = 0
                    Dim idDistModulo2 As Integer = 0
                    Dim idDistModulo3 As Integer = 0

                    ' A distribution key is kept only for years with hours above zero; the others
                    ' stay 0, e.g. Horas2Ano = 0 gives {PK1, 0, PK3}.
                    If objModulo.Horas1Ano > 0 Then
                        idDistModulo1 = objModulo.PK_DistribuicaoModulo1
                    End If
                    If objModulo.Horas2Ano > 0 Then
                        idDistModulo2 = objModulo.PK_DistribuicaoModulo2
                    End If
                    If objModulo.Horas3Ano > 0 Then
                        idDistModulo3 = objModulo.PK_DistribuicaoModulo3
                    End If

                    Dim tuplo As Tuple(Of DateTime, List(Of Integer)) = Tuple.Create(Utils.CDateMinha(dataFinal), {idDistModulo1, idDistModulo2, idDistModulo3}.ToList)

                    ' If two rows share a curricular module, the first valid row wins and later
                    ' ones are dropped.
                    If Not dicModulos.ContainsKey(objModulo.FK_ModuloCurricular) Then
                        dicModulos.Add(objModulo.FK_ModuloCurricular, tuplo)
                    End If

                End If

            End If
        Next

        Dim idEscola As Integer = ApplicationHelper.GetFromApplication.Escola.ID
        Dim LogUtilizadorIP As String = ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP

        ' The dictionary holds only rows with a valid dated entry; rows left blank are not in it.
        sModulo.SaveModulosConcluidos_V2(idEscola, _FKTurma1, _FKTurma2, _FKTurma3, _FKDisciplina, _FKComponenteFormacao, dicModulos, LogUtilizadorIP)

        Me.Cursor = Cursors.Default
        ' The form closes and disposes itself right after the save, with no confirmation shown.
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub JModulosConcluidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Links the save button and the grid to the dirty-warning helper once the form loads.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(DGRegistoModulos)
    End Sub

#End Region

End Class
