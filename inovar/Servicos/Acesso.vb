Imports InovarDal
Imports InovarMais.Core.Web

Namespace InovarServices

    ''' <summary>A screen whose access rights are configured: Grupo is its menu, NomeDescritivo its name there.</summary>
    Public Interface IConfigureAccess
        ReadOnly Property Grupo As String
        ReadOnly Property NomeDescritivo As String
    End Interface

    ''' <summary>Reads the signed-in user's rights per screen from AcessoJanela.</summary>
    Public Class AcessoPorJanelaHelper
        Public Shared Function GetFromAppState() As AcessoPorJanelaHelper
            Return New AcessoPorJanelaHelper
        End Function

        ''' <summary>
        ''' Administrators may do everything; other users get the rights that any of their profiles has on the
        ''' screen (or on every screen of its group, Janela '*').
        ''' </summary>
        Public Function DaConfiguracao(grupo As String, nomeDescritivo As String) As AcessoMenusAlunos.ConfiguracaoDeAcesso
            Dim user = SessionHelper.GetFromSession().User
            If user.E_Administrador() Then Return New AcessoMenusAlunos.ConfiguracaoDeAcesso With {.PCriar = True, .PEditar = True, .PApagar = True}
            Dim conf As New AcessoMenusAlunos.ConfiguracaoDeAcesso
            For Each p In user.Perfis
                Dim dt = BaseDados.Consulta("SELECT MAX(PCriar), MAX(PEditar), MAX(PApagar) FROM AcessoJanela WHERE Perfil = @p0 AND Grupo = @p1 AND (Janela = @p2 OR Janela = '*')",
                                            p.ToString().Replace("Perfil_", ""), grupo, nomeDescritivo)
                If dt.Rows(0)(0) Is DBNull.Value Then Continue For
                conf.PCriar = conf.PCriar OrElse CBool(dt.Rows(0)(0))
                conf.PEditar = conf.PEditar OrElse CBool(dt.Rows(0)(1))
                conf.PApagar = conf.PApagar OrElse CBool(dt.Rows(0)(2))
            Next
            Return conf
        End Function
    End Class

    Namespace AcessoMenusAlunos

        Public Enum Perfis
            Perfil_Administrador
            Perfil_Servicos
            Perfil_Executivo
            Perfil_Professor
            Perfil_DirectorTurma
            Perfil_DirectorCurso
            Perfil_DirectorTurmaProfissional
            Perfil_DirectorCursoProfissional
            Perfil_INOVAR
            Perfil_Consulta
            Perfil_Contabilidade
            Perfil_CoordenadorProfissional
        End Enum

        ''' <summary>What the user may do on one screen.</summary>
        Public Class ConfiguracaoDeAcesso
            Public Property PCriar As Boolean
            Public Property PEditar As Boolean
            Public Property PApagar As Boolean

            ''' <summary>The user may save: he can create, edit or delete.</summary>
            Public ReadOnly Property Gravar As Boolean
                Get
                    Return PCriar OrElse PEditar OrElse PApagar
                End Get
            End Property

            Public ReadOnly Property AcessoTotal As Boolean
                Get
                    Return PCriar AndAlso PEditar AndAlso PApagar
                End Get
            End Property
        End Class

    End Namespace

    ''' <summary>The school's subsystems.</summary>
    Public Class SubSistema
        ''' <summary>Whether the school has the professional subsystem; recarregar reads it again from the database.</summary>
        Public Shared Function TemProfissional(recarregar As Boolean) As Boolean
            Dim ah = ApplicationHelper.GetFromApplication()
            If recarregar Then ah.Config.TemProfissional = CBool(BaseDados.Escalar("SELECT TemProfissional FROM Escola WHERE PK_Escola = @p0", ah.Escola.ID))
            Return ah.Config.TemProfissional
        End Function
    End Class

    Public Class DiretoresDeCurso
        Public Property IDCurso As Integer
        Public Property IDDiretorDeCurso As Integer

        Public Class CursoComDiretor
            Inherits DiretoresDeCurso
        End Class

        ''' <summary>The courses of a school that have a director in a school year, with their director.</summary>
        Public Shared Function GetCursosComDiretor(anoLectivo As Integer, idEscola As Integer) As List(Of CursoComDiretor)
            Dim dt = BaseDados.Consulta("SELECT d.FK_Curso, d.FK_Professor FROM DiretorCurso d JOIN Curso c ON c.PK_Curso = d.FK_Curso WHERE d.AnoLectivo = @p0 AND c.FK_Escola = @p1", anoLectivo, idEscola)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) New CursoComDiretor With {.IDCurso = CInt(r(0)), .IDDiretorDeCurso = CInt(r(1))}).ToList()
        End Function
    End Class

    Public Class CursoArtisticoHelper
        ''' <summary>Whether a secondary course code is one of the artistic courses (CursoArtistico).</summary>
        Public Shared Function isArtistico(codigoInterno As Integer) As Boolean
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM CursoArtistico WHERE Codigo_Interno = @p0", codigoInterno)) > 0
        End Function
    End Class

    Namespace GLOBAL_
        ''' <summary>The MISI export service; the course screen creates it but calls nothing on it yet.</summary>
        Public Class ExportacaoMISIService
        End Class
    End Namespace

End Namespace
