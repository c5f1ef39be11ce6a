Namespace InovarDal.DALENSINOBASICO

    ''' <summary>A secondary matrix subject's component (TipoDisciplina).</summary>
    Public Class CorrespondenciaTipoDisciplinasSecundario
        Public Property Fk_MatrizCurricular As Integer
        Public Property Fk_TipoDisciplina As Integer
    End Class

    ''' <summary>A table and its columns as a query names them.</summary>
    Public Class TableSchema
        ''' <summary>
        ''' Goes into the FROM clause as plain text.
        ''' </summary>
        Public ReadOnly Property Origem As String
        Public Sub New(origem As String)
            Me.Origem = origem
        End Sub
    End Class

    Public Class TableColumn
        Public ReadOnly Property Nome As String
        Public Sub New(nome As String)
            Me.Nome = nome
        End Sub
    End Class

    ''' <summary>A class (Turma), by its key; a class that isn't there is a new one.</summary>
    Public Class Turma
        ''' <summary>
        ''' SQL column names; AnoLectivo is qualified with its table so it stays unambiguous once
        ''' other tables are joined.
        ''' </summary>
        Public Class Columns
            Public Const Pk_Turma As String = "PK_Turma"
            Public Const AnoLectivo As String = "Turma.AnoLectivo"
        End Class
        Public Shared ReadOnly Schema As New TableSchema("Turma")
        ''' <summary>
        ''' Written as table.column, the form InnerJoin splits to find the table.
        ''' </summary>
        Public Shared ReadOnly Pk_TurmaColumn As New TableColumn("Turma.PK_Turma")

        Public Property Pk_Turma As Integer
        Public Property Nome As String = ""
        Public Property AnoLectivo As Integer

        Public ReadOnly Property IsNew As Boolean
            Get
                Return Pk_Turma = 0
            End Get
        End Property

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Loads by key; with no such row the object keeps its defaults, so Pk_Turma stays 0 and
        ''' IsNew is True.
        ''' </summary>
        Public Sub New(pkTurma As Integer)
            Dim dt = BaseDados.Consulta("SELECT PK_Turma, Nome, AnoLectivo FROM Turma WHERE PK_Turma = @p0", pkTurma)
            If dt.Rows.Count = 0 Then Return
            Pk_Turma = Int(dt.Rows(0)(0)) : Nome = Txt(dt.Rows(0)(1)) : AnoLectivo = Int(dt.Rows(0)(2))
        End Sub
    End Class

    ''' <summary>A student's enrolment in a subject in a class: how he takes it and its situation.</summary>
    Public Class MatriculaDisciplina
        Public Property Fk_Aluno As Integer
        Public Property Fk_Turma As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Fk_GrupoOpcaoDisciplinar As Integer
        Public Property Modalidade As String = ""
        Public Property Fk_SituacaoMatricula As Integer
        ''' <summary>
        ''' Here newness is a settable flag, True until changed, and is not derived from a key.
        ''' </summary>
        Public Property IsNew As Boolean = True
    End Class

    ''' <summary>A query over the tables (select, from, joins, equal conditions), its values as parameters.</summary>
    Public Class DB
        ''' <summary>
        ''' Starts a chain such as
        ''' DB.Select(...).From(...).InnerJoin(...).Where(...).IsEqualTo(...).And(...).IsEqualTo(...).ExecuteDataSet().
        ''' Column and table names go into the SQL text as given; only the IsEqualTo values become
        ''' parameters.
        ''' </summary>
        Public Shared Function [Select](ParamArray colunas As String()) As SqlQuery
            Return New SqlQuery(colunas)
        End Function
    End Class

    Public Class SqlQuery
        Private ReadOnly _colunas As String()
        ''' <summary>
        ''' Stays Nothing until From is called; ExecuteDataSet writes it after FROM, so From has to
        ''' come before it.
        ''' </summary>
        Private _origem As String
        Private ReadOnly _juncoes As New List(Of String)
        Private ReadOnly _condicoes As New List(Of String)
        Private ReadOnly _valores As New List(Of Object)

        Friend Sub New(colunas As String())
            _colunas = colunas
        End Sub

        Public Function From(tabela As TableSchema) As SqlQuery
            _origem = tabela.Origem
            Return Me
        End Function

        ''' <summary>Joins the table of the first column on it being equal to the second.</summary>
        Public Function InnerJoin(coluna As TableColumn, igualA As TableColumn) As SqlQuery
            ' The joined table is the text before the first dot of the first column: with
            ' "Turma.PK_Turma" as the first column, the clause is "INNER JOIN Turma ON
            ' Turma.PK_Turma = " followed by the second column. A name with no dot is used whole
            ' as the table.
            _juncoes.Add("INNER JOIN " & coluna.Nome.Split("."c)(0) & " ON " & coluna.Nome & " = " & igualA.Nome)
            Return Me
        End Function

        Public Function Where(coluna As String) As Condicao
            Return New Condicao(Me, coluna)
        End Function

        ''' <summary>
        ''' Does the same as Where: every condition is joined with AND, so the two are
        ''' interchangeable.
        ''' </summary>
        Public Function [And](coluna As String) As Condicao
            Return New Condicao(Me, coluna)
        End Function

        Friend Function Igual(coluna As String, valor As Object) As SqlQuery
            ' The parameter number is the count of values already added, so it matches the
            ' positional @p names of BaseDados.Comando: the first condition binds @p0 and the
            ' second @p1.
            _condicoes.Add(coluna & " = @p" & _valores.Count)
            _valores.Add(valor)
            Return Me
        End Function

        Public Function ExecuteDataSet() As DataSet
            ' Joins and conditions are written in the order they were added; with no conditions
            ' the WHERE clause is left out and every joined row comes back.
            Dim sql = "SELECT " & String.Join(", ", _colunas) & " FROM " & _origem & " " & String.Join(" ", _juncoes) &
                      If(_condicoes.Count = 0, "", " WHERE " & String.Join(" AND ", _condicoes))
            Dim ds As New DataSet
            ' The DataTable from Consulta is the only table in the DataSet, Tables(0).
            ds.Tables.Add(BaseDados.Consulta(sql, _valores.ToArray()))
            Return ds
        End Function

        ''' <summary>
        ''' Holds the query and the column between Where or And and IsEqualTo; the condition is
        ''' added only when IsEqualTo runs.
        ''' </summary>
        Public Class Condicao
            Private ReadOnly _consulta As SqlQuery
            Private ReadOnly _coluna As String
            Friend Sub New(consulta As SqlQuery, coluna As String)
                _consulta = consulta
                _coluna = coluna
            End Sub
            Public Function IsEqualTo(valor As Object) As SqlQuery
                Return _consulta.Igual(_coluna, valor)
            End Function
        End Class
    End Class

End Namespace

Namespace InovarDal.DALIDENT

    ''' <summary>A secondary student's record in a course (habilitações).</summary>
    Public Class HabilitacoesSecundario
        Public Property Pk_HabilitacoesSecundario As Integer
        Public Property Fk_Aluno As Integer
        Public Property Fk_Curso As Integer
        Public Property IgnorarExames As Boolean

        ''' <summary>
        ''' For an unknown key every property keeps its default, and Pk_HabilitacoesSecundario stays
        ''' 0.
        ''' </summary>
        Public Sub New(pkHabilitacoesSecundario As Integer)
            Dim dt = BaseDados.Consulta("SELECT PK_HabilitacoesSecundario, FK_Aluno, FK_Curso, IgnorarExames FROM HabilitacoesSecundario WHERE PK_HabilitacoesSecundario = @p0", pkHabilitacoesSecundario)
            If dt.Rows.Count = 0 Then Return
            Dim r = dt.Rows(0)
            Pk_HabilitacoesSecundario = Int(r(0)) : Fk_Aluno = Int(r(1)) : Fk_Curso = Int(r(2)) : IgnorarExames = Bool(r(3))
        End Sub

        Public Sub Save()
            ' Writes only IgnorarExames; the other properties are not saved. With a key of 0 no
            ' row matches and nothing changes.
            BaseDados.Executa("UPDATE HabilitacoesSecundario SET IgnorarExames = @p1 WHERE PK_HabilitacoesSecundario = @p0", Pk_HabilitacoesSecundario, IgnorarExames)
        End Sub
    End Class

    ''' <summary>A secondary student's grades in a subject: per year, the internal final one (CIF), the exam's and the final.</summary>
    Public Class HabilitacoesSecundarioNotas
        Public Property Pk_HabilitacoesSecundarioNotas As Integer
        Public Property Fk_HabilitacoesSecundario As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Fk_GrupoOpcaoDisciplinar As Integer
        Public Property Nota10 As String = ""
        Public Property Nota11 As String = ""
        Public Property Nota12 As String = ""
        Public Property CIF As String = ""
        Public Property Exame As String = ""
        Public Property NotaFinal As String = ""
        Public Property Exame11Ano As Boolean
        Public Property Exame12Ano As Boolean

        Public ReadOnly Property IsNew As Boolean
            Get
                Return Pk_HabilitacoesSecundarioNotas = 0
            End Get
        End Property

        ''' <summary>
        ''' The order must match DaLinha's indexes, r(0) to r(11).
        ''' </summary>
        Friend Const Colunas As String = "PK_HabilitacoesSecundarioNotas, FK_HabilitacoesSecundario, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Nota10, Nota11, Nota12, CIF, Exame, NotaFinal, Exame11Ano, Exame12Ano"

        Public Shared Function DaLinha(r As DataRow) As HabilitacoesSecundarioNotas
            Return New HabilitacoesSecundarioNotas With {.Pk_HabilitacoesSecundarioNotas = Int(r(0)), .Fk_HabilitacoesSecundario = Int(r(1)), .Fk_Disciplina = Int(r(2)),
                .Fk_GrupoOpcaoDisciplinar = Int(r(3)), .Nota10 = Txt(r(4)), .Nota11 = Txt(r(5)), .Nota12 = Txt(r(6)), .CIF = Txt(r(7)), .Exame = Txt(r(8)), .NotaFinal = Txt(r(9)),
                .Exame11Ano = Bool(r(10)), .Exame12Ano = Bool(r(11))}
        End Function

        ''' <summary>The grades of a student's record.</summary>
        Public Shared Function DoRegisto(pkHabilitacoesSecundario As Integer) As List(Of HabilitacoesSecundarioNotas)
            Return BaseDados.Consulta("SELECT " & Colunas & " FROM HabilitacoesSecundarioNotas WHERE FK_HabilitacoesSecundario = @p0", pkHabilitacoesSecundario).
                Rows.Cast(Of DataRow).Select(AddressOf DaLinha).ToList()
        End Function
    End Class

End Namespace

Namespace InovarDal.IdentOrmModel

    ''' <summary>In which secondary years a subject of a student's record is offered to him, and its order.</summary>
    Public Class HabSecundarioDistribuicacao
        Public Property Fk_HabilitacoesSecundarioNotas As Integer
        Public Property Oferecida10 As Boolean
        Public Property Oferecida11 As Boolean
        Public Property Oferecida12 As Boolean
        Public Property Ordem As Integer
    End Class

