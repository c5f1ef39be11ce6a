' Lets the user pick a parameter for a discipline from a fixed list of three options and reports
' the choice back to whoever opened the form. The caller sets NomeDisciplina and NomeParametro,
' then calls PopulateForm, which titles the form, fills the combo and preselects the current
' value. On save, the chosen text is raised through Gravou. All Gravou subscribers are then
' detached and the form is closed and disposed.
Imports Gizmox.WebGUI.Common.Interfaces
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.WebGUI.Extensions.Constants
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Common
Imports System.Xml.XPath
Imports System.ComponentModel
Imports InovarMais.GUI.GUICaraterização

Public Class JParametroMISIEscola
    Inherits FormBase

    ' defining events exposed
    Public Event Gravou(ByVal Parametro As String)

    Private _NomeDisciplina As String
    Private _NomeParametro As String
    Private _CodigoMISI As String

    <Browsable(False)> _
    Public Property NomeDisciplina() As String
        Get
            Return _NomeDisciplina
        End Get
        Set(ByVal value As String)
            _NomeDisciplina = value
        End Set
    End Property



    <Browsable(False)> _
    Public Property NomeParametro() As String
        Get
            Return _NomeParametro
        End Get
        Set(ByVal value As String)
            _NomeParametro = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property CodigoMISI() As String
        Get
            Return _CodigoMISI
        End Get
        Set(ByVal value As String)
            _CodigoMISI = value
        End Set
    End Property

    ''' <summary>
    ''' Builds an in-memory table whose ID and Valor columns hold identical strings, so the combo's
    ''' value and shown text always match. It binds the table through Gui.FillCombo and then clears
    ''' the selection, so nothing is chosen until PopulateForm applies NomeParametro.
    ''' </summary>
    Private Sub PreencheParametros()

        Dim dtbMissi As New DataTable
        dtbMissi.Columns.Add("ID", System.Type.GetType("System.String"))
        dtbMissi.Columns.Add("Valor", System.Type.GetType("System.String"))
        dtbMissi.AcceptChanges()

        dtbMissi.Rows.Add("reforço da Língua Portuguesa", "reforço da Língua Portuguesa")
        dtbMissi.Rows.Add("reforço da Matemática", "reforço da Matemática")
        dtbMissi.Rows.Add("Actividades de acompanhamento e estudo", "Actividades de acompanhamento e estudo")

        dtbMissi.AcceptChanges()

        Gui.FillCombo(Me.cmbParametro, dtbMissi, "Valor", "ID")
        Me.cmbParametro.SelectedItem = Nothing
    End Sub

    Public Sub PopulateForm()
        Me.Cursor = Cursors.WaitCursor

        Me.Text = NomeDisciplina

        PreencheParametros()

        ' This must run after PreencheParametros, because the combo needs its items before a value
        ' can be selected.
        Me.cmbParametro.SelectedValue = NomeParametro

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub JParametroMISIEscola_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Fechar o ecran
        MyBase.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        ' An empty selection shows a warning and leaves the form open without raising Gravou.
        If Me.cmbParametro.SelectedItem Is Nothing Then
            MyMsg.W("Não indicou o Parâmetro.")
            Exit Sub
        End If

        ' Sends the item's display text rather than its value. Both columns hold the same strings,
        ' for example "reforço da Matemática", so the subscriber gets that exact string either
        ' way.
        RaiseEvent Gravou(Me.cmbParametro.GetItemText(Me.cmbParametro.SelectedItem))

        ' Handlers are removed only after the event fires, so each subscriber is notified once.
        ' Close then runs FormClosing, which calls DisposeHandlers again with no subscribers left.
        DisposeHandlers()
        Me.Close()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Walks the invocation list of GravouEvent, the field Visual Basic keeps behind the Gravou
    ''' event, and removes each delegate, so the form keeps no references to its subscribers.
    ''' </summary>
    Private Sub DisposeHandlers()
        If Not GravouEvent Is Nothing Then
            Dim Deleg As [Delegate]
            For Each Deleg In GravouEvent.GetInvocationList()
                RemoveHandler Gravou, CType(Deleg, GravouEventHandler)
            Next
        End If
    End Sub
End Class
