Namespace InovarServices.DALDTOs

    ''' <summary>A subject of a class and its MISI correspondence: code, parameter and whether it is exported.</summary>
    Public Class DTOEquivalenciaDisciplinasMISI
        Public Property PK_DisciplinaTurmaMISI As Integer
        Public Property PK_Disciplina As Integer
        Public Property FK_MatrizCurricular As Integer
        Public Property NomeExtenso As String = ""
        ''' <summary>The subject's option group (22: first foreign language, 24: second).</summary>
        Public Property FK_GrupoOpcaoDisciplinar As Integer
        ''' <summary>The MISI subject's code (0: none).</summary>
        Public Property Cod_Misi As Integer
        Public Property ParametroDisciplina As String = ""
        Public Property ExportarDisciplina_MISI As Boolean = True
    End Class

    ''' <summary>A subject of MISI's list.</summary>
    Public Class DTODisciplinaMISI
        Public Property CodDisc As String
        Public Property Disciplina As String
    End Class

    ''' <summary>A class of the school year: its name, its school year's name, its school's and its course.</summary>
    Public Class DTOTurmas
        Public Property PK_Turma As Integer
        Public Property NomeTurma As String = ""
        Public Property NomeAnoEscolarFinal As String = ""
        Public Property NomeEscola As String = ""
        Public Property FK_Curso As Integer
    End Class

    ''' <summary>A student of a class's subject and his MISI parameter (and the IGeFE subject it is exported as, in JSON).</summary>
    Public Class DTODisciplinaTurmaMISIAluno
        ''' <summary>0 while the student has no parameter saved.</summary>
        Public Property PK_DisciplinaTurmaMISIAluno As Integer
        Public Property FK_Aluno As Integer
        Public Property Numero_Processo As Integer
        Public Property Nome_Aluno As String = ""
        Public Property Nome_Parametro As String = ""
        Public Property DisciplinaIgefe As String = ""
    End Class

    ''' <summary>A clause of a CEF course's training contract.</summary>
    Public Class DTOContratoCursoCEF
        Public Property PK_CursoContratoFormacao As Integer
        Public Property Clausula As String = ""
        Public Property TituloClausula As String = ""
        Public Property Contrato As String = ""
    End Class

End Namespace

Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>A professional subject and its MISI code and parameter.</summary>
    Public Class DTOEquivalenciaDisciplinasMISI
        Public Property PK_Disciplina As Integer
        Public Property Nome_Disciplina As String = ""
        Public Property Cod_ME As String = "0"
        Public Property Parametro_DisciplinaMISI As String = ""
        ''' <summary>The school may change the subject's code.</summary>
        Public Property _PassouAPoderMexer As Boolean

        Public Sub New(pkDisciplina As Integer, nomeDisciplina As String, codME As String, parametro As String, passouAPoderMexer As Boolean)
            PK_Disciplina = pkDisciplina : Nome_Disciplina = nomeDisciplina : Cod_ME = If(codME, "0") : Parametro_DisciplinaMISI = If(parametro, "") : _PassouAPoderMexer = passouAPoderMexer
        End Sub
    End Class

    ''' <summary>A professional subject of MISI's list.</summary>
    Public Class DTODisciplinaProfissionalMISI
        Public Property Cod_ME As String
        Public Property Nome_Disciplina As String
    End Class

End Namespace
