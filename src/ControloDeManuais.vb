''' <summary>
''' Hosts the manuals tab control so that it fills this user control and passes window data straight
''' to it. Through IConfigureAccess it reports the course menu's name as its access group and
''' "Manuais" as its display name.
''' </summary>
Public Class ControloDeManuais
    Inherits Gizmox.WebGUI.Forms.UserControl
    Implements InovarServices.IConfigureAccess

#Region "Propriedades"

    Private controlo As New ManuaisEscolares.TabManuaisEscolares

#End Region

#Region "Loading"
    ''' <summary>
    ''' Construtor desta Classe para inicializar componentes
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        InitializeComponent()

        controlo.Dock = Gizmox.WebGUI.Forms.DockStyle.Fill
        Me.Controls.Add(controlo)
    End Sub


    Public Sub PopulateForm(m As ManuaisEscolares.Models.DadosInformativosJanela)
        Me.controlo.PopulateForm(m)
    End Sub


    Public ReadOnly Property Grupo As String Implements InovarServices.IConfigureAccess.Grupo
        Get
            Return MenuCursos.MENU_NAME
        End Get
    End Property

    Public ReadOnly Property NomeDescritivo As String Implements InovarServices.IConfigureAccess.NomeDescritivo
        Get
            Return "Manuais"
        End Get
    End Property
#End Region

End Class
