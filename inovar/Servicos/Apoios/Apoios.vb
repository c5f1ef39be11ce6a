Imports InovarDal
Imports InovarServices.DALDTOs

' The categories of learning difficulties of a course's subject in a school year (CategoriaDificuldade) and their
' difficulties (Dificuldade): the "Apoios" tab.

Namespace InovarServices.DALDTOs

    ''' <summary>A category of difficulties of a course's subject, with its difficulties.</summary>
    <Serializable>
    Public Class DtoCategoriasDificuldadesDisciplinaCurso
        Public Property idCategoriaDificuldade As Integer
        Public Property descricaoCategoriaDificuldade As String = ""
        Public Property nomeDaDisciplina As String = ""
        Public Property lista As New List(Of DtoDificuldadesCursos)
    End Class

    <Serializable>
    Public Class DtoDificuldadesCursos
        Public Property idDificuldade As Integer
        Public Property descricaoDificuldade As String = ""
        Public Property idCategoria As Integer

        Public Sub New()
        End Sub

        Public Sub New(idDificuldade As Integer, descricaoDificuldade As String, idCategoria As Integer)
            Me.idDificuldade = idDificuldade
            Me.descricaoDificuldade = descricaoDificuldade
            Me.idCategoria = idCategoria
        End Sub
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    Public Class ApoiosService

        ''' <summary>The subject's categories in the course and school year, each with its difficulties.</summary>
        Public Function CarregarCategoriasDificuldadesPorDisciplina(idDisciplina As Integer, idCurso As Integer, anoLectivo As Integer) As List(Of DtoCategoriasDificuldadesDisciplinaCurso)
            Return BaseDados.Consulta("SELECT c.PK_CategoriaDificuldade, c.Descricao, IFNULL(d.NomeExtenso, '') FROM CategoriaDificuldade c LEFT JOIN Disciplina d ON d.PK_Disciplina = c.FK_Disciplina " &
                                      "WHERE c.FK_Disciplina = @p0 AND c.FK_Curso = @p1 AND c.AnoLectivo = @p2 ORDER BY c.Descricao", idDisciplina, idCurso, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r) New DtoCategoriasDificuldadesDisciplinaCurso With {.idCategoriaDificuldade = CInt(r(0)), .descricaoCategoriaDificuldade = CStr(r(1)),
                    .nomeDaDisciplina = CStr(r(2)), .lista = DaDificuldadesDaCategoria(CInt(r(0)))}).ToList()
        End Function

        Public Function daIdCursoPelaMatrizCurricular(idMatrizCurricular As Integer) As Integer
            Return Ler.Int(BaseDados.Escalar("SELECT FK_Curso FROM MatrizCurricular WHERE PK_MatrizCurricular = @p0", idMatrizCurricular))
        End Function

        Public Function DaDificuldadesDaCategoria(idCategoria As Integer) As List(Of DtoDificuldadesCursos)
            Return BaseDados.Consulta("SELECT PK_Dificuldade, Descricao FROM Dificuldade WHERE FK_CategoriaDificuldade = @p0 ORDER BY PK_Dificuldade", idCategoria).Rows.Cast(Of DataRow).
                Select(Function(r) New DtoDificuldadesCursos(CInt(r(0)), CStr(r(1)), idCategoria)).ToList()
        End Function

        ''' <summary>Whether a student's support process names the difficulty.</summary>
        Public Function DificuldadeTemProcessoAssociados(idDificuldade As Integer) As Boolean
            Return idDificuldade > 0 AndAlso CLng(BaseDados.Escalar("SELECT COUNT(*) FROM ProcessoApoioDificuldade WHERE FK_Dificuldade = @p0", idDificuldade)) > 0
        End Function

        ''' <summary>
        ''' Gives the school year each (category, difficulty) of another year: the subject's category of the same name in
        ''' the year (created when missing) with the difficulty (unless it has one of that name).
        ''' </summary>
        Public Sub MigraDificuldades(dificuldades As List(Of Tuple(Of Integer, Integer)), anoLectivo As Integer, utilizador As String, ip As String)
            For Each d In dificuldades
                Dim c = BaseDados.Consulta("SELECT FK_Curso, FK_Disciplina, Descricao FROM CategoriaDificuldade WHERE PK_CategoriaDificuldade = @p0", d.Item1)
                If c.Rows.Count = 0 Then Continue For
                Dim desc = Ler.Txt(BaseDados.Escalar("SELECT Descricao FROM Dificuldade WHERE PK_Dificuldade = @p0", d.Item2))
                ApoiosDados.Copia(CInt(c.Rows(0)(0)), CInt(c.Rows(0)(1)), anoLectivo, CStr(c.Rows(0)(2)), desc)
            Next
            LogCurriculos.Regista(utilizador, ip, "Recuperou {0} dificuldades para {1}", dificuldades.Count, anoLectivo)
        End Sub

        ''' <summary>Creates the subject's category in the course and school year; 0 when it already has one of that name.</summary>
        Public Function CriaCategoria(idCurso As Integer, idDisciplina As Integer, anoLectivo As Integer, descricao As String, utilizador As String, ip As String) As Integer
            If ApoiosDados.Categoria(idCurso, idDisciplina, anoLectivo, descricao) > 0 Then Return 0
            Dim pk = BaseDados.Insere("INSERT INTO CategoriaDificuldade (FK_Curso, FK_Disciplina, AnoLectivo, Descricao) VALUES (@p0, @p1, @p2, @p3)", idCurso, idDisciplina, anoLectivo, Trim(descricao))
            LogCurriculos.Regista(utilizador, ip, "Criou a categoria de dificuldades {0} ({1})", pk, descricao)
            Return pk
        End Function
    End Class

    Friend Module ApoiosDados
        ''' <summary>The subject's category of that name (compared trimmed, in any case) in the course and year; 0 when none.</summary>
        Public Function Categoria(idCurso As Integer, idDisciplina As Integer, anoLectivo As Integer, descricao As String) As Integer
            Return Ler.Int(BaseDados.Escalar("SELECT PK_CategoriaDificuldade FROM CategoriaDificuldade WHERE FK_Curso = @p0 AND FK_Disciplina = @p1 AND AnoLectivo = @p2 " &
                                             "AND LOWER(TRIM(Descricao)) = LOWER(TRIM(@p3))", idCurso, idDisciplina, anoLectivo, descricao))
        End Function

        ''' <summary>
        ''' Gives the subject in the course and year the category (created when missing) and, unless blank or already
        ''' there, the difficulty. Whether the difficulty was added.
        ''' </summary>
        Public Function Copia(idCurso As Integer, idDisciplina As Integer, anoLectivo As Integer, nomeCategoria As String, dificuldade As String) As Boolean
            Dim pk = Categoria(idCurso, idDisciplina, anoLectivo, nomeCategoria)
            If pk = 0 Then pk = BaseDados.Insere("INSERT INTO CategoriaDificuldade (FK_Curso, FK_Disciplina, AnoLectivo, Descricao) VALUES (@p0, @p1, @p2, @p3)",
                                                idCurso, idDisciplina, anoLectivo, Trim(nomeCategoria))
            If String.IsNullOrWhiteSpace(dificuldade) Then Return False
            If CLng(BaseDados.Escalar("SELECT COUNT(*) FROM Dificuldade WHERE FK_CategoriaDificuldade = @p0 AND LOWER(TRIM(Descricao)) = LOWER(TRIM(@p1))", pk, dificuldade)) > 0 Then Return False
            BaseDados.Insere("INSERT INTO Dificuldade (FK_CategoriaDificuldade, Descricao) VALUES (@p0, @p1)", pk, Trim(dificuldade))
            Return True
        End Function
    End Module

End Namespace

Namespace InovarServices

    ''' <summary>A category of difficulties: its difficulties written and deleted, and the category deleted.</summary>
    Public Class CategoriasDificuldadesApoio
        Private ReadOnly _idCategoria As Integer

        Public Sub New(idCategoria As Integer)
            _idCategoria = idCategoria
        End Sub

        ''' <summary>Writes the difficulties (a new one, key 0, is added to the category and gets its key).</summary>
        Public Sub GravaDificuldades(dificuldades As List(Of DtoDificuldadesCursos), utilizador As String, ip As String)
            For Each d In dificuldades
                If d.idDificuldade = 0 Then
                    d.idDificuldade = BaseDados.Insere("INSERT INTO Dificuldade (FK_CategoriaDificuldade, Descricao) VALUES (@p0, @p1)", _idCategoria, Trim(d.descricaoDificuldade))
                    d.idCategoria = _idCategoria
                Else
                    BaseDados.Executa("UPDATE Dificuldade SET Descricao = @p1 WHERE PK_Dificuldade = @p0", d.idDificuldade, Trim(d.descricaoDificuldade))
                End If
            Next
            LogCurriculos.Regista(utilizador, ip, "Gravou {0} dificuldades da categoria {1}", dificuldades.Count, _idCategoria)
        End Sub

        ''' <summary>Deletes the difficulty, unless a support process names it. Whether it was deleted.</summary>
        Public Function ApagaDificuldade(idDificuldade As Integer, utilizador As String, ip As String) As Boolean
            If New EnsinoBasico.ApoiosService().DificuldadeTemProcessoAssociados(idDificuldade) Then Return False
            BaseDados.Executa("DELETE FROM Dificuldade WHERE PK_Dificuldade = @p0 AND FK_CategoriaDificuldade = @p1", idDificuldade, _idCategoria)
            LogCurriculos.Regista(utilizador, ip, "Apagou a dificuldade {0}", idDificuldade)
            Return True
        End Function

        ''' <summary>Whether the category has difficulties.</summary>
        Public Function VerificaSeEstaCategoriaTemRelacoes() As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM Dificuldade WHERE FK_CategoriaDificuldade = @p0", _idCategoria)) > 0
        End Function

        Public Sub ApagaCategoria(utilizador As String, ip As String)
            BaseDados.Executa("DELETE FROM CategoriaDificuldade WHERE PK_CategoriaDificuldade = @p0 AND NOT EXISTS (SELECT 1 FROM Dificuldade WHERE FK_CategoriaDificuldade = @p0)", _idCategoria)
            LogCurriculos.Regista(utilizador, ip, "Apagou a categoria de dificuldades {0}", _idCategoria)
        End Sub

        ''' <summary>Whether the category has a difficulty of that name (as written).</summary>
        Public Function VerificaSeADificuldadeJaExiste(descricao As String) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM Dificuldade WHERE FK_CategoriaDificuldade = @p0 AND Descricao = @p1", _idCategoria, descricao)) > 0
        End Function
    End Class

