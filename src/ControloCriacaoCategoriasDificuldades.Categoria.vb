' The category as dificuldadesPorDisciplina hands it over: its parts one by one, then PopulateForm().
Partial Public Class ControloCriacaoCategoriasDificuldades

    Public Property idCategoriaDificuldades As Integer
    Public Property nomeCategoriaDificuldade As String = ""
    Public Property nomeDisciplina As String = ""
    Public Property listaDificuldadesPorCategoria As New List(Of InovarServices.DALDTOs.DtoDificuldadesCursos)

    ''' <summary>
    ''' This builds the DTO from the four properties and passes it to the other PopulateForm
    ''' overload. Any property not set first keeps its default: an empty text, an empty list, or 0.
    ''' </summary>
    Public Sub PopulateForm()
        PopulateForm(New InovarServices.DALDTOs.DtoCategoriasDificuldadesDisciplinaCurso With {.idCategoriaDificuldade = idCategoriaDificuldades,
            .descricaoCategoriaDificuldade = nomeCategoriaDificuldade, .nomeDaDisciplina = nomeDisciplina, .lista = listaDificuldadesPorCategoria})
    End Sub

End Class
