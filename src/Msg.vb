Imports InovarMais.Core.Bus

' The module's bus messages: published by the course screen and the panels, handled by the screens that
' show the selected course.

Namespace Msg.MenuCurso
    ''' <summary>A regular course was selected on the course screen.</summary>
    Public Class ClicouNoCurso
        Inherits Message
        Public ReadOnly Property PK_Curso As Integer
        Public ReadOnly Property PK_NivelEnsino As Integer
        Public Sub New(sessionId As String, pkCurso As Integer, pkNivelEnsino As Integer)
            MyBase.New(sessionId)
            PK_Curso = pkCurso
            PK_NivelEnsino = pkNivelEnsino
        End Sub
    End Class
End Namespace

Namespace Msg.MenuCursoCEF
    Public Class ClicouNoCurso
        Inherits MenuCurso.ClicouNoCurso
        Public Sub New(sessionId As String, pkCurso As Integer, pkNivelEnsino As Integer)
            MyBase.New(sessionId, pkCurso, pkNivelEnsino)
        End Sub
    End Class
End Namespace

Namespace Msg.MenuCursoVocacional
    Public Class ClicouNoCurso
        Inherits MenuCurso.ClicouNoCurso
        Public Sub New(sessionId As String, pkCurso As Integer, pkNivelEnsino As Integer)
            MyBase.New(sessionId, pkCurso, pkNivelEnsino)
        End Sub
    End Class
End Namespace

Namespace Msg.MenuCursoLicenciatura
    Public Class ClicouNoCurso
        Inherits MenuCurso.ClicouNoCurso
        Public Sub New(sessionId As String, pkCurso As Integer, pkNivelEnsino As Integer)
            MyBase.New(sessionId, pkCurso, pkNivelEnsino)
        End Sub
    End Class
End Namespace

Namespace Msg.MenuCursoProfissional
    ''' <summary>A professional course offer was selected: its course, its three classes and its first school year.</summary>
    Public Class ClicouNoCurso
        Inherits Message
        Public ReadOnly Property PK_Curso As Integer
        Public ReadOnly Property PK_Turma1 As Integer
        Public ReadOnly Property PK_Turma2 As Integer
        Public ReadOnly Property PK_Turma3 As Integer
        Public ReadOnly Property AnoLectivo As Integer
        Public ReadOnly Property Nome As String
        Public Sub New(sessionId As String, pkCurso As Integer, pkTurma1 As Integer, pkTurma2 As Integer, pkTurma3 As Integer, anoLectivo As Integer, nome As String)
            MyBase.New(sessionId)
            PK_Curso = pkCurso
            PK_Turma1 = pkTurma1
            PK_Turma2 = pkTurma2
            PK_Turma3 = pkTurma3
            Me.AnoLectivo = anoLectivo
            Me.Nome = nome
        End Sub
    End Class
End Namespace