End Namespace

Namespace InovarServices.CategoriasDificuldadesApoioHelper

    ''' <summary>Copies categories and difficulties of a course's subjects in a year to another course in the session's year.</summary>
    Public Class CopiarService

        ''' <summary>A (category, difficulty) of a subject (with its option group and component) of a course.</summary>
        <Serializable>
        Public Class CategoriaDificuldadeDisciplina
            Public Property fkCurso As Integer
            Public Property fkDisciplina As Integer
            Public Property disciplina As String = ""
            Public Property fkGrupo As Integer
            Public Property fkTipo As Integer
            Public Property Categoria As String = ""
            Public Property Dificuldade As String = ""
        End Class

        ''' <summary>The course's subjects' categories and difficulties in the school year (a category with none: a blank difficulty).</summary>
        Public Shared Function GetAllData(idCurso As Integer, anoLectivo As Integer) As List(Of CategoriaDificuldadeDisciplina)
            Return BaseDados.Consulta("SELECT c.FK_Curso, c.FK_Disciplina, d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, IFNULL(t.FK_TipoDisciplina, 0), c.Descricao, IFNULL(f.Descricao, '') " &
                                      "FROM CategoriaDificuldade c JOIN Disciplina d ON d.PK_Disciplina = c.FK_Disciplina " &
                                      "JOIN MatrizCurricular m ON m.FK_Curso = c.FK_Curso AND m.FK_Disciplina = c.FK_Disciplina " &
                                      "LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                      "LEFT JOIN Dificuldade f ON f.FK_CategoriaDificuldade = c.PK_CategoriaDificuldade " &
                                      "WHERE c.FK_Curso = @p0 AND c.AnoLectivo = @p1 ORDER BY d.NomeExtenso, c.Descricao, f.PK_Dificuldade", idCurso, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r) New CategoriaDificuldadeDisciplina With {.fkCurso = CInt(r(0)), .fkDisciplina = CInt(r(1)), .disciplina = CStr(r(2)), .fkGrupo = CInt(r(3)),
                    .fkTipo = CInt(r(4)), .Categoria = CStr(r(5)), .Dificuldade = CStr(r(6))}).ToList()
        End Function

        ''' <summary>
        ''' Gives each (category, difficulty) to the destination course's subject of the same subject, option group and
        ''' component in the school year; one the course lacks is left, as is what it already has.
        ''' </summary>
        Public Shared Sub SaveCategoriasEDificultadesEntreCursos(idCursoDestino As Integer, anoLectivo As Integer, utilizador As String, lista As List(Of CategoriaDificuldadeDisciplina))
            Dim n = 0
            For Each c In lista
                Dim destino = BaseDados.Consulta("SELECT m.FK_Disciplina FROM MatrizCurricular m LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                                 "WHERE m.FK_Curso = @p0 AND m.FK_Disciplina = @p1 AND m.FK_GrupoOpcaoDisciplinar = @p2 AND IFNULL(t.FK_TipoDisciplina, 0) = @p3",
                                                 idCursoDestino, c.fkDisciplina, c.fkGrupo, c.fkTipo)
                If destino.Rows.Count = 0 Then Continue For
                If EnsinoBasico.ApoiosDados.Copia(idCursoDestino, c.fkDisciplina, anoLectivo, c.Categoria, c.Dificuldade) Then n += 1
            Next
            LogCurriculos.Regista(utilizador, "", "Copiou {0} dificuldades para o curso {1} em {2}", n, idCursoDestino, anoLectivo)
        End Sub
    End Class

    ''' <summary>Replicates a subject's categories and difficulties to chosen subjects of a course.</summary>
    Public Class ReplicacaoService

        ''' <summary>A subject of a course's matrix.</summary>
        Public Class DisciplinaApoio
            Public Property idMatriz As Integer
            Public Property idDisciplina As Integer
            Public Property disciplina As String = ""
            Public Property idGrupo As Integer
            Public Property idTipo As Integer
        End Class

        ''' <summary>The course's active subjects.</summary>
        Public Shared Function GetDisciplinas(idCurso As Integer) As List(Of DisciplinaApoio)
            Return BaseDados.Consulta("SELECT m.PK_MatrizCurricular, m.FK_Disciplina, d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, IFNULL(t.FK_TipoDisciplina, 0) FROM MatrizCurricular m " &
                                      "JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                                      "WHERE m.FK_Curso = @p0 AND m.Activo = 1 ORDER BY m.Ordem, d.NomeExtenso", idCurso).Rows.Cast(Of DataRow).
                Select(Function(r) New DisciplinaApoio With {.idMatriz = CInt(r(0)), .idDisciplina = CInt(r(1)), .disciplina = CStr(r(2)), .idGrupo = CInt(r(3)), .idTipo = CInt(r(4))}).ToList()
        End Function

        ''' <summary>
        ''' Gives each chosen subject of the destination course the origin subject's categories and difficulties of the
        ''' school year; what it already has is left.
        ''' </summary>
        Public Shared Sub SaveCategoriasEDificultadesEntreDisciplinas(idDisciplina As Integer, idCurso As Integer, idCursoDestino As Integer, anoLectivo As Integer, utilizador As String,
                                                                      disciplinas As List(Of DisciplinaApoio))
            Dim origem = CopiarService.GetAllData(idCurso, anoLectivo).Where(Function(c) c.fkDisciplina = idDisciplina).
                Select(Function(c) Tuple.Create(c.Categoria, c.Dificuldade)).Distinct().ToList()
            For Each d In disciplinas
                For Each c In origem
                    EnsinoBasico.ApoiosDados.Copia(idCursoDestino, d.idDisciplina, anoLectivo, c.Item1, c.Item2)
                Next
            Next
            LogCurriculos.Regista(utilizador, "", "Replicou as dificuldades da disciplina {0} do curso {1} para {2} disciplinas do curso {3}", idDisciplina, idCurso, disciplinas.Count, idCursoDestino)
        End Sub
    End Class

End Namespace
