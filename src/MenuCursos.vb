Class MenuCursos
    ''' <summary>
    ''' Shared but not constant, so any code in the assembly can reassign it.
    ''' </summary>
    Friend Shared MENU_NAME As String = "Área Administrativa - Cursos"

End Class
