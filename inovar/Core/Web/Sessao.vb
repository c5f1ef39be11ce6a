Imports InovarDal
Imports InovarServices.AcessoMenusAlunos

Namespace InovarMais.Core.Web

    ''' <summary>
    ''' A school year as stored in the AnoLectivo table. Inteiro is its key, which Inicia receives
    ''' as a plain number.
    ''' </summary>
    Public Class AnoLectivo
        Public Property Inteiro As Integer
        Public Property Texto As String
        Public Property Inicio As Date
        Public Property Fim As Date

        ''' <summary>Reads a school year from the database; a year that isn't there reads as Nothing.</summary>
        Public Shared Function Le(ano As Integer) As AnoLectivo
            ' The year goes in as the value for @p0, separate from the SQL text.
            Dim dt = BaseDados.Consulta("SELECT PK_AnoLectivo, Texto, Inicio, Fim FROM AnoLectivo WHERE PK_AnoLectivo = @p0", ano)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim r = dt.Rows(0)
            ' Inicio and Fim are turned into text and parsed back with Date.Parse, which follows
            ' the current culture's date format.
            Return New AnoLectivo With {.Inteiro = CInt(r(0)), .Texto = CStr(r(1)), .Inicio = Date.Parse(CStr(r(2))), .Fim = Date.Parse(CStr(r(3)))}
        End Function
    End Class

    ''' <summary>
    ''' Holds only the number and text of the professional school year; Inicia copies them from an
    ''' AnoLectivo read with Le.
    ''' </summary>
    Public Class AnoLectivoProfissional
        Public Property AnoLectivoInteiro As Integer
        Public Property AnoLectivoTexto As String
    End Class

    ''' <summary>The signed-in user: his profiles come from the start's settings.</summary>
    Public Class Utilizador
        Public Property Username As String
        Public Property Nome As String
        ''' <summary>
        ''' Stays 0 when Inicia finds no Professor row for the username.
        ''' </summary>
        Public Property IDProfessor As Integer
        ''' <summary>
        ''' Always equal to IDProfessor, since it just returns it.
        ''' </summary>
        Public ReadOnly Property IDProfessorInicioSessao As Integer
            Get
                Return IDProfessor
            End Get
        End Property
        ''' <summary>
        ''' Filled by Inicia from the profile names. Pode tests membership, and Tem also checks how
        ''' many profiles there are, so a repeated name counts twice.
        ''' </summary>
        Public Property Perfis As New List(Of Perfis)

        Public Function Pode(perfil As Perfis) As Boolean
            Return Perfis.Contains(perfil)
        End Function

        ''' <summary>With exclusivo, true only when the profile is the user's only one.</summary>
        Private Function Tem(perfil As Perfis, exclusivo As Boolean) As Boolean
            ' Example: with Perfis = {DirectorTurma}, E_DirectorTurma(True) is True; with
            ' {DirectorTurma, Professor} it is False, while E_DirectorTurma(False) is True in both
            ' cases.
            Return Pode(perfil) AndAlso (Not exclusivo OrElse Perfis.Count = 1)
        End Function

        ''' <summary>
        ''' Plain membership checks; the profile may be one of several the user holds.
        ''' </summary>
        Public Function E_Administrador() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Administrador)
        End Function
        Public Function E_Servicos() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Servicos)
        End Function
        Public Function E_Professor() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Professor)
        End Function
        Public Function E_Executivo() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Executivo)
        End Function
        Public Function E_INOVAR() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_INOVAR)
        End Function
        ''' <summary>
        ''' These four take exclusivo and go through Tem, so a caller can require the profile to be
        ''' the user's only one.
        ''' </summary>
        Public Function E_DirectorCurso(exclusivo As Boolean) As Boolean
            Return Tem(InovarServices.AcessoMenusAlunos.Perfis.Perfil_DirectorCurso, exclusivo)
        End Function
        Public Function E_DirectorTurma(exclusivo As Boolean) As Boolean
            Return Tem(InovarServices.AcessoMenusAlunos.Perfis.Perfil_DirectorTurma, exclusivo)
        End Function
        Public Function E_DirectorCursoProfissional(exclusivo As Boolean) As Boolean
            Return Tem(InovarServices.AcessoMenusAlunos.Perfis.Perfil_DirectorCursoProfissional, exclusivo)
        End Function
        Public Function E_DirectorTurmaProfissional(exclusivo As Boolean) As Boolean
            Return Tem(InovarServices.AcessoMenusAlunos.Perfis.Perfil_DirectorTurmaProfissional, exclusivo)
        End Function
    End Class

    ''' <summary>
    ''' The session: school year, professional school year and user. A desktop program has one session.
    ''' </summary>
    Public Class SessionHelper
        ''' <summary>
        ''' One shared instance for the whole process. GetFromSession returns Nothing until
        ''' SetInSession or Inicia has run.
        ''' </summary>
        Private Shared _actual As SessionHelper

        ''' <summary>
        ''' A fresh GUID string for each SessionHelper instance.
        ''' </summary>
        Public Property SessionId As String = Guid.NewGuid().ToString()
        Public Property AnoLectivo As AnoLectivo
        Public Property AnoLectivoProfissional As AnoLectivoProfissional
        Public Property User As Utilizador

        Public Shared Function GetFromSession() As SessionHelper
            Return _actual
        End Function

        Public Shared Sub SetInSession(sessao As SessionHelper)
            _actual = sessao
        End Sub

        ''' <summary>
        ''' Starts the session for a user: his name and teacher id from the Professor table (by Username),
        ''' his profiles by name (Administrador, Servicos, DirectorCurso, ...).
        ''' </summary>
        Public Shared Function Inicia(username As String, perfis As IEnumerable(Of String), anoLectivo As Integer, anoLectivoProfissional As Integer) As SessionHelper
            ' Nome starts as the username, so a user with no Professor row still has a name.
            Dim u As New Utilizador With {.Username = username, .Nome = username}
            Dim dt = BaseDados.Consulta("SELECT PK_Professor, Nome FROM Professor WHERE Username = @p0", username)
            If dt.Rows.Count > 0 Then
                u.IDProfessor = CInt(dt.Rows(0)(0))
                u.Nome = CStr(dt.Rows(0)(1))
            End If
            For Each p In perfis
                ' Each name is trimmed, prefixed with Perfil_ and parsed ignoring case, so "
                ' directorturma " becomes Perfil_DirectorTurma. A name with no matching member
                ' makes Enum.Parse throw ArgumentException.
                u.Perfis.Add(DirectCast([Enum].Parse(GetType(Perfis), "Perfil_" & p.Trim(), True), Perfis))
            Next
            ' Le gives Nothing for a missing year, so the general year may stay Nothing. The
            ' professional year's fields are read at once, so that year must exist.
            Dim anoProf = Web.AnoLectivo.Le(anoLectivoProfissional)
            Dim sh As New SessionHelper With {
                .AnoLectivo = Web.AnoLectivo.Le(anoLectivo),
                .AnoLectivoProfissional = New AnoLectivoProfissional With {.AnoLectivoInteiro = anoProf.Inteiro, .AnoLectivoTexto = anoProf.Texto},
                .User = u}
            ' Inicia also makes the new session the current one, replacing any earlier session.
            SetInSession(sh)
            Return sh
        End Function
    End Class

    ''' <summary>
    ''' School data as read by ApplicationHelper.Inicia; Acores and Privada come straight from the
    ''' Escola columns.
    ''' </summary>
    Public Class Escola
        Public Property ID As Integer
        Public Property Nome As String
        Public Property Acores As Boolean
        Public Property Privada As Boolean
    End Class

    Public Class ConfiguracaoEscola
        Public Property TemProfissional As Boolean
    End Class

    ''' <summary>The application: the school and its configuration.</summary>
    Public Class ApplicationHelper
        ''' <summary>
        ''' Shared per process, like SessionHelper's instance. GetFromApplication returns Nothing
        ''' before Inicia or SetInApplication has run.
        ''' </summary>
        Private Shared _actual As ApplicationHelper

        Public Property Escola As Escola
        Public Property Config As ConfiguracaoEscola
        Public Property Config_profissional As InovarProfissionalDAL.DAL.Configuracao

        Public Shared Function GetFromApplication() As ApplicationHelper
            Return _actual
        End Function

        Public Shared Sub SetInApplication(app As ApplicationHelper)
            _actual = app
        End Sub

        Public Shared Function Inicia(idEscola As Integer) As ApplicationHelper
            ' Rows(0) requires the school to exist; if no row is found, the indexer throws.
            Dim r = BaseDados.Consulta("SELECT PK_Escola, Nome, Acores, Privada, TemProfissional FROM Escola WHERE PK_Escola = @p0", idEscola).Rows(0)
            ' The professional configuration is built from the Configuracao class, keyed by its
            ' Fk_Escola column and the school id.
            Dim ah As New ApplicationHelper With {
                .Escola = New Escola With {.ID = CInt(r(0)), .Nome = CStr(r(1)), .Acores = CBool(r(2)), .Privada = CBool(r(3))},
                .Config = New ConfiguracaoEscola With {.TemProfissional = CBool(r(4))},
                .Config_profissional = New InovarProfissionalDAL.DAL.Configuracao(InovarProfissionalDAL.DAL.Configuracao.Columns.Fk_Escola, idEscola)}
            ' Installs the new helper as the current one.
            SetInApplication(ah)
            Return ah
        End Function
    End Class

End Namespace
