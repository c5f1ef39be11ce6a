Namespace InovarDal

    ''' <summary>Reads of the curriculum tables' rows (Object columns) into values.</summary>
    Friend Module Ler
        ''' <summary>
        ''' Int, Dbl, Txt and Bool map both Nothing and DBNull to 0, 0, "" or False, so a NULL cell
        ''' or a column from an unmatched LEFT JOIN reads as a default instead of failing.
        ''' </summary>
        Public Function Int(v As Object) As Integer
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return 0
            Return CInt(v)
        End Function

        Public Function Dbl(v As Object) As Double
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return 0
            Return CDbl(v)
        End Function

        Public Function Txt(v As Object) As String
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return ""
            Return CStr(v)
        End Function

        Public Function Bool(v As Object) As Boolean
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return False
            ' Goes through CLng so flags stored as integers convert: 1 or -1 give True, 0 gives
            ' False.
            Return CLng(v) <> 0
        End Function
    End Module

    ''' <summary>Who changed what in the curricula (LogCurriculo).</summary>
    Public Module LogCurriculos
        ''' <summary>
        ''' Writes one log row per call. accao is used as a composite format only when values are
        ''' given: ("Distribuição da disciplina {0} do registo do aluno", 42) stores the text with
        ''' 42 in place of {0}, while with no values the text is stored as is, braces included.
        ''' Nothing for user or IP is stored as "".
        ''' </summary>
        Public Sub Regista(utilizador As String, ip As String, accao As String, ParamArray valores As Object())
            BaseDados.Executa("INSERT INTO LogCurriculo (Utilizador, IP, Accao) VALUES (@p0, @p1, @p2)",
                              If(utilizador, ""), If(ip, ""), If(valores.Length = 0, accao, String.Format(accao, valores)))
        End Sub
    End Module

End Namespace

