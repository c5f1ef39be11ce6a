' Exposes the class characterisation tab's access settings and forwards population to its
' configuration-line list.
Imports InovarServices

Public Class TabCaracterizacaoTurma

    Private _confAcesso As New DefineAcesso

    ''' <summary>
    ''' Hidden from the designer's property grid.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property ConfAcesso As IConfigureAccess
        Get
            Return _confAcesso
        End Get
    End Property

    Public Class DefineAcesso
        Implements IConfigureAccess

        Friend Const MENU_NAME As String = "Caracterização Turma"

        Public ReadOnly Property Grupo As String Implements IConfigureAccess.Grupo
            Get
                ' The access entry is grouped under the courses menu, while MENU_NAME gives its
                ' descriptive name.
                Return MenuCursos.MENU_NAME
            End Get
        End Property

        Public ReadOnly Property NomeDescritivo As String Implements IConfigureAccess.NomeDescritivo
            Get
                Return MENU_NAME
            End Get
        End Property
    End Class

    Public Overloads Sub PopulateForm(helper As GUICaracterizacao.AppHelper)
        ' Delegates all loading, passing False and the current user's E_INOVAR flag.
        ListarLinhasConfiguracao1.PopulateForm(helper, False, SessionHelper.GetFromSession.User.E_INOVAR)
    End Sub

End Class
