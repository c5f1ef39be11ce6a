' Lists a discipline's modules in a grid whose boolean column marks which carry an extension, lets
' the user set a starting school year and saves the checked modules through the module service.
' The parameterized PopulateForm loads the module list and applies write permission, then calls
' the parameterless overload, which rebuilds the grid from that list. Each row's Tag holds its
' DTO, which the save handler collects for checked rows. Dirty-warning tracking is switched off
' while the grid fills and back on afterwards, so loading does not mark the form dirty.
Imports Gizmox.WebGUI.Forms
Imports System.Collections.Generic
Imports InovarServices
Imports InovarMais.Core
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL.DALDTOs
Imports InovarProfissionalDAL
Public Class JModulosExtensao
    Inherits FormBase

    Private sModulo As New DAL.ModuloServiceNew
    ''' <summary>
    ''' Assigned only by the parameterized PopulateForm; the parameterless overload iterates it, so
    ''' it must not run first.
    ''' </summary>
    Private _Detalhe As List(Of DTOModuloExtensao)
    Private dirtyWarning As New WarningOnDirty

    Private _FKDisciplina As Integer = 0

    Public Overloads Sub PopulateForm(FKDisciplina As Integer, confP As AcessoMenusAlunos.ConfiguracaoDeAcesso, LpksModulosDaDisciplina As List(Of Integer))
        _FKDisciplina = FKDisciplina
        Dim InstanceID As Integer = FKDisciplina
        _Detalhe = sModulo.GetModulosExtensoes(ApplicationHelper.GetFromApplication.Escola.ID, InstanceID, LpksModulosDaDisciplina)
        BtGravar.Visible = confP.Gravar
        DGRegistoModulos.ReadOnly = Not confP.Gravar

        PopulateForm()
    End Sub

    Public Overloads Sub PopulateForm()
        DGRegistoModulos.Clear()
        Dim ANoInicio = 0
        Me.Cursor = Cursors.WaitCursor
        dirtyWarning.SetWarningsToEnableTo(False)
        ' Set Initial Button, Form and original Warning template.   
        dirtyWarning.SetOriginalWarningControlTemplate()
        ' Only allow numbers


        txtAnoInicio.Validator = Utils.PositiveInteger

        Me.Text = "MÓDULOS COM EXTENSÕES - Física, Química e Física e Química "


        For Each vLD In _Detalhe
            ' A nonzero extension key means the module already has a stored extension, so its
            ' checkbox starts checked.
            Dim Esta As Boolean = vLD._PKModuloExtensao <> 0
            ' Add a row to the DataGridView
            Me.DGRegistoModulos.Rows.Add(vLD._CodigoModulo, vLD._NomeModulo, Esta)

            ' Keeps the DTO on the row so the save handler can collect it directly.
            DGRegistoModulos.LastRow.Tag = vLD
            DGRegistoModulos.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.[True]
            DGRegistoModulos.AutoResizeRows()
            ' Keeps the highest start year found across all modules.
            If vLD._AnoLetivoInicio > ANoInicio Then
                ANoInicio = vLD._AnoLetivoInicio
            End If

        Next
        ' With an empty list or no stored years, 2017 is shown; for example, a maximum of 2019
        ' shows 2019 and the label below becomes "/ 2022".
        txtAnoInicio.Text = If(ANoInicio = 0, 2017, ANoInicio)
        lblTrienio.Text = "/ " + CType(CType(txtAnoInicio.Text, Integer) + 3, String)
        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DGRegistoModulos_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DGRegistoModulos.CellBeginEdit

    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor
        'Grava ano de inicio
        If Trim(txtAnoInicio.Text) = "" Then
            Me.Cursor = Cursors.Default
            MyMsg.W("Ano inválido")
            Return
        End If
        If Not IsNumeric(txtAnoInicio.Text) Then
            Me.Cursor = Cursors.Default
            MyMsg.W("Ano inválido")
            Return
        End If
        ' The blank and IsNumeric checks above make this implicit conversion reachable only with
        ' numeric text.
        Dim pAnoInicio As Integer = txtAnoInicio.Text
        ' 2017 is the lowest accepted year, the same value PopulateForm uses as its default.
        If pAnoInicio < 2017 Then
            Me.Cursor = Cursors.Default
            MyMsg.W("Ano inválido (só é aplicável a partir de 2017)")
            Return
        End If


        Dim lista As New List(Of DTOModuloExtensao)
        For Each forEachRow As DataGridViewRow In DGRegistoModulos.Rows
            ' Only rows whose extension checkbox is ticked go into the saved list.
            If CType(forEachRow.Cells(dgcmbExtensao.Name).Value, Boolean) Then
                Dim lDTO As DTOModuloExtensao
                lDTO = CType(forEachRow.Tag, DTOModuloExtensao)
                lista.Add(lDTO)
            End If
        Next

        sModulo.SaveModulosExtensao(ApplicationHelper.GetFromApplication.Escola.ID, _FKDisciplina, pAnoInicio, lista, ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP)

        Me.Cursor = Cursors.Default
        ' The form closes once the save call returns.
        Me.Close()
        Me.Dispose()

    End Sub

    Private Sub JDisciplina_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' BtGravar reflects the dirty state, and edits in the grid are what make the form dirty.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {DGRegistoModulos})

    End Sub

    Private Sub txtAnoInicio_EnterKeyDown(objSender As Object, objArgs As KeyEventArgs) Handles txtAnoInicio.EnterKeyDown
        ' The label is cleared first, so blank, non-numeric or pre-2017 text leaves it empty.
        lblTrienio.Text = ""
        If Trim(txtAnoInicio.Text) <> "" Then
            If IsNumeric(txtAnoInicio.Text) Then
                Dim anoInicio As Integer = txtAnoInicio.Text
                If anoInicio >= 2017 Then
                    lblTrienio.Text = "/ " + CType(anoInicio + 3, String)
                End If
            End If
        End If

    End Sub

    Private Sub chkTodos_CheckedChanged(sender As Object, e As EventArgs) Handles chkTodos.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        For Each forEachRow As DataGridViewRow In DGRegistoModulos.Rows
            ' Every row's checkbox is set to match chkTodos, in both directions.
            forEachRow.Cells(dgcmbExtensao.Name).Value = chkTodos.Checked
        Next

        Me.Cursor = Cursors.Default
    End Sub


End Class
