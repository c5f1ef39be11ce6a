' A user control that edits the component and sub-component of one curricular matrix. PopulateForm
' must run first: it keeps the matrix key, resolves its education level, fills the component list
' and selects the stored values. Picking a component refills the sub-component list through the
' change handler, and Save writes both selections with the session user's name and the caller's
' IP.
Imports System.Collections.Generic
Imports System.Linq
Imports InovarDal.DALENSINOBASICO
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices.EnsinoBasico
Imports InovarServices.EnsinoBasico.Vocacional

Public Class EditaComponenteSubComponenteVocacional
    Inherits UserControlBase

#Region "Properties"

    Private _pkMatrizCurricular As Integer

    Private _pkNivelEnsino As Integer
#End Region

#Region "Populate Form"

    ''' <summary>
    ''' The components depend on the level resolved here, and the lists must be filled before
    ''' AtribuiComponente selects values in them.
    ''' </summary>
    Public Sub PopulateForm(ByVal pkMatrizCurricular As Integer)
        _pkMatrizCurricular = pkMatrizCurricular
        Dim svcCurriculo = New CurriculosService
        Dim svcTurma = New TurmaServiceNovoLayout
        _pkNivelEnsino = svcCurriculo.DaIDNivelEnsinoPelaMatrizCurricular(_pkMatrizCurricular)
        'Oculta a(s) subcategoria a partir do 4ºano(por requisito:1187)
        If svcTurma.VerificaNivel(_pkNivelEnsino).Item(NivelEnsino.NAO_APLICAVEL) Then
            Me.lblSubComponente.Visible = False
            Me.cmbSubComp.Visible = False
        End If
        PreencheCategorias()
        AtribuiComponente(pkMatrizCurricular)
    End Sub


    Private Sub PreencheCategorias()
        Dim dtComponentesCategorias As New DataTable()
        dtComponentesCategorias.SetStructure()
        ' The list varies with the school's Acores flag, the session year and the level. Each row
        ' takes the component Id and then its Description, bound through the Key and Value
        ' columns.
        For Each componente As Enums.Componente In
                Enums.GetComponentes(ApplicationHelper.GetFromApplication.Escola.Acores, SessionHelper.GetFromSession.AnoLectivo.Inteiro, _pkNivelEnsino)

            dtComponentesCategorias.Rows.Add(componente.Id, componente.Description)
        Next

        dtComponentesCategorias.AcceptChanges()
        Me.cmbComp.SetDataSource(dtComponentesCategorias, "Key", "Value")
    End Sub


    Private Sub PreencheSubCategoria(ByVal categoria As Integer)
        ' A single Value column is both key and display text, so a sub-component is selected and
        ' saved by its description, matching the string AtribuiComponente assigns.
        Dim dtSubComponentes As DataTable = {New Tuple(Of String, Type)("Value", GetType(String))}.ToDataTable
        For Each subcomponente As Enums.SubComponente In
                Enums.GetSubComponentes(categoria, SessionHelper.GetFromSession.AnoLectivo.Inteiro)

            dtSubComponentes.Rows.Add(subcomponente.Description)
        Next

        dtSubComponentes.AcceptChanges()
        Me.cmbSubComp.SetDataSource(dtSubComponentes, "Value", "Value")
    End Sub

    Private Sub cmbComp_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbComp.SelectedValueChanged
        Me.PreencheSubCategoria(Me.cmbComp.GetSelectedItem)
    End Sub

    Private Sub AtribuiComponente(ByVal pkMatrizCurricular As Integer)
        Dim svcCurriculos As New CurriculosServiceNovoLayout
        Dim matrizCurricular As MatrizCurricular = svcCurriculos.DaMatrizCurricular(pkMatrizCurricular)
        ' The stored category text is mapped back to an Id with the same arguments used to build
        ' the list. Assigning it can raise the handler that loads sub-components, so the
        ' sub-category is set afterwards.
        Me.cmbComp.SelectedValue = Enums.GetComponenteId(Utils.CString(matrizCurricular.Categoria), ApplicationHelper.GetFromApplication.Escola.Acores, SessionHelper.GetFromSession.AnoLectivo.Inteiro, _pkNivelEnsino)
        Me.cmbSubComp.SelectedValue = Utils.CString(matrizCurricular.SubCategoria)
    End Sub

#End Region

#Region "Save"

    Public Sub Save()
        If BadDataOn() Then Exit Sub
        Dim svcCurriculos As New CurriculosServiceNovoLayout
        ' The sub-component is sent even when its controls are hidden.
        svcCurriculos.GravaCategoriaESubCategoria(_pkMatrizCurricular, Me.cmbComp.GetSelectedItem("Value"), Me.cmbSubComp.GetSelectedItem("Value"), SessionHelper.GetFromSession.User.Nome, Me.GetCallerIP)
    End Sub

    ''' <summary>
    ''' Only the component is required. Warnings are joined by line breaks, and True stops Save.
    ''' </summary>
    Private Function BadDataOn() As Boolean
        Dim errorList As New List(Of String)

        If Me.cmbComp.SelectedItem Is Nothing Then _
            errorList.Add("Tem que selecionar uma componente.")

        If errorList.Count = 0 Then Return False
        MyMsg.W(errorList, vbCrLf)
        Return True
    End Function

#End Region
End Class