End Namespace

Namespace InovarDal.DataAcessFactorys

    Public Class HabSecundarioDistribuicaoFactory
        ''' <summary>The distribution of the student's subject (its years default to none), Nothing for no such subject.</summary>
        Public Shared Function GetByIdHabilitacaoSecundarioNotas(pkHabilitacoesSecundarioNotas As Integer) As IdentOrmModel.HabSecundarioDistribuicacao
            ' Escalar returns Nothing when the grades row doesn't exist, so this Nothing means
            ' there is no such subject, not an empty distribution.
            If BaseDados.Escalar("SELECT 1 FROM HabilitacoesSecundarioNotas WHERE PK_HabilitacoesSecundarioNotas = @p0", pkHabilitacoesSecundarioNotas) Is Nothing Then Return Nothing
            ' The defaults: offered in no year, with Ordem 0. They are kept when no distribution
            ' is stored yet.
            Dim d As New IdentOrmModel.HabSecundarioDistribuicacao With {.Fk_HabilitacoesSecundarioNotas = pkHabilitacoesSecundarioNotas}
            Dim dt = BaseDados.Consulta("SELECT Oferecida10, Oferecida11, Oferecida12, Ordem FROM HabSecundarioDistribuicao WHERE FK_HabilitacoesSecundarioNotas = @p0", pkHabilitacoesSecundarioNotas)
            If dt.Rows.Count > 0 Then
                d.Oferecida10 = Bool(dt.Rows(0)(0)) : d.Oferecida11 = Bool(dt.Rows(0)(1)) : d.Oferecida12 = Bool(dt.Rows(0)(2)) : d.Ordem = Int(dt.Rows(0)(3))
            End If
            Return d
        End Function

        Public Shared Sub Save(d As IdentOrmModel.HabSecundarioDistribuicacao, utilizador As String)
            ' INSERT OR REPLACE lets one Save create the row or replace the one that clashes on a
            ' unique or primary key. The log entry is written with an empty IP.
            BaseDados.Executa("INSERT OR REPLACE INTO HabSecundarioDistribuicao (FK_HabilitacoesSecundarioNotas, Oferecida10, Oferecida11, Oferecida12, Ordem) VALUES (@p0, @p1, @p2, @p3, @p4)",
                              d.Fk_HabilitacoesSecundarioNotas, d.Oferecida10, d.Oferecida11, d.Oferecida12, d.Ordem)
            LogCurriculos.Regista(utilizador, "", "Distribuição da disciplina {0} do registo do aluno", d.Fk_HabilitacoesSecundarioNotas)
        End Sub
    End Class

End Namespace
