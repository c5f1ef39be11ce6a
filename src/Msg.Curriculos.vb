Imports InovarMais.Core.Bus

' The bus messages of the courses' curricula: published by the curriculum panels and the course dialogs.

Namespace Msg
    ''' <summary>The classes' hours were set from their course's matrix.</summary>
    Public Class AlterouCargaHoraria
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class

    ''' <summary>Subjects were added to a course's matrix.</summary>
    Public Class InseriuNovasDisciplinas
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class

    ''' <summary>A course was created or edited: the course list is out of date.</summary>
    Public Class AlteracoesNosCursos
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class

    ''' <summary>A course's name (or its other details) changed.</summary>
    Public Class AlterouNomeCurriculo
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class

    ''' <summary>Courses were activated or deactivated.</summary>
    Public Class AlterouActivacaoCursos
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class
End Namespace

Namespace Msg.MenuCurso
    ''' <summary>A subject left (or joined) the selected course's matrix.</summary>
    Public Class AlterouMatrizCurricular
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class

    ''' <summary>The selected course's subjects' details or hours were saved.</summary>
    Public Class AlterouDistribuicaoCurricular
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class

    ''' <summary>The course panel has no subject selected (the course has none, or none is chosen).</summary>
    Public Class SemSeleccao
        Inherits Message
        Public Sub New(sessionId As String)
            MyBase.New(sessionId)
        End Sub
    End Class
End Namespace
