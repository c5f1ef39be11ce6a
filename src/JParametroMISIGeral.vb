' Lets the user type a free-text parameter for a discipline and returns it to the caller through
' the Gravou event. The caller sets NomeDisciplina, NomeParametro and CodigoMISI, then calls
' PopulateForm. A WarningOnDirty helper watches the form for unsaved edits. CodigoMISI decides
' whether a blank value may be saved. After Gravou is raised, every subscriber is detached and the
' form is closed and disposed.
Imports Gizmox.WebGUI.Common.Interfaces
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.WebGUI.Extensions.Constants
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Common
Imports System.Xml.XPath
Imports System.ComponentModel
Imports InovarMais.GUI.GUICaraterização

Public Class JParametroMISIGeral
    Inherits FormBase

    ' defining events exposed
    Public Event Gravou(ByVal Parametro As String)

    ''' <summary>
    ''' Tracks whether the form's controls were edited. Load registers what it watches, and
    ''' PopulateForm switches it off while filling.
    ''' </summary>
    Dim dirtyWarning As New WarningOnDirty()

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


    Public Sub PopulateForm()
        Me.Cursor = Cursors.WaitCursor

        ' Warnings are switched off and the original state is recorded before filling, so the
        ' programmatic fill below does not count as a user edit.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        Me.Text = NomeDisciplina


        Me.txtParametro.Text = NomeParametro

        ' Watching is turned back on only after the fill, so later typing is what marks the form
        ' dirty.
        dirtyWarning.SetWarningsToEnableTo(True)

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub JParametroMISIGeral_FormClosing(ByVal sender As System.Object, ByVal e As Gizmox.WebGUI.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        'Fechar o ecran
        MyBase.Dispose()
        DisposeHandlers()
    End Sub

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtGravar.Click
        ' Only the listed codes require a value. For any other code, for example "12345", an empty
        ' or all-space entry is accepted and raised as an empty string.
        Select Case CodigoMISI
            Case "22101", "22202", "99901", "99911", "99913", "99914", "99915"
                ' Trim makes input that is only spaces count as empty.
                If Trim(Me.txtParametro.Text) = "" Then
                    MyMsg.W("Não indicou o Parâmetro.")
                    Exit Sub
                End If

            Case Else

        End Select

        ' The trimmed text is sent, so "  abc " reaches subscribers as "abc".
        RaiseEvent Gravou(Trim(Me.txtParametro.Text))


        ' Removing handlers after raising means each subscriber is notified once, and the second
        ' call in FormClosing finds none left.
        DisposeHandlers()
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub DisposeHandlers()
        If Not GravouEvent Is Nothing Then
            Dim Deleg As [Delegate]
            For Each Deleg In GravouEvent.GetInvocationList()
                RemoveHandler Gravou, CType(Deleg, GravouEventHandler)
            Next
        End If
    End Sub

    Private Sub JParametroMISIGeral_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' The save button is the control the dirty warning is tied to. Passing the form itself
        ' below has the helper evaluate the whole form for changes.
        dirtyWarning.SetWarningControl(BtGravar, True) 'the save button will save all



        ' add controls to be evaluated
        dirtyWarning.SetControlsToHandlerWhenDirty(New Control() {Me})

    End Sub
End Class
