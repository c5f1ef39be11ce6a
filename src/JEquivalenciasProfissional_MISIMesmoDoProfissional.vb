''' <summary>
''' Lets the user map each discipline to a MISI discipline code and an optional parameter, then
''' saves the whole mapping. PopulateForm must run before the form is shown. It first builds the
''' MISI code table, which feeds both the grid's combo column and the search dialog. It then fills
''' the grid from ListaDisciplinasEquiv, or from the service's full table when
''' MostraTodasAsDisciplinas is True. Each grid row keeps its source DTO in Tag, so saving can
''' rebuild DTOs from the edited cells and write them through ServicoMISI before the form closes.
''' </summary>
Public Class JEquivalenciasProfissional_MISIMesmoDoProfissional
    Inherits InovarMais.Core.Web.FormBase

    Dim ServicoMISI As New InovarProfissionalDAL.DAL.MISIService
    Dim dirtyWarning As New WarningOnDirty

    '' listas de trabalho
    Dim _listaCodDisciplinas As New System.Collections.Generic.List(Of String)

    '' Datatables de trabalho
    Dim _dtDisciplinasMISI As New DataTable

    Private _iconPesquisar As Gizmox.WebGUI.Common.Resources.AssemblyResourceHandle = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.view_16x16)

    <System.ComponentModel.Browsable(False)> _
    Public Property MostraTodasAsDisciplinas() As Boolean

    <System.ComponentModel.Browsable(False)> _
    Public Property ListaDisciplinasEquiv() As System.Collections.Generic.List(Of InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI)

