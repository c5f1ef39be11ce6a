' Holds one discipline's name, three school-year labels and its module list, set by PopulateForm
' and read back through getValoresDisciplina. The edit button opens a JConfigHoras dialog on that
' list; when the dialog raises AlterouHoras, the stored list is replaced and SelecionouModulo
' tells the host.
Imports InovarMais.Core.Web
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarServices

Public Class ListaDisciplina
    Inherits UserControlBase

    Dim _NomeDisciplina As String = ""
    Dim _AnoLetivo1 As String = ""
    Dim _AnoLetivo2 As String = ""
    Dim _AnoLetivo3 As String = ""
    Dim _ListaM As New List(Of DTOModuloDisciplinaConfigAnoPeriodo)

    ''' <summary>
    ''' True while PopulateForm assigns fields, and also before its first call.
    ''' </summary>
    Dim Inicio As Boolean = True

    Public Event SelecionouModulo()


    Dim _NovoRegisto As Boolean = False

    Public Function CheckNovoRegisto() As Boolean
        Return _NovoRegisto
    End Function

    Public Sub PopulateForm(ByVal NovoRegisto As Boolean, ByVal ListaM As List(Of DTOModuloDisciplinaConfigAnoPeriodo), ByVal NomeDisciplina As String, ByVal AnoLetivo1 As String, ByVal AnoLetivo2 As String, ByVal AnoLetivo3 As String)
        Inicio = True

        _NomeDisciplina = NomeDisciplina
        _NovoRegisto = NovoRegisto
        lblNomeDisciplina.Text = " " & _NomeDisciplina

        _AnoLetivo1 = AnoLetivo1
        _AnoLetivo2 = AnoLetivo2
        _AnoLetivo3 = AnoLetivo3

        ' Keeps the caller's list reference rather than a copy.
        _ListaM = ListaM

        Inicio = False
    End Sub

    Public Function getValoresDisciplina() As Tuple(Of String, List(Of DTOModuloDisciplinaConfigAnoPeriodo))
        Return Tuple.Create(_NomeDisciplina, _ListaM)
    End Function

    Private Sub btEditar_Click(sender As Object, e As EventArgs) Handles btEditar.Click
        Dim j As New JConfigHoras
        ' Attached before ShowDialog, so changes made while the modal dialog is open reach
        ' RefreshGrid.
        AddHandler j.AlterouHoras, AddressOf RefreshGrid
        j.PopulateForm(_NomeDisciplina, _ListaM, _AnoLetivo1, _AnoLetivo2, _AnoLetivo3)
        j.ShowDialog()
    End Sub

    ''' <summary>
    ''' Replaces the stored list with the dialog's result, then notifies the host.
    ''' </summary>
    Private Sub RefreshGrid(ByVal ListaM As List(Of DTOModuloDisciplinaConfigAnoPeriodo))
        _ListaM = ListaM
        RaiseEvent SelecionouModulo()
    End Sub


End Class
