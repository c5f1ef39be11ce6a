Imports InovarDal
Imports InovarDal.DALENSINOBASICO
Imports InovarServices.DALDTOs

Namespace InovarServices.EnsinoBasico

    ''' <summary>
    ''' The school's courses as curricula: their matrix of subjects (MatrizCurricular) with each subject's hours per
    ''' year of study (DistribuicaoCurricular), the subjects themselves, and the grade scales of the levels.
    ''' </summary>
    Public Class CurriculosService

        ''' <summary>The course (a new, empty one for 0), with its director in the session's school year.</summary>
        Public Function DaCurso(pkCurso As Integer) As Curso
            ' Curso.Le gets the school year from the session through Contexto.AnoLectivo, so the
            ' same key can give a different director depending on the signed-in session's year.
            Return Curso.Le(pkCurso, AnoLectivo())
        End Function

        ''' <summary>
        ''' Both an unknown course and a query that finds no value fall back to 0 through the
        ''' If(..., 0).
        ''' </summary>
        Public Shared Function GetCodigoInternoCurso(pkCurso As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT Codigo_Interno FROM Curso WHERE PK_Curso = @p0", pkCurso), 0))
        End Function

        ''' <summary>
        ''' Delegates to Contexto.NivelDoCurso, which gives the course's FK_NivelEnsino, or 0 when
        ''' the course is not found.
        ''' </summary>
        Public Function DaIDNivelEnsinoPeloCurso(pkCurso As Integer) As Integer
            Return NivelDoCurso(pkCurso)
        End Function

        ''' <summary>
        ''' The course that owns a matrix row, or 0 when there is no such row.
        ''' </summary>
        Public Function GetCursoId(pkMatrizCurricular As Integer) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT FK_Curso FROM MatrizCurricular WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular), 0))
        End Function

        ''' <summary>
        ''' Two lookups in a row: matrix row to course, then course to level. A missing matrix row
        ''' gives course 0, and that in turn gives level 0.
        ''' </summary>
        Public Function DaIDNivelEnsinoPelaMatrizCurricular(pkMatrizCurricular As Integer) As Integer
            Return NivelDoCurso(GetCursoId(pkMatrizCurricular))
        End Function

        ''' <summary>
        ''' The course's subjects with their settings in it (active or not), by order; a short name or abbreviation
        ''' not set in the course is the subject's own.
        ''' </summary>
        Public Function DaListaDisciplinasDoCurriculo(pkCurso As Integer) As List(Of DTODisciplinasDoCurriculo)
            ' An empty NomeReduzido or Sigla in MatrizCurricular means "use the subject's own":
            ' for example, m.Sigla '' with d.Sigla 'MAT' returns 'MAT'. The LEFT JOIN with IFNULL
            ' gives '' for subjects outside any option group. Columns reach the DTO constructor by
            ' position, so a change to the SELECT list must be matched in the constructor call.
            ' Equal Ordem values are ordered by full name.
            Return BaseDados.Consulta(
                "SELECT m.PK_MatrizCurricular, d.NomeExtenso, m.Activo, IIF(m.NomeReduzido = '', d.NomeReduzido, m.NomeReduzido), IIF(m.Sigla = '', d.Sigla, m.Sigla), " &
                "IFNULL(g.Designacao, ''), m.FK_Disciplina, m.FK_GrupoOpcaoDisciplinar, m.Ordem, m.AEC " &
                "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina LEFT JOIN GrupoOpcaoDisciplinar g ON g.PK_GrupoOpcaoDisciplinar = m.FK_GrupoOpcaoDisciplinar " &
                "WHERE m.FK_Curso = @p0 ORDER BY m.Ordem, d.NomeExtenso", pkCurso).Rows.Cast(Of DataRow).
                Select(Function(r) New DTODisciplinasDoCurriculo(CInt(r(0)), CStr(r(1)), CLng(r(2)) <> 0, CStr(r(3)), CStr(r(4)), CStr(r(5)), CInt(r(6)), CInt(r(7)), CInt(r(8)), CLng(r(9)) <> 0)).ToList()
        End Function

        ''' <summary>Saves each subject's settings in its course: active, short name, abbreviation, order and AEC.</summary>
        Public Sub GravaActivacaoNomeReduzidoESiglaDasDisciplinas(disciplinas As IEnumerable(Of DTODisciplinasDoCurriculo), utilizador As String)
            ' Each subject is updated by its own matrix key. A Nothing short name or abbreviation
            ' is stored as '', which DaListaDisciplinasDoCurriculo reads back as the subject's own
            ' value.
            For Each d In disciplinas
                BaseDados.Executa("UPDATE MatrizCurricular SET Activo = @p1, NomeReduzido = @p2, Sigla = @p3, Ordem = @p4, AEC = @p5 WHERE PK_MatrizCurricular = @p0",
                                  d.Pk_MatrizCurricular, d.Activo, If(d.NomeReduzido, ""), If(d.Sigla, ""), d.OrdemDisciplina, d.AEC)
            Next
            ' The log lists the saved keys joined by commas (for example "12,15,20"). This
            ' enumerates disciplinas a second time, after the updates.
            LogCurriculos.Regista(utilizador, "", "Configuração das disciplinas do currículo: {0}", String.Join(",", disciplinas.Select(Function(x) x.Pk_MatrizCurricular)))
        End Sub

        ''' <summary>
        ''' A subject can leave a course's matrix while no student of the course's classes is enrolled in it and none
        ''' has grades or absences in its modules or alíneas given in it.
        ''' </summary>
        Public Function VerificaPodeApagarDisciplinaCurriculo(pkMatrizCurricular As Integer) As Boolean
            ' The three counts are summed, and the subject can go only when the total is 0.
            ' Enrolments match through the class's course, the subject and the option group.
            ' Module assessments count only with a non-empty grade or more than zero absences, so
            ' a module row with Nota '' and Faltas 0 does not block. Alíneas count whenever any
            ' student row references this matrix row.
            Return CLng(BaseDados.Escalar(
                "SELECT (SELECT COUNT(*) FROM MatriculaDisciplina md JOIN Turma t ON t.PK_Turma = md.FK_Turma JOIN MatrizCurricular m ON m.FK_Curso = t.FK_Curso " &
                "        AND m.FK_Disciplina = md.FK_Disciplina AND m.FK_GrupoOpcaoDisciplinar = md.FK_GrupoOpcaoDisciplinar WHERE m.PK_MatrizCurricular = @p0) " &
                "     + (SELECT COUNT(*) FROM AvaliacaoModulo a JOIN MatrizModuloVocacional mm ON mm.PK_MatrizModuloVocacional = a.FK_MatrizModuloVocacional " &
                "        WHERE mm.FK_MatrizCurricular = @p0 AND (IFNULL(a.Nota, '') <> '' OR a.Faltas > 0)) " &
                "     + (SELECT COUNT(*) FROM AlineaAluno WHERE FK_MatrizCurricular = @p0)", pkMatrizCurricular)) = 0
        End Function

        ''' <summary>Removes the subject from its course's matrix, with its hours and modules.</summary>
        Public Sub ApagaDisciplinaCurriculo(pkMatrizCurricular As Integer, utilizador As String, ip As String)
            ' The row is read before the delete so the log can still name the subject, group and
            ' course once the row is gone.
            Dim m = InovarDal.DALENSINOBASICO.MatrizCurricular.Le(pkMatrizCurricular)
            ' The delete runs without consulting VerificaPodeApagarDisciplinaCurriculo; callers
            ' that need that guard run it first.
            BaseDados.Executa("DELETE FROM MatrizCurricular WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular)
            LogCurriculos.Regista(utilizador, ip, "Apagou a disciplina {0} (grupo {1}) do curso {2}", m.Fk_Disciplina, m.Fk_GrupoOpcaoDisciplinar, m.Fk_Curso)
        End Sub

        ''' <summary>The official subjects and the school's own that are not yet in the course's matrix, by name.</summary>
        Public Function DaListaDisciplinasDisponiveisParaCurriculo(pkCurso As Integer) As List(Of DTODisciplinasTurma)
            ' A subject is offered when it is official or belongs to the session's school
            ' (Escola()). NOT EXISTS ignores the option group, so a subject already in the matrix
            ' under any group is left out.
            Return BaseDados.Consulta(
                "SELECT d.PK_Disciplina, d.NomeExtenso FROM Disciplina d WHERE (d.Oficial = 1 OR d.FK_Escola = @p1) " &
                "AND NOT EXISTS (SELECT 1 FROM MatrizCurricular m WHERE m.FK_Curso = @p0 AND m.FK_Disciplina = d.PK_Disciplina) ORDER BY d.NomeExtenso",
                pkCurso, Escola()).Rows.Cast(Of DataRow).Select(Function(r) New DTODisciplinasTurma With {.PK_Disciplina = CInt(r(0)), .Disciplina = CStr(r(1))}).ToList()
        End Function

        ''' <summary>Deletes a subject the school created, when no curriculum uses it.</summary>
        Public Sub ApagaDisciplinaInseridaPelaEscola(pkDisciplina As Integer, utilizador As String, ip As String)
            ' Every condition sits in the WHERE: the row must be the school's own non-official
            ' subject and must be used by neither a course matrix nor an official course matrix.
            ' Executa returns the number of affected rows, so 0 means one of these held the row
            ' back.
            If BaseDados.Executa("DELETE FROM Disciplina WHERE PK_Disciplina = @p0 AND Oficial = 0 AND FK_Escola = @p1 " &
                                 "AND NOT EXISTS (SELECT 1 FROM MatrizCurricular WHERE FK_Disciplina = @p0) AND NOT EXISTS (SELECT 1 FROM MatrizCursoOficial WHERE FK_Disciplina = @p0)",
                                 pkDisciplina, Escola()) > 0 Then
                ' Only an actual deletion is logged.
                LogCurriculos.Regista(utilizador, ip, "Apagou a disciplina {0}", pkDisciplina)
            End If
        End Sub

        ''' <summary>Sets a matrix subject's component (category) and sub-component, by their descriptions.</summary>
        Public Sub GravaCategoriaESubCategoria(pkMatrizCurricular As Integer, categoria As String, subCategoria As String, utilizador As String, ip As String)
            ' Category and sub-category are stored as text (for example a ComponenteCEF
            ' description such as "Científica"), with Nothing saved as ''.
            BaseDados.Executa("UPDATE MatrizCurricular SET Categoria = @p1, SubCategoria = @p2 WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular, If(categoria, ""), If(subCategoria, ""))
            ' The message uses {1} and {2} before {0}, so the arguments keep the key first.
            LogCurriculos.Regista(utilizador, ip, "Componente '{1}' / '{2}' da disciplina do currículo {0}", pkMatrizCurricular, categoria, subCategoria)
        End Sub

        ''' <summary>Gives each of the course's subjects the order it has in the official course the course comes from.</summary>
        Public Sub RestaurarOrdenacaoPeloCursoOficial(pkCurso As Integer, utilizador As String, ip As String)
            ' The official course is resolved once and passed as @p1 to both subqueries.
            Dim oficial = CursoOficialDe(pkCurso)
            ' The EXISTS restricts the update to subjects that the official course has with the
            ' same subject and option group. Without it, the correlated subquery would set Ordem
            ' to NULL for the course's other subjects.
            BaseDados.Executa("UPDATE MatrizCurricular SET Ordem = (SELECT o.Ordem FROM MatrizCursoOficial o WHERE o.FK_CursoOficial = @p1 AND o.FK_Disciplina = MatrizCurricular.FK_Disciplina " &
                              "AND o.FK_GrupoOpcaoDisciplinar = MatrizCurricular.FK_GrupoOpcaoDisciplinar) WHERE FK_Curso = @p0 AND EXISTS (SELECT 1 FROM MatrizCursoOficial o " &
                              "WHERE o.FK_CursoOficial = @p1 AND o.FK_Disciplina = MatrizCurricular.FK_Disciplina AND o.FK_GrupoOpcaoDisciplinar = MatrizCurricular.FK_GrupoOpcaoDisciplinar)",
                              pkCurso, oficial)
            LogCurriculos.Regista(utilizador, ip, "Retificou a ordenação do curso {0} pelo curso oficial {1}", pkCurso, oficial)
        End Sub

        ''' <summary>The official course a course was created from (else the one of its code), 0 for none.</summary>
        Friend Shared Function CursoOficialDe(pkCurso As Integer) As Integer
            ' The official course recorded in CursoCurriculo comes first. When that is NULL,
            ' IFNULL falls back to the official course with the same internal code and level,
            ' skipped for code 0. When neither is found the result is NULL, which becomes 0.
            Return CInt(If(BaseDados.Escalar(
                "SELECT IFNULL((SELECT FK_CursoOficial FROM CursoCurriculo WHERE FK_Curso = @p0), " &
                "(SELECT o.PK_CursoOficial FROM CursoOficial o JOIN Curso c ON c.Codigo_Interno = o.Codigo_Interno AND c.FK_NivelEnsino = o.FK_NivelEnsino WHERE c.PK_Curso = @p0 AND c.Codigo_Interno <> 0))",
                pkCurso), 0))
        End Function

        ''' <summary>
        ''' The option group is part of how enrolments and the official course's order are matched
        ''' to this row (see VerificaPodeApagarDisciplinaCurriculo and
        ''' RestaurarOrdenacaoPeloCursoOficial), so changing it changes those matches.
        ''' </summary>
        Public Sub Set_GrupoOpcaoDisciplinar(pkMatrizCurricular As Integer, pkGrupoOpcaoDisciplinar As Integer)
            BaseDados.Executa("UPDATE MatrizCurricular SET FK_GrupoOpcaoDisciplinar = @p1 WHERE PK_MatrizCurricular = @p0", pkMatrizCurricular, pkGrupoOpcaoDisciplinar)
        End Sub

#Region "Qualitative grades"

        ''' <summary>The level's qualitative grades at the school, by order (only the active ones unless incluiInactivas).</summary>
        Public Function DaListaNotasAvaliacaoQualitativa(pkEscola As Integer, pkNivelEnsino As Integer, incluiInactivas As Boolean, apenasPositivas As Boolean) As List(Of DTOTipoAvaliacao)
            ' The two flags are compared with 1 and 0 inside the SQL. When incluiInactivas is True
            ' the active filter is switched off; when apenasPositivas is False the positive filter
            ' is switched off. For example, (False, True) gives only active, positive grades.
            Return BaseDados.Consulta("SELECT PK_TipoAvaliacao, Valor, Descricao, NotaPositiva, Ordem, Activo FROM NotaQualitativa WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 " &
                                      "AND (@p2 = 1 OR Activo = 1) AND (@p3 = 0 OR NotaPositiva = 1) ORDER BY Ordem, PK_TipoAvaliacao", pkEscola, pkNivelEnsino, incluiInactivas, apenasPositivas).
                Rows.Cast(Of DataRow).Select(Function(r) New DTOTipoAvaliacao(CInt(r(0)), CStr(r(1)), CStr(r(2)), CLng(r(3)) <> 0, CInt(r(4)), CLng(r(5)) <> 0)).ToList()
        End Function

        Public Sub GravaEstadoDaNotaQualitativa(pkNota As Integer, activo As Boolean, utilizador As String, ip As String)
            ' An unknown key updates no row and so writes no log.
            If BaseDados.Executa("UPDATE NotaQualitativa SET Activo = @p1 WHERE PK_TipoAvaliacao = @p0", pkNota, activo) > 0 Then
                LogCurriculos.Regista(utilizador, ip, "{1} a nota qualitativa {0}", pkNota, If(activo, "Ativou", "Desativou"))
            End If
        End Sub

        ''' <summary>Saves the level's grades: new ones (key 0) are added and get their key.</summary>
        Public Sub GravaNotasAvaliacaoQualitativa(notas As IEnumerable(Of DTOTipoAvaliacao), pkEscola As Integer, pkNivelEnsino As Integer, utilizador As String)
            For Each n In notas
                ' A key of 0 marks a grade not yet stored.
                If n.PK_TipoAvaliacao = 0 Then
                    ' Insere returns the new key, which is written back into the DTO so the caller
                    ' holds stored keys after saving.
                    n.PK_TipoAvaliacao = BaseDados.Insere("INSERT INTO NotaQualitativa (FK_Escola, FK_NivelEnsino, Valor, Descricao, NotaPositiva, Ordem, Activo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                                          pkEscola, pkNivelEnsino, n.Valor, n.Descricao, n.NotaPositiva, n.Ordem, n.Activo)
                Else
                    BaseDados.Executa("UPDATE NotaQualitativa SET Valor = @p1, Descricao = @p2, NotaPositiva = @p3, Ordem = @p4, Activo = @p5 WHERE PK_TipoAvaliacao = @p0",
                                      n.PK_TipoAvaliacao, n.Valor, n.Descricao, n.NotaPositiva, n.Ordem, n.Activo)
                End If
            Next
            ' The grades are logged without a machine address.
            LogCurriculos.Regista(utilizador, "", "Gravou as notas qualitativas do nível {0}", pkNivelEnsino)
        End Sub

        Public Sub ApagaNotaAvaliacaoQualitativa(pkNota As Integer, pkNivelEnsino As Integer)
            ' The level condition means a key from another level deletes nothing.
            BaseDados.Executa("DELETE FROM NotaQualitativa WHERE PK_TipoAvaliacao = @p0 AND FK_NivelEnsino = @p1", pkNota, pkNivelEnsino)
        End Sub

#End Region

#Region "Alíneas"

        Public Function DaListaNotasAlineasPorNivelEnsino(pkEscola As Integer, pkNivelEnsino As Integer, anoLectivo As Integer) As List(Of DTOTipoAvaliacao)
            ' NotaAlinea has no positive flag or order, so the shared DTO gets False and 0 for
            ' them. Alíneas are kept per school, level and school year.
            Return BaseDados.Consulta("SELECT PK_NotaAlinea, Valor, Descricao, Activo FROM NotaAlinea WHERE FK_Escola = @p0 AND FK_NivelEnsino = @p1 AND AnoLectivo = @p2 ORDER BY Valor",
                                      pkEscola, pkNivelEnsino, anoLectivo).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOTipoAvaliacao(CInt(r(0)), CStr(r(1)), CStr(r(2)), False, 0, CLng(r(3)) <> 0)).ToList()
        End Function

        ''' <summary>
        ''' An alínea counts as in use as soon as any student row references it. Both checks below
        ''' rely on this.
        ''' </summary>
        Private Shared Function AlineaEmUso(pkAlinea As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM AlineaAluno WHERE FK_NotaAlinea = @p0", pkAlinea)) > 0
        End Function

        ''' <summary>An alínea given to a student stays active.</summary>
        Public Function VerificaPodeDesactivarAlinea(pkAlinea As Integer) As Boolean
            ' The same test as for deleting, so an alínea can be deactivated exactly when it could
            ' be deleted.
            Return Not AlineaEmUso(pkAlinea)
        End Function

        Public Function VerificaPodeApagarNotaAlinea(pkAlinea As Integer) As Boolean
            ' An alínea is deletable only when AlineaEmUso finds no student row for it.
            Return Not AlineaEmUso(pkAlinea)
        End Function

        Public Sub GravaNotasAlineas(alineas As IEnumerable(Of DTOTipoAvaliacao), pkEscola As Integer, pkNivelEnsino As Integer, anoLectivo As Integer, utilizador As String, ip As String)
            For Each a In alineas
                ' As with the qualitative grades, key 0 means insert and the new key is written
                ' back.
                If a.PK_TipoAvaliacao = 0 Then
                    ' Only new rows take the level and year; updates leave an existing alínea's
                    ' level and year as they were.
                    a.PK_TipoAvaliacao = BaseDados.Insere("INSERT INTO NotaAlinea (FK_Escola, FK_NivelEnsino, AnoLectivo, Valor, Descricao, Activo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                                          pkEscola, pkNivelEnsino, anoLectivo, a.Valor, a.Descricao, a.Activo)
                Else
                    BaseDados.Executa("UPDATE NotaAlinea SET Valor = @p1, Descricao = @p2, Activo = @p3 WHERE PK_NotaAlinea = @p0", a.PK_TipoAvaliacao, a.Valor, a.Descricao, a.Activo)
                End If
            Next
            LogCurriculos.Regista(utilizador, ip, "Gravou as alíneas do nível {0} em {1}", pkNivelEnsino, anoLectivo)
        End Sub

        Public Sub ApagaNotaAlinea(pkAlinea As Integer, utilizador As String, ip As String)
            ' VerificaPodeApagarNotaAlinea is not called here; callers check first when they need
            ' to.
            BaseDados.Executa("DELETE FROM NotaAlinea WHERE PK_NotaAlinea = @p0", pkAlinea)
            LogCurriculos.Regista(utilizador, ip, "Apagou a alínea {0}", pkAlinea)
        End Sub

#End Region

    End Class

    ''' <summary>The copy of a level's alíneas from one school year to another.</summary>
    Public Class AlineasService
        ''' <summary>
        ''' Copies to the destination level and year the source level's alíneas of the source year whose
        ''' abbreviation the destination doesn't have yet.
        ''' </summary>
        Public Sub CopiaAlineasDoAnoLectivoENivelEnsinoEmFaltaNoDestino(pkEscola As Integer, pkNivelOrigem As Integer, anoOrigem As Integer, pkNivelDestino As Integer, anoDestino As Integer,
                                                                       utilizador As String, ip As String)
            ' A single INSERT … SELECT. NOT EXISTS compares Valor trimmed and lower-cased, so " A)
            ' " in the destination blocks "a)" from being copied. Example: the source has a), b)
            ' and c), and the destination has "B)"; a) and c) are copied and n is 2. Running the
            ' copy again adds nothing, because the destination then holds all three.
            Dim n = BaseDados.Executa(
                "INSERT INTO NotaAlinea (FK_Escola, FK_NivelEnsino, AnoLectivo, Valor, Descricao, Activo) SELECT o.FK_Escola, @p3, @p4, o.Valor, o.Descricao, o.Activo FROM NotaAlinea o " &
                "WHERE o.FK_Escola = @p0 AND o.FK_NivelEnsino = @p1 AND o.AnoLectivo = @p2 AND NOT EXISTS (SELECT 1 FROM NotaAlinea d WHERE d.FK_Escola = @p0 AND d.FK_NivelEnsino = @p3 " &
                "AND d.AnoLectivo = @p4 AND LOWER(TRIM(d.Valor)) = LOWER(TRIM(o.Valor)))", pkEscola, pkNivelOrigem, anoOrigem, pkNivelDestino, anoDestino)
            ' n is the number of rows Executa inserted, and it is logged even when it is 0.
            LogCurriculos.Regista(utilizador, ip, "Copiou {0} alíneas do nível {1} em {2} para o nível {3} em {4}", n, pkNivelOrigem, anoOrigem, pkNivelDestino, anoDestino)
        End Sub
    End Class

    ''' <summary>The school years.</summary>
    Public Class AnoLectivoService
        Public Function DaListaAnosLectivos(pkEscola As Integer) As List(Of InovarDal.DALIDENT.AnoLectivo)
            ' Newest first, by descending key. Ano takes the key and AnoLectivoX the display text.
            Return BaseDados.Consulta("SELECT PK_AnoLectivo, Texto FROM AnoLectivo ORDER BY PK_AnoLectivo DESC").Rows.Cast(Of DataRow).
                Select(Function(r) New InovarDal.DALIDENT.AnoLectivo With {.Ano = CInt(r(0)), .AnoLectivoX = CStr(r(1))}).ToList()
        End Function
    End Class

End Namespace

Namespace InovarDal.DALIDENT
    ''' <summary>
    ''' Holder filled by DaListaAnosLectivos: Ano holds PK_AnoLectivo and AnoLectivoX the year's
    ''' Texto.
    ''' </summary>
    Public Class AnoLectivo
        Public Property Ano As Integer
        Public Property AnoLectivoX As String
    End Class
End Namespace
