' Edits the category and subcategory of one curriculum matrix entry. The caller sets
' _PK_MatrizCurricular and then calls PopulateForm, which loads the entry and fills the category
' combo from the course's category-to-subcategory map. It preselects the stored values while the
' inicio flag keeps the change handler quiet. After that, each new category choice refills the
' subcategory combo from the same map, and saving sends the displayed texts of both selections to
' the service, runs the optional callback and closes the form.
Imports InovarDal.DALENSINOBASICO
Imports InovarServices.EnsinoBasico
Imports InovarMais.Core.Web
Imports InovarMais.Core.Extensions
Imports Gizmox.WebGUI.Forms

Public Class JEditaCategoriaSubCategoria

#Region "ATRIBUTOS"

    ''' <summary>
    ''' True until PopulateForm finishes, so selections made while filling the combos do not trigger
    ''' a subcategory refill.
    ''' </summary>
    Private inicio As Boolean = True
    Private pkMatrizCurricular As Integer

    Private dirtyWarning As New WarningOnDirty
    Private _onCloseAction As Action

    ''' <summary>
    ''' Course code used as the lookup key for the category map; set in PopulateForm before either
    ''' combo is filled.
    ''' </summary>
    Private codigoInternoCurso As Integer

#End Region

#Region "PROPRIEDADES"

    Public WriteOnly Property _PK_MatrizCurricular As Integer
        Set(value As Integer)
            pkMatrizCurricular = value
        End Set
    End Property

#End Region

#Region "METODOS PÚBLICOS"

    Public Sub PopulateForm(disciplina As String, Optional onCloseAction As Action = Nothing)
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()
        ' Seeds the last-handled category value with -2, the same value GetIdForComponente returns
        ' when no description matches.
        Me.cmbCategoria.Tag = -2
        lblDisciplina.Text = disciplina
        _onCloseAction = onCloseAction

        Dim matrizCurricular As MatrizCurricular = New CurriculosServiceNovoLayout().DaMatrizCurricular(pkMatrizCurricular)
        codigoInternoCurso = CurriculosService.GetCodigoInternoCurso(matrizCurricular.Fk_Curso)

        PreencheCategoria()
        ' The stored category is a description text, so it is mapped back to its enum value to
        ' select the row by key.
        cmbCategoria.SelectedValue = GetIdForComponente(matrizCurricular.Categoria)

        PreencheSubCategoria()
        cmbSubCategoria.SelectedItem = matrizCurricular.SubCategoria

        inicio = False
        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

#End Region

#Region "METODOS PRIVADOS"

    Private Sub PreencheCategoria()
        Dim dt As New DataTable
        dt.Columns.Add("key", GetType(Integer))
        dt.Columns.Add("value", GetType(String))
        dt.AcceptChanges()

        ' Blank first row lets the user pick no category; its key -1 is not in the map, so the
        ' subcategory list stays empty.
        dt.Rows.Add(-1, "")

        ' Every category from the map except LeiturasCurtas, keyed by enum value and shown by its
        ' description.
        For Each keyvaluepair In (New CurriculosServiceNovoLayout().DaListaCategoriasESubCategoriasCEF(codigoInternoCurso).Where(Function(x) x.Key <> ComponenteCEF.LeiturasCurtas))
            dt.Rows.Add(keyvaluepair.Key, keyvaluepair.Key.GetDescription)
        Next
        dt.AcceptChanges()

        cmbCategoria.DataSource = dt.DefaultView
        cmbCategoria.ValueMember = "key"
        cmbCategoria.DisplayMember = "value"
    End Sub

    Private Sub PreencheSubCategoria()
        cmbSubCategoria.Items.Clear()
        Dim categoriaComSubCategorias = (New CurriculosServiceNovoLayout().DaListaCategoriasESubCategoriasCEF(codigoInternoCurso))
        Dim lista As New List(Of String)
        ' Categories without an entry, such as the blank row, leave the list empty and the
        ' selection cleared.
        If categoriaComSubCategorias.ContainsKey(cmbCategoria.SelectedValue) Then
            lista = categoriaComSubCategorias(cmbCategoria.SelectedValue)
        End If

        For Each subcategoria In lista
            cmbSubCategoria.Items.Add(subcategoria)
        Next

        If cmbSubCategoria.Items.Count = 0 Then
            cmbSubCategoria.SelectedItem = Nothing
        Else
            cmbSubCategoria.SelectedIndex = 0
        End If
    End Sub

    Private Sub cmbCategoria_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbCategoria.SelectedValueChanged
        ' Tag keeps the last value handled here, so a repeated notification for the same category
        ' does not rebuild the list and reset the subcategory choice.
        If cmbCategoria.SelectedItem IsNot Nothing AndAlso IsNumeric(cmbCategoria.SelectedValue) AndAlso Not inicio AndAlso Not cmbCategoria.SelectedValue = cmbCategoria.Tag Then
            PreencheSubCategoria()
            cmbCategoria.Tag = cmbCategoria.SelectedValue
        End If
    End Sub

    Private Sub JEditaCategoriaSubCategoria_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Cursor = Cursors.WaitCursor

        Dim txtCategoria = ""
        Dim txtSubCategoria = ""

        If cmbCategoria.SelectedItem IsNot Nothing Then
            ' The description text, not the key, is saved; the blank row yields an empty string.
            txtCategoria = cmbCategoria.GetItemText(cmbCategoria.SelectedItem)
        End If
        If cmbSubCategoria.SelectedItem IsNot Nothing Then
            txtSubCategoria = cmbSubCategoria.GetItemText(cmbSubCategoria.SelectedItem)
        End If

        Dim service As CurriculosService = New CurriculosServiceNovoLayout
        service.GravaCategoriaESubCategoria(pkMatrizCurricular, txtCategoria, txtSubCategoria, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))

        Cursor = Cursors.Default

        ' Runs before closing so the caller can refresh its view.
        If _onCloseAction IsNot Nothing Then
            _onCloseAction.Invoke()
        End If

        Me.Close()
        Me.Dispose()
    End Sub

    Private Function GetIdForComponente(description As String) As Integer
        For Each repp In [Enum].GetValues(GetType(ComponenteCEF))
            Dim rep = CType(repp, ComponenteCEF)

            If rep.GetDescription = description Then
                Return CType(rep, Integer)
            End If
        Next

        Return -2
    End Function

    Private Sub JEditaCategoriaSubCategoria_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Registers the save button and the form's controls with the dirty-state warning once the
        ' form loads.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
#End Region

End Class
