' Lets the user pick another course whose curricular matrix matches a given one, and returns the
' chosen matrix key through an event. PopulateForm must run first: it fills the combo from the
' curriculum service and sets HasDataToFill, which callers can check before showing the form.
' Saving raises the event with the selected key and closes the form, and both closing and saving
' detach every subscriber.
Imports InovarMais.Core.Extensions

Public Class JEscolheCursoComParametroParaCopia
    Inherits InovarMais.Core.Web.FormBase

    Public Event MatrizCurricularDoCursoSelecionada(ByVal pkMatrizCurricular As Int32)

    ''' <summary>
    ''' Stays False until PopulateForm runs, and also when the service finds no courses, in which
    ''' case the combo is never bound.
    ''' </summary>
    Private _hasDataToFill As Boolean
    <Global.System.ComponentModel.Browsable(False)> _
    Public ReadOnly Property HasDataToFill() As Boolean
        Get
            Return _hasDataToFill
        End Get
    End Property

    Public Sub PopulateForm(ByVal matrixID As Int32, ByVal schoolYearSource As Int32)
        Dim curriculosService As InovarServices.EnsinoBasico.CurriculosService = New InovarServices.EnsinoBasico.CurriculosService()
        Dim cursosComMatrizCurricular As List(Of InovarServices.EnsinoBasico.CurriculosService.CursoComMatrizCurricular) = curriculosService.ListarOutrosCursosComMatrizCurricularIgualComParametros(matrixID, schoolYearSource)
        If cursosComMatrizCurricular.Count = 0 Then
            _hasDataToFill = False
        Else
            _hasDataToFill = True
            Dim dt As DataTable = New DataTable()
            dt.SetStructure()
            For Each matrizCurricular As InovarServices.EnsinoBasico.CurriculosService.CursoComMatrizCurricular In cursosComMatrizCurricular
                ' Each row holds the matrix key and a label built from course, decree and subject,
                ' so course A, decree 5 and subject X read "A-5 (X)".
                dt.Rows.Add(New Object() {matrizCurricular.PK_MatrizCurricular, "{0}-{1} ({2})".FormatWith(matrizCurricular.Curso, matrizCurricular.DecretoLei, matrizCurricular.Disciplina)})
            Next
            dt.AcceptChanges()
            cmbCursos.SetDataSource(dt, "Key", "Value")
        End If
    End Sub

    Private Sub JEscolheCursoComParametroParaCopia_FormClosing(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.DisposeHandlers()

        MyBase.Dispose()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If cmbCursos.SelectedItem Is Nothing Then
            MyMsg.W("Não indicou o curso.")
        Else
            ' The key comes from the "Key" member bound in PopulateForm, so listeners receive the
            ' matrix key, not the label.
            RaiseEvent MatrizCurricularDoCursoSelecionada(cmbCursos.GetSelectedItem(Of Int32)("Key", 0))
            Me.Close()
            MyBase.Dispose()
            Me.DisposeHandlers()
        End If
    End Sub

    Private Sub DisposeHandlers()
        If (Not Me.MatrizCurricularDoCursoSelecionadaEvent Is Nothing) Then
            ' Each subscriber is removed one by one; the loop is skipped when nothing is attached.
            For Each d As [Delegate] In MatrizCurricularDoCursoSelecionadaEvent.GetInvocationList()
                RemoveHandler MatrizCurricularDoCursoSelecionada, CType(d, MatrizCurricularDoCursoSelecionadaEventHandler)
            Next
        End If
    End Sub
End Class