#Region "PreencheTabela"
    Private Sub PreencheComboDisciplinasMISI()
        _dtDisciplinasMISI = New DataTable
        _dtDisciplinasMISI.Columns.Add("CodME", GetType(String))
        _dtDisciplinasMISI.Columns.Add("Disciplina", GetType(String))

        ' Placeholder row for "no code". Rows whose code is not in the service list fall back to
        ' this value.
        _dtDisciplinasMISI.Rows.Add(0, "--")
        For Each dis In ServicoMISI.DaListaDisciplinasProfissionaisMISI
            ' The display text appends the code, for example "Name (22101)", so both the
            ' autocomplete and the search can match on the code.
            _dtDisciplinasMISI.Rows.Add(dis.Cod_ME, dis.Nome_Disciplina & " (" & dis.Cod_ME & ")")
            _listaCodDisciplinas.Add(dis.Cod_ME)
        Next
        _dtDisciplinasMISI.AcceptChanges()
        Gui.FillCombo(dgcmbDisciplinasMISI, _dtDisciplinasMISI, "Disciplina", "CodME")
        dgcmbDisciplinasMISI.DropDownWidth = 400
    End Sub

    Private Sub DGEquivalenciasMISI_CellDoubleClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGEquivalenciasMISI.CellDoubleClick
        If DGEquivalenciasMISI.CurrentRow IsNot Nothing AndAlso e.ColumnIndex = dgtParametro.Index Then
            Dim DtoEquivMISI As InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI = _
                DirectCast(DGEquivalenciasMISI.CurrentRow.Tag, InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI)

            ' Only code 22101 opens the parameter dialog, and it checks the DTO's original Cod_ME,
            ' not the code currently chosen in the combo.
            If DtoEquivMISI.Cod_ME = "22101" Then
                Dim x As New JParametroMISIPorAlunoProfissional
                AddHandler x.Gravou, AddressOf RefrescaParametro
                x.PopulateForm(DtoEquivMISI.Nome_Disciplina, DtoEquivMISI.PK_Disciplina, DtoEquivMISI.Parametro_DisciplinaMISI)
                x.ShowDialog()
            End If
        End If
    End Sub
    Private Sub RefrescaParametro(Parametro As String)
        ' Writes to CurrentRow, so it relies on the current row still being the one that was
        ' double-clicked.
        Me.DGEquivalenciasMISI.CurrentRow.Cells(Me.dgtParametro.Name).Value = Parametro
        Me.DGEquivalenciasMISI.Update()
    End Sub

    Private Sub DGEquivalenciasMISI_EditingControlShowing(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGEquivalenciasMISI.EditingControlShowing
        If TypeOf e.Control Is Gizmox.WebGUI.Forms.DataGridViewComboBoxEditingControl Then
            Dim cb As Gizmox.WebGUI.Forms.ComboBox = CType(e.Control, Gizmox.WebGUI.Forms.ComboBox)
            ' DropDown style with Suggest lets the user type part of a name or code to narrow the
            ' list.
            cb.DropDownStyle = Gizmox.WebGUI.Forms.ComboBoxStyle.DropDown
            cb.AutoCompleteSource = Gizmox.WebGUI.Forms.AutoCompleteSource.ListItems
            cb.AutoCompleteMode = Gizmox.WebGUI.Forms.AutoCompleteMode.Suggest
        End If
    End Sub

    Private Sub PreencheTabela()
        If MostraTodasAsDisciplinas = True Then
            ListaDisciplinasEquiv = ServicoMISI.DaTabelaEquivalenciaDisciplinasMISI
        End If

        For Each Eqv In ListaDisciplinasEquiv
            ' A code missing from the combo data becomes "0". For example, "99999" shows as "--",
            ' which keeps every cell value inside the combo's data source.
            Dim countDisciplinaPorDefeito As String = If(Me._listaCodDisciplinas.Contains(Eqv.Cod_ME) = True, Eqv.Cod_ME, "0")
            DGEquivalenciasMISI.Rows.Add(Eqv.Nome_Disciplina, countDisciplinaPorDefeito, _iconPesquisar, Eqv.Parametro_DisciplinaMISI)
            ' The DTO kept here lets the save step recover PK_Disciplina and _PassouAPoderMexer,
            ' which the grid does not show.
            DGEquivalenciasMISI.LastRow.Tag = Eqv
        Next
        DGEquivalenciasMISI.RowsDefaultCellStyle.WrapMode = Gizmox.WebGUI.Forms.DataGridViewTriState.[True]
        DGEquivalenciasMISI.AutoResizeRows()
    End Sub
#End Region

    Public Sub PopulateForm()
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor
        ' Warnings stay off while the grid is filled in code, so loading does not count as a user
        ' edit.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        PreencheComboDisciplinasMISI()
        PreencheTabela()

        dirtyWarning.SetWarningsToEnableTo(True)
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
    End Sub

    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.WaitCursor

        Dim NovaListaEquiv As New System.Collections.Generic.List(Of InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI)
        
        For Each Row As Gizmox.WebGUI.Forms.DataGridViewRow In Me.DGEquivalenciasMISI.Rows
            Dim OldEq As InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI = _
                DirectCast(Row.Tag, InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI)

            ' The "0" placeholder saves as code 0.
            Dim CodDisciplinaMISI As Integer = CInt(Row.Cells(Me.dgcmbDisciplinasMISI.Index).Value)
            Dim Parametro As String = CStr(Row.Cells(Me.dgtParametro.Index).Value)


            ' The name is passed as "". Only the key, the chosen code, the parameter and the flag
            ' come from the row.
            NovaListaEquiv.Add(New InovarProfissionalDAL.DALDTOs.DTOEquivalenciaDisciplinasMISI(OldEq.PK_Disciplina, "", CodDisciplinaMISI, Parametro, OldEq._PassouAPoderMexer))
        Next

        Dim User As String = ApplicationHelper.GetFromApplication.Config_profissional.LogUtilizadorIP
        ServicoMISI.GravaEquivalenciaDisciplinasMISI(NovaListaEquiv, User)

        Me.Cursor = Gizmox.WebGUI.Forms.Cursors.Default
        Me.Dispose()
        Me.Close()
    End Sub


    Private Sub BtFechar_Click(sender As Object, e As EventArgs)
        Me.Dispose()
        Me.Close()
    End Sub

    Private Sub DGEquivalenciasMISI_CellBeginEdit(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGEquivalenciasMISI.CellBeginEdit

    End Sub

    Private Sub DGEquivalenciasMISI_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGEquivalenciasMISI.CellClick
        ' RowIndex >= 0 skips header clicks. Only the search-icon column opens the dialog.
        If DGEquivalenciasMISI.CurrentRow IsNot Nothing AndAlso e.RowIndex >= 0 AndAlso e.ColumnIndex = colPesquisaDisciplinaMISI.Index Then
            ' The value picked in the search dialog is the CodME of the chosen row, and it is
            ' written into that row's combo cell.
            Dim Pesquisar As New JPesquisar With {
                                         .OnSelectedValueChanged = Sub(x) DGEquivalenciasMISI.Item(dgcmbDisciplinasMISI.Index, e.RowIndex).Value = x
                }
            Pesquisar.Populate(_dtDisciplinasMISI, "Pesquisar (Código MISI, Disciplina)")
            Pesquisar.ShowDialog()
        End If
    End Sub



    Private Sub JEquivalenciasProfissional_MISI_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' btGravar is registered as the dirty-warning control, and the form's controls are hooked
        ' so edits trigger it.
        dirtyWarning.SetWarningControl(btGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
