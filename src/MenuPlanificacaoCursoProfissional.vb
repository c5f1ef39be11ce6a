' Partial, designer-maintained half of a user control. It frees its component container on
' disposal and declares the tooltip and the control's state: a school-year number and text, two
' lists, one instance of each data service, a start-up flag and an application helper. All of
' these are set by field initializers when an instance is constructed, before the constructor runs
' InitializeComponent.
Imports Gizmox.WebGUI.Common
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Server
Imports Gizmox.WebGUI.Common.Interfaces
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MenuPlanificacaoCursoProfissional
    Inherits InovarMais.Core.Web.UserControlBase

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is freed only on an explicit Dispose, not from the finalizer, and only if
        ' it was created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs on both paths, after the container is released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As Gizmox.WebGUI.Forms.ToolTip

    ''' <summary>
    ''' Zero and an empty string are the values before any school year is assigned.
    ''' </summary>
    Private _AnoLetivo As Integer = 0
    Private _AnoLetivoTexto As String = ""
    ''' <summary>
    ''' Both lists start empty rather than Nothing, so they can be enumerated without a null check.
    ''' </summary>
    Private _ListaPKDiscTecnica As List(Of Integer) = New List(Of Integer)
    Private _ListaD As List(Of DTODisciplinasCurso) = New List(Of DTODisciplinasCurso)
    ''' <summary>
    ''' Each control instance gets its own set of service objects.
    ''' </summary>
    Private sCurso As InovarProfissionalDAL.DAL.CursoService = New InovarProfissionalDAL.DAL.CursoService
    Private sCursoNew As InovarProfissionalDAL.DAL.CursoServiceNew = New InovarProfissionalDAL.DAL.CursoServiceNew
    Private sModulo As InovarProfissionalDAL.DAL.ModuloServiceNew = New InovarProfissionalDAL.DAL.ModuloServiceNew
    Private sUtil As InovarProfissionalDAL.DAL.UtilService = New InovarProfissionalDAL.DAL.UtilService
    Private SAno As InovarProfissionalDAL.DAL.AnoLectivoService = New InovarProfissionalDAL.DAL.AnoLectivoService
    Private Inicio As Boolean = True
    ''' <summary>
    ''' The helper is fetched once, when the control is constructed.
    ''' </summary>
    Private myApp As ApplicationHelper = ApplicationHelper.GetFromApplication()

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
