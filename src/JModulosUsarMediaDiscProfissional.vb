' Shows a grid of a discipline's modules so the user can tick which ones count toward the
' discipline average, then saves those choices. PopulateForm fills the grid from the given list
' and stores each module object in its row's Tag. BtGravar_Click reads the ticks back into those
' objects and sends them to the module service. The form's Load handler links the grid and the
' save button to the dirty-state warning.
Imports System.Collections.Generic
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs
Imports System.Drawing

Public Class JModulosUsarMediaDiscProfissional
    Inherits FormBase

    Private sModulo As New ModuloServiceNew
    Private dirtyWarning As New WarningOnDirty
    Private _ListaDistribMod As New List(Of DTOModulosDisciplina)
    Private _NomeDisciplina As String = ""
    Private _FKDisciplina As Integer = 0

    ''' <summary>
    ''' Call this before the user edits. Dirty warnings stay off while rows are added, so filling
    ''' the grid does not count as a user change. They are turned back on at the end.
    ''' </summary>
    Public Sub PopulateForm(AnoLetivoTurma1 As Integer, FKDisciplina As Integer, ListaDistribMod As List(Of DTOModulosDisciplina), NomeDisciplina As String)
        _ListaDistribMod = ListaDistribMod
        _NomeDisciplina = NomeDisciplina
        _FKDisciplina = FKDisciplina

        DGRegistoModulos.Clear()
        Me.Cursor = Cursors.WaitCursor
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.Text = "MÓDULOS QUE CONTRIBUEM PARA A MÉDIA - " & _NomeDisciplina

        Dim cornormal As Color = Color.FromArgb(240, 240, 240)

        Dim LegendaMensagem = "De acordo com os princípios enunciados no DL 55/2018, na Portaria 235-A/2018 e na orientação 1/2023 (de abril), da ANQEP."
        LegendaMensagem += vbCrLf & "Para apurar a média de PLNM apenas serão considerados os módulos assinalados na coluna 'Contribui para média'."
        lblLegenda.Text = LegendaMensagem

        For Each row In _ListaDistribMod
            DGRegistoModulos.Rows.Add(row.Codigo, row.Designacao, row._UsarParaMediaDisciplina)
            ' The save handler reads the module object back from the row's Tag, so every row must
            ' get one here.
            DGRegistoModulos.Rows(DGRegistoModulos.Rows.Count - 1).Tag = row
            DGRegistoModulos.RowsDefaultCellStyle.WrapMode = DataGridViewTriState.True
            DGRegistoModulos.AutoResizeRows()
        Next

        ' Editing is locked when the year is 2023 or later and E_INOVAR() is false. For example,
        ' 2022 stays editable, while 2023 is locked for a user without E_INOVAR. Hiding BtGravar
        ' removes the only save path.
        If AnoLetivoTurma1 >= 2023 AndAlso Not SessionHelper.GetFromSession.User.E_INOVAR() Then
            dgtChkMedia.ReadOnly = True
            lblLegendaBloqueio.Text = "Alteração apenas disponível para cursos iniciados antes de 2023/24"
            lblLegendaBloqueio.Visible = True
            BtGravar.Visible = False
        End If

        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub DGRegistoModulos_CellBeginEdit(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGRegistoModulos.CellBeginEdit

    End Sub


#Region "Botões Inserir e Sair"

    ''' <summary>
    ''' BOTÃO GRAVAR
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtGravar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor

        Dim ListaDistribModUpdated As New List(Of DTOModulosDisciplina)
        For Each row As DataGridViewRow In DGRegistoModulos.Rows
            Dim distribMod = CType(row.Tag, DTOModulosDisciplina)
            ' The tick value is written straight into the object held in the row's Tag.
            distribMod._UsarParaMediaDisciplina = CType(row.Cells(dgtChkMedia.Name).Value, Boolean)
            ListaDistribModUpdated.Add(distribMod)
        Next

        Dim loggedUserIP = ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP
        ' Both the configured IP-logging setting and the caller's IP are passed along with the
        ' updated list.
        sModulo.SaveModulosUsarParaMediaDiciplina(ListaDistribModUpdated, loggedUserIP, Me.GetCallerIP())

        Me.Cursor = Cursors.Default
        Me.Close()
        Me.Dispose()
    End Sub


#End Region

    Private Sub JModulosConcluidos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The save button is registered as the warning control, and edits in the grid mark the
        ' form dirty.
        dirtyWarning.SetWarningControl(Me.BtGravar, True)

        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me.DGRegistoModulos})
    End Sub

End Class
