Imports InovarMais.Core.Bus

' The bus messages of the course's subject list (the Parâmetros and Apoios tabs).

Namespace Msg
    ''' <summary>
    ''' A subject of the course was chosen in its subject list (the "&lt;Global&gt;" row: DisciplinaGlobal, the
    ''' course-wide parameters).
    ''' </summary>
    Public Class DisciplinaDoCursoClicada
        Inherits Message
        Public ReadOnly Property PK_MatrizCurricular As Integer
        Public ReadOnly Property PK_Disciplina As Integer
        Public ReadOnly Property DisciplinaGlobal As Boolean
        Public ReadOnly Property FK_GrupoOpcaoDisciplinar As Integer
        Public ReadOnly Property PK_Curso As Integer
        Public Sub New(sessionId As String, pkMatrizCurricular As Integer, pkDisciplina As Integer, disciplinaGlobal As Boolean, fkGrupoOpcaoDisciplinar As Integer, pkCurso As Integer)
            MyBase.New(sessionId)
            Me.PK_MatrizCurricular = pkMatrizCurricular
            Me.PK_Disciplina = pkDisciplina
            Me.DisciplinaGlobal = disciplinaGlobal
            Me.FK_GrupoOpcaoDisciplinar = fkGrupoOpcaoDisciplinar
            Me.PK_Curso = pkCurso
        End Sub
    End Class
End Namespace