Namespace InovarDal.DALENSINOBASICO

    ''' <summary>A school's course, with its curriculum settings (CursoCurriculo) and its director in a school year.</summary>
    Public Class Curso
        Public Property Pk_Curso As Integer
        Public Property Fk_Escola As Integer
        Public Property Fk_NivelEnsino As Integer
        Public Property Nome As String = ""
        Public Property DecretoLei As String = ""
        Public Property Codigo_Interno As Integer
        Public Property AnoLectivoInicio As Integer
        Public Property AnoLectivoFim As Integer
        Public Property CursoOficial As Boolean
        Public Property Activo As Boolean = True
        Public Property Fk_CursoOficial As Integer
        Public Property CursoComUC As Boolean
        Public Property UsaUFCDs As Boolean
        Public Property DiretorDeCursoPodeEditarCurso As Boolean
        Public Property Fk_ProfessorDirectorCurso As Integer

        ''' <summary>
        ''' A Pk_Curso of 0 marks an object that came from no row, as Le returns for an unknown key.
        ''' </summary>
        Public ReadOnly Property IsNew As Boolean
            Get
                Return Pk_Curso = 0
            End Get
        End Property

        ''' <summary>The course with its director in the school year; a course that isn't there reads as a new one.</summary>
        Public Shared Function Le(pkCurso As Integer, anoLectivo As Integer) As Curso
            ' Both joins are LEFT, so a course with no CursoCurriculo row or no director still
            ' comes back, with those columns NULL and read as 0 or False. The school-year test
            ' sits in the ON clause and not in WHERE, so a director of another year gives NULLs
            ' instead of dropping the course.
            Dim dt = BaseDados.Consulta(
                "SELECT c.PK_Curso, c.FK_Escola, c.FK_NivelEnsino, c.Nome, c.DecretoLei, c.Codigo_Interno, c.AnoLectivoInicio, c.AnoLectivoFim, c.CursoOficial, c.Activo, " &
                "cc.FK_CursoOficial, cc.CursoComUC, cc.UsaUFCDs, cc.DiretorPodeEditar, d.FK_Professor " &
                "FROM Curso c LEFT JOIN CursoCurriculo cc ON cc.FK_Curso = c.PK_Curso LEFT JOIN DiretorCurso d ON d.FK_Curso = c.PK_Curso AND d.AnoLectivo = @p1 " &
                "WHERE c.PK_Curso = @p0", pkCurso, anoLectivo)
            If dt.Rows.Count = 0 Then Return New Curso
            ' Only the first row is read; if the joins match several rows, the others are ignored.
            Dim r = dt.Rows(0)
            ' The indexes follow the order of the SELECT list, so adding or moving a column there
            ' means shifting these too.
            Return New Curso With {.Pk_Curso = Int(r(0)), .Fk_Escola = Int(r(1)), .Fk_NivelEnsino = Int(r(2)), .Nome = Txt(r(3)), .DecretoLei = Txt(r(4)),
                .Codigo_Interno = Int(r(5)), .AnoLectivoInicio = Int(r(6)), .AnoLectivoFim = Int(r(7)), .CursoOficial = Bool(r(8)), .Activo = Bool(r(9)),
                .Fk_CursoOficial = Int(r(10)), .CursoComUC = Bool(r(11)), .UsaUFCDs = Bool(r(12)), .DiretorDeCursoPodeEditarCurso = Bool(r(13)), .Fk_ProfessorDirectorCurso = Int(r(14))}
        End Function
    End Class

    ''' <summary>A subject of a course's curricular matrix.</summary>
    Public Class MatrizCurricular
        Public Property Pk_MatrizCurricular As Integer
        Public Property Fk_Curso As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Fk_GrupoOpcaoDisciplinar As Integer
        Public Property Ordem As Integer
        Public Property Activo As Boolean = True
        Public Property Categoria As String = ""
        Public Property SubCategoria As String = ""
        Public Property CargaHorariaTotal As Double

        Public ReadOnly Property IsNew As Boolean
            Get
                Return Pk_MatrizCurricular = 0
            End Get
        End Property

        ''' <summary>
        ''' The order must match DaLinha's indexes: r(0) is PK_MatrizCurricular and r(8) is
        ''' CargaHorariaTotal. Le and DoCurso both select with it.
        ''' </summary>
        Friend Const Colunas As String = "PK_MatrizCurricular, FK_Curso, FK_Disciplina, FK_GrupoOpcaoDisciplinar, Ordem, Activo, Categoria, SubCategoria, CargaHorariaTotal"

        Friend Shared Function DaLinha(r As DataRow) As MatrizCurricular
            Return New MatrizCurricular With {.Pk_MatrizCurricular = Int(r(0)), .Fk_Curso = Int(r(1)), .Fk_Disciplina = Int(r(2)), .Fk_GrupoOpcaoDisciplinar = Int(r(3)),
                .Ordem = Int(r(4)), .Activo = Bool(r(5)), .Categoria = Txt(r(6)), .SubCategoria = Txt(r(7)), .CargaHorariaTotal = Dbl(r(8))}
        End Function

        Public Shared Function Le(pkMatrizCurricular As Integer) As MatrizCurricular
            Dim dt = BaseDados.Consulta("SELECT " & Colunas & " FROM MatrizCurricular WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular)
            ' An unknown key gives an empty object whose IsNew is True, never Nothing.
            Return If(dt.Rows.Count = 0, New MatrizCurricular, DaLinha(dt.Rows(0)))
        End Function

        Public Shared Function DoCurso(pkCurso As Integer) As List(Of MatrizCurricular)
            ' PK_MatrizCurricular breaks ties, so subjects with the same Ordem keep a fixed order,
            ' lower key first.
            Return BaseDados.Consulta("SELECT " & Colunas & " FROM MatrizCurricular WHERE FK_Curso = @p0 ORDER BY Ordem, PK_MatrizCurricular", pkCurso).
                Rows.Cast(Of DataRow).Select(AddressOf DaLinha).ToList()
        End Function
    End Class

    ''' <summary>A subject: official, or created by a school.</summary>
    Public Class Disciplina
        Public Property Pk_Disciplina As Integer
        Public Property NomeExtenso As String = ""
        Public Property NomeReduzido As String = ""
        Public Property Sigla As String = ""
        Public Property Oficial As Boolean
        Public Property Fk_Escola As Integer

        Public ReadOnly Property IsNew As Boolean
            Get
                Return Pk_Disciplina = 0
            End Get
        End Property

        ''' <summary>
        ''' The same positional contract as MatrizCurricular.Colunas; Le and
        ''' DisciplinaCollection.Load both read it through DaLinha.
        ''' </summary>
        Friend Const Colunas As String = "PK_Disciplina, NomeExtenso, NomeReduzido, Sigla, Oficial, FK_Escola"

        Friend Shared Function DaLinha(r As DataRow) As Disciplina
            Return New Disciplina With {.Pk_Disciplina = Int(r(0)), .NomeExtenso = Txt(r(1)), .NomeReduzido = Txt(r(2)), .Sigla = Txt(r(3)), .Oficial = Bool(r(4)), .Fk_Escola = Int(r(5))}
        End Function

        Public Shared Function Le(pkDisciplina As Integer) As Disciplina
            Dim dt = BaseDados.Consulta("SELECT " & Colunas & " FROM Disciplina WHERE PK_Disciplina = @p0", pkDisciplina)
            Return If(dt.Rows.Count = 0, New Disciplina, DaLinha(dt.Rows(0)))
        End Function
    End Class

    ''' <summary>Every subject.</summary>
    Public Class DisciplinaCollection
        Inherits List(Of Disciplina)

        Public Function Load() As DisciplinaCollection
            ' Cleared first so a second Load replaces the list instead of appending; returning Me
            ' lets it chain, as in New DisciplinaCollection().Load().
            Clear()
            AddRange(BaseDados.Consulta("SELECT " & Disciplina.Colunas & " FROM Disciplina ORDER BY NomeExtenso").Rows.Cast(Of DataRow).Select(AddressOf Disciplina.DaLinha))
            Return Me
        End Function

        Public Function GetList() As List(Of Disciplina)
            ' Returns a separate list, so adding to it or removing from it leaves the collection
            ' unchanged.
            Return New List(Of Disciplina)(Me)
        End Function
    End Class

End Namespace

Namespace InovarDal.AlunosOrmModel

    ''' <summary>Whether a matrix subject counts for approval in a school year.</summary>
    Public Class ExcluirAvaliacao
        Public Property IdMatrizCurricular As Integer
        Public Property AnoLetivo As Integer
        Public Property Excluir As Boolean
    End Class

End Namespace

Namespace InovarDal.DataAcessFactorys

    Public Class ExcluirAvaliacaoFactory
        ''' <summary>The stored settings of a course's subjects in a school year.</summary>
        Public Shared Function GetConfig(pkCurso As Integer, anoLetivo As Integer) As List(Of AlunosOrmModel.ExcluirAvaliacao)
            ' The join limits the result to this course's matrix subjects. A subject with no
            ' stored row for the year is absent from the result; it is not returned with Excluir
            ' False.
            Return BaseDados.Consulta("SELECT e.FK_MatrizCurricular, e.AnoLectivo, e.Excluir FROM ExcluirAvaliacao e JOIN MatrizCurricular m ON m.PK_MatrizCurricular = e.FK_MatrizCurricular " &
                                      "WHERE m.FK_Curso = @p0 AND e.AnoLectivo = @p1", pkCurso, anoLetivo).Rows.Cast(Of DataRow).
                Select(Function(r) New AlunosOrmModel.ExcluirAvaliacao With {.IdMatrizCurricular = Int(r(0)), .AnoLetivo = Int(r(1)), .Excluir = Bool(r(2))}).ToList()
        End Function

        Public Shared Sub SaveConfig(lista As IEnumerable(Of AlunosOrmModel.ExcluirAvaliacao), utilizador As String, ip As String)
            For Each e In lista
                ' Each item is written by its own Executa call, so items written before a failing
                ' one stay written. With INSERT OR REPLACE, a row that clashes with an existing
                ' one on a unique or primary key replaces it.
                BaseDados.Executa("INSERT OR REPLACE INTO ExcluirAvaliacao (FK_MatrizCurricular, AnoLectivo, Excluir) VALUES (@p0, @p1, @p2)", e.IdMatrizCurricular, e.AnoLetivo, e.Excluir)
            Next
            ' The log lists only the excluded subjects, comma-joined: items 12 (True), 15 (False)
            ' and 20 (True) log "12,20"; with none excluded, {0} becomes empty.
            LogCurriculos.Regista(utilizador, ip, "Disciplinas que não contam para aprovação: {0}", String.Join(",", lista.Where(Function(x) x.Excluir).Select(Function(x) x.IdMatrizCurricular)))
        End Sub
    End Class

End Namespace
