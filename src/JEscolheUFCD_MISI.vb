' Provides a dialog for picking one UFCD or UC record by code. PopulateForm must run first: it
' stores the confirm callback, the UC flag and the optional full-list callback, then sets the
' title and clears the form. A search loads matches through SeriacaoService and lists them without
' repeated names. Confirmar passes the selected item to the stored callback and then clears the
' form. In UC mode with a full-list callback, the search button closes the dialog and runs that
' callback instead of searching.
Imports InovarMais.Core.Web
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.Formacoes

Public Class JEscolheUFCD_MISI
    Inherits FormBase

#Region "Properties"
    Private _infoNotFound As String 

    Private _onConfirmarAction As Action(Of DTOUFCD)
    Private _isCursoComUC as Boolean
    private _onAbrirListaCompletaAction as Action
#End Region

#Region "Override Methods"


#End Region

#Region "Events Listener"

#Region "Botões Ecrã"
    Public Sub PopulateForm(ByVal onConfirmarAction As Action(Of DTOUFCD), Optional byval isCursoUC as Boolean = false , Optional onAbrirListaCompletaAction as Action = Nothing)
        _infoNotFound = "Não foi encontrado qualquer registo para o código inserido."
        _onConfirmarAction = onConfirmarAction
        _onAbrirListaCompletaAction = onAbrirListaCompletaAction
        _isCursoComUC = isCursoUC

        me.Text = If (_isCursoComUC , "SELECIONAR UC" , "SELECIONAR UFCD")
        ResetDados()
    End Sub

    Private Sub Pesquisar()

        Me.lbxResult.Items.Clear()

        Dim codigoPesq As String = txtPesquisa.Text
        ' Input that is empty or only spaces resets the form instead of querying.
        If String.IsNullOrEmpty(codigoPesq.Trim()) Then
            ResetDados()
            Exit Sub
        End If

        Dim result As List(Of DTOUFCD) = New SeriacaoService().LoadCursosUFCD(codigoPesq, _isCursoComUC)
        If result.Any() Then
            Dim listaNomes As List(Of String) = new List(Of String)
            For Each cursoAdd As DTOUFCD In result
                ' Names are compared upper-cased, so "Maths" and "MATHS" count as one, and only
                ' the first of them is listed.
                If listaNomes.Contains(cursoAdd.Nome.ToUpper()) = False Then
                    Me.lbxResult.Items.Add(cursoAdd)
                    Me.lbxResult.DisplayMember = "NomeParaListagem"
                    listaNomes.Add(cursoAdd.Nome.ToUpper())
                End If
            Next
            ' The first result is never skipped by the name check, so it is always in the list and
            ' can be selected.
            Me.lbxResult.SelectedItem = result.First()

            SetComRegistos()
            Exit Sub
        End If

        SetSemRegistos()
    End Sub

    Private Sub SetComRegistos()
        Me.lblInfo.Text = String.Empty
        Me.lbxResult.Visible = True
        Me.lblInfo.Visible = False

        Me.btnConfirmar.Enabled = True
        Me.btnConfirmar.Focus()
    End Sub

    ''' <summary>
    ''' The message is set after ResetDados because ResetDados clears the label text.
    ''' </summary>
    Private Sub SetSemRegistos()
        ResetDados()
        Me.lblInfo.Text = _infoNotFound
        Me.txtPesquisa.Focus()
    End Sub

    ''' <summary>
    ''' Both the empty-input path and the no-results path end here: the list is hidden, the info
    ''' label is shown and Confirmar is disabled.
    ''' </summary>
    Private Sub ResetDados()
        Me.lbxResult.Items.Clear()
        Me.lblInfo.Text = String.Empty
        Me.btnConfirmar.Enabled = False

        Me.txtPesquisa.Text = String.Empty
        Me.txtPesquisa.Focus()

        Me.lbxResult.Visible = False
        Me.lblInfo.Visible = True
    End Sub

    Private Sub Confirmar()

        If Me.lbxResult.SelectedItem Is Nothing Then
            Exit Sub
        End If
        Dim curso As DTOUFCD = (CType(Me.lbxResult.SelectedItem, DTOUFCD))

        If curso Is Nothing Then
            Exit Sub
        End If

        If _onConfirmarAction IsNot Nothing Then
            _onConfirmarAction.Invoke(curso)
        End If

        ' The dialog stays open after confirming, but the next search starts from an empty form.
        ResetDados()
    End Sub
#End Region


    Private Sub btnPesquisa_Click(sender As Object, e As EventArgs) Handles btnPesquisa.Click
        if _isCursoComUC = False OrElse _onAbrirListaCompletaAction Is Nothing Then
            Pesquisar()
            Exit Sub
        End If


        ' The callback is copied to a local variable before Close, so the form is already closed
        ' when the action runs.
        Dim onAbrirListaCompletaAction as Action = _onAbrirListaCompletaAction
        Me.Close()

        if onAbrirListaCompletaAction IsNot Nothing Then
            onAbrirListaCompletaAction.Invoke()
        End If
    End Sub

    Private Sub btnConfirmar_Click(sender As Object, e As EventArgs) Handles btnConfirmar.Click
        Confirmar()
    End Sub

    ''' <summary>
    ''' Enter always searches, even in UC mode, where the button would open the full list instead.
    ''' </summary>
    Private Sub txtPesquisa_EnterKeyDown(sender As Object, e As EventArgs) Handles txtPesquisa.EnterKeyDown
        Pesquisar()
    End Sub

#End Region

End Class
