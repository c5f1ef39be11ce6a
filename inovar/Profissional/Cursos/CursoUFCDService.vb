Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

' What JInsereCursoProfissional and the UFCD dialogs it opens (JConfigurarDisciplinaUFCDProfissional,
' JCriarUFCDProfissional) call of the professional layer, kept minimal: to be aligned with the professional courses'
' own model. The units are UFCDProfissional; a course's referential is the units of its reference code
' (UFCDCursoProfissional once linked); a course's subjects are its matrix (MatrizCurricular) and the units a
' subject uses are its modules (MatrizModuloVocacional, by the unit's code).

Namespace InovarProfissionalDAL.DAL

    Public Class CursoUFCDService

        Private Const COLUNAS As String = "u.PK_UFCD, u.Codigo, u.Nome, u.CargaHoraria, u.CodigoReferencia, u.CodigoArea, u.Area, u.Referencial, u.NivelQNQ, u.Componente, u.Manual, u.UC, u.PontosCredito"

        Private Shared Function DaLinha(r As DataRow) As DTOLinhaUFCD
            Return New DTOLinhaUFCD(CInt(r(0)), 0, CStr(r(1)), CStr(r(2)), CDbl(r(3)), CStr(r(4)), CStr(r(5)), CStr(r(6)), CStr(r(7)), CStr(r(8)), CStr(r(8)), CStr(r(9)), "",
                                    False, False, 0, CLng(r(10)) <> 0, New List(Of Integer), CLng(r(11)) <> 0, CDbl(r(12)))
        End Function

        Public Function CheckCursoDecLei91_2013_Oficial(pkCurso As Integer) As Boolean
            Return CLng(If(BaseDados.Escalar("SELECT DecLei91_2013 FROM CursoProfissionalCriacao WHERE FK_Curso = @p0", pkCurso), 0L)) <> 0
        End Function

        ''' <summary>The school's own course made from the official Dec.-Lei 91/2013 course (only an active one with apenasActivos), 0 for none.</summary>
        Public Function GetIDCursoNaoOficial(pkCurso As Integer, apenasActivos As Boolean) As Integer
            Return CInt(If(BaseDados.Escalar("SELECT c.PK_Curso FROM CursoProfissionalCriacao p JOIN Curso c ON c.PK_Curso = p.FK_CursoNaoOficial WHERE p.FK_Curso = @p0 AND (@p1 = 0 OR c.Activo = 1)",
                                             pkCurso, apenasActivos), 0))
        End Function

        ''' <summary>Whether the course's referential units are linked to it.</summary>
        Public Function CheckUFCDsExistem(pkCurso As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM UFCDCursoProfissional WHERE FK_Curso = @p0", pkCurso)) > 0
        End Function

        ''' <summary>Whether a unit of that code exists in the reference, area and level.</summary>
        Public Function CheckUFCDsExistem(codigo As String, codigoReferencia As String, codigoArea As String, nivel As String) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM UFCDProfissional WHERE Codigo = @p0 AND CodigoReferencia = @p1 AND CodigoArea = @p2 AND NivelQNQ = @p3",
                                          Trim(codigo), codigoReferencia, codigoArea, nivel)) > 0
        End Function

        ''' <summary>Whether a unit of that description exists in the reference, area and level.</summary>
        Public Function CheckUFCDsExistem(codigo As String, descricao As String, codigoReferencia As String, codigoArea As String, nivel As String) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM UFCDProfissional WHERE LOWER(TRIM(Nome)) = LOWER(TRIM(@p0)) AND CodigoReferencia = @p1 AND CodigoArea = @p2 AND NivelQNQ = @p3",
                                          descricao, codigoReferencia, codigoArea, nivel)) > 0
        End Function

        ''' <summary>Links to the course the units of its reference that aren't yet.</summary>
        Public Sub CheckUFCDsExistem_Referencial(pkCurso As Integer, utilizador As String)
            Dim n = BaseDados.Executa("INSERT OR IGNORE INTO UFCDCursoProfissional (FK_Curso, FK_UFCD) SELECT p.FK_Curso, u.PK_UFCD FROM CursoProfissionalCriacao p " &
                                      "JOIN UFCDProfissional u ON u.CodigoReferencia = p.CodigoReferencia WHERE p.FK_Curso = @p0 AND p.CodigoReferencia <> ''", pkCurso)
            LogCurriculos.Regista(utilizador, "", "Ligou {0} unidades do referencial ao curso {1}", n, pkCurso)
        End Sub

        ''' <summary>Links the course's referential units to it (the database's version recorded).</summary>
        Public Sub CreateUFCDs(pkCurso As Integer, versao As String)
            CheckUFCDsExistem_Referencial(pkCurso, "versão " & versao)
        End Sub

        Public Function GetUFCD(codigo As String, uc As Boolean) As List(Of DTOLinhaUFCD)
            Return BaseDados.Consulta("SELECT " & COLUNAS & " FROM UFCDProfissional u WHERE u.Codigo = @p0 AND u.UC = @p1 ORDER BY u.Referencial", Trim(codigo), uc).
                Rows.Cast(Of DataRow).Select(AddressOf DaLinha).ToList()
        End Function

        Public Function CreateUFCDManual(dto As DTOLinhaUFCD, utilizador As String) As Integer
            Dim pk = BaseDados.Insere("INSERT INTO UFCDProfissional (Codigo, Nome, CargaHoraria, CodigoReferencia, CodigoArea, Area, Referencial, NivelQNQ, Componente, Manual, UC, PontosCredito) " &
                                      "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 1, @p9, @p10)", Trim(dto._CodigoUFCD), Trim(dto._UFCD), dto._CargaHorariaUnidade, dto._CodigoReferencia,
                                      dto._CodigoArea, dto._Area, dto._Referencial, dto._NivelQNQ, dto._Componente, dto._DoTipoUC, dto._PontosCredito)
            LogCurriculos.Regista(utilizador, "", "Criou a unidade {0} ({1})", pk, dto._CodigoUFCD)
            Return pk
        End Function

        Public Sub UpdateUFCDManual(pkUFCD As Integer, descricao As String, cargaHoraria As Double, pontosCredito As Double, utilizador As String)
            BaseDados.Executa("UPDATE UFCDProfissional SET Nome = @p1, CargaHoraria = @p2, PontosCredito = @p3 WHERE PK_UFCD = @p0 AND Manual = 1", pkUFCD, Trim(descricao), cargaHoraria, pontosCredito)
            LogCurriculos.Regista(utilizador, "", "Alterou a unidade {0}", pkUFCD)
        End Sub

        ''' <summary>
        ''' The course's subjects (its matrix), each with the course's units: used when the subject has a module of the
        ''' unit's code, locked when a student has a grade or absences in that module or when it has hours. A course
        ''' being updated (its classes given) shows its subjects' current names.
        ''' </summary>
        Public Function GetConfigCursoDisciplinaUFCD(pkCurso As Integer, turmas As List(Of Integer)) As List(Of DTOConfigCursoDisciplinaUFCD)
            Dim unidades = BaseDados.Consulta("SELECT " & COLUNAS & " FROM UFCDProfissional u JOIN UFCDCursoProfissional x ON x.FK_UFCD = u.PK_UFCD WHERE x.FK_Curso = @p0 ORDER BY u.Codigo", pkCurso).
                Rows.Cast(Of DataRow).ToList()
            Dim res As New List(Of DTOConfigCursoDisciplinaUFCD)
            For Each m As DataRow In BaseDados.Consulta("SELECT m.PK_MatrizCurricular, m.FK_Disciplina, d.NomeExtenso, m.Sigla, m.CargaHorariaTotal FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                                                        "WHERE m.FK_Curso = @p0 AND m.Activo = 1 ORDER BY d.NomeExtenso", pkCurso).Rows
                Dim pkMatriz = CInt(m(0))
                Dim d As New DTOConfigCursoDisciplinaUFCD With {._FKMatrizCurricular = pkMatriz, ._FKDisciplina = CInt(m(1)), ._NomeDisciplina = CStr(m(2)), ._CargaHoraria = CStr(m(4))}
                If turmas IsNot Nothing AndAlso turmas.Any() Then d._NomeNovaDisciplina = CStr(m(2)) : d._AbreviaturaNovaDisciplina = CStr(m(3))
                Dim modulos = BaseDados.Consulta("SELECT mm.PK_MatrizModuloVocacional, mm.Cod, (SELECT IFNULL(SUM(CargaHoraria), 0) FROM DistribuicaoModulo WHERE FK_MatrizModuloVocacional = mm.PK_MatrizModuloVocacional), " &
                                                 "(SELECT COUNT(*) FROM AvaliacaoModulo a WHERE a.FK_MatrizModuloVocacional = mm.PK_MatrizModuloVocacional AND (IFNULL(a.Nota, '') <> '' OR a.Faltas > 0)) " &
                                                 "FROM MatrizModuloVocacional mm WHERE mm.FK_MatrizCurricular = @p0", pkMatriz).Rows.Cast(Of DataRow).ToList()
                For Each u In unidades
                    Dim l = DaLinha(u)
                    Dim modulo = modulos.FirstOrDefault(Function(x) CStr(x(1)) = l._CodigoUFCD)
                    If modulo IsNot Nothing Then
                        l._EmUso = True
                        l._FKModuloCurricular = CInt(modulo(0))
                        l._TemMatriculaAssociadaOuSumario = CLng(modulo(3)) > 0
                        If CDbl(modulo(2)) > 0 Then l._MatrizCurricularComHoras.Add(pkMatriz)
                    End If
                    d._ListaUFCDS.Add(l)
                Next
                res.Add(d)
            Next
            Return res
        End Function

        ''' <summary>Gives the matrix subject the units ticked as modules and takes away the others that have no grades or absences.</summary>
        Private Shared Sub SincronizaModulos(pkMatriz As Integer, d As DTOConfigCursoDisciplinaUFCD)
            For Each u In d._ListaUFCDS
                Dim existe = BaseDados.Escalar("SELECT PK_MatrizModuloVocacional FROM MatrizModuloVocacional WHERE FK_MatrizCurricular = @p0 AND Cod = @p1", pkMatriz, u._CodigoUFCD)
                If u._EmUso AndAlso existe Is Nothing Then
                    BaseDados.Executa("INSERT INTO MatrizModuloVocacional (FK_MatrizCurricular, Cod, Descricao, DoTipoUC, PontosUC) VALUES (@p0, @p1, @p2, @p3, @p4)", pkMatriz, u._CodigoUFCD, u._UFCD, u._DoTipoUC, u._PontosCredito)
                ElseIf Not u._EmUso AndAlso existe IsNot Nothing AndAlso Not u._TemMatriculaAssociadaOuSumario Then
                    BaseDados.Executa("DELETE FROM MatrizModuloVocacional WHERE PK_MatrizModuloVocacional = @p0 AND NOT EXISTS (SELECT 1 FROM AvaliacaoModulo WHERE FK_MatrizModuloVocacional = @p0)", existe)
                End If
            Next
        End Sub

        ''' <summary>
        ''' Creates the school's own course from the official one: its configured subjects (by their new names, as the
        ''' school's subjects) with their hours and units; the official course then points at it. Returns it.
        ''' </summary>
        Public Function CreateCursoDecLei91_2013(pkCursoBase As Integer, disciplinas As List(Of DTOConfigCursoDisciplinaUFCD), pkEscola As Integer, utilizador As String) As Integer
            Dim pk = BaseDados.Insere("INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, AnoLectivoFim) " &
                                      "SELECT @p1, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, AnoLectivoFim FROM Curso WHERE PK_Curso = @p0", pkCursoBase, pkEscola)
            BaseDados.Executa("INSERT INTO CursoProfissionalCriacao (FK_Curso, Duracao, Portaria74, OfertaUC, CodigoReferencia) SELECT @p1, Duracao, Portaria74, OfertaUC, CodigoReferencia " &
                              "FROM CursoProfissionalCriacao WHERE FK_Curso = @p0", pkCursoBase, pk)
            BaseDados.Executa("INSERT OR IGNORE INTO UFCDCursoProfissional (FK_Curso, FK_UFCD) SELECT @p1, FK_UFCD FROM UFCDCursoProfissional WHERE FK_Curso = @p0", pkCursoBase, pk)
            BaseDados.Executa("UPDATE CursoProfissionalCriacao SET FK_CursoNaoOficial = @p1 WHERE FK_Curso = @p0", pkCursoBase, pk)
            For Each d In disciplinas.Where(Function(x) Trim(x._NomeNovaDisciplina) <> "")
                Dim pkDisciplina = BaseDados.Escalar("SELECT PK_Disciplina FROM Disciplina WHERE LOWER(NomeExtenso) = LOWER(@p0) AND (Oficial = 1 OR FK_Escola = @p1)", Trim(d._NomeNovaDisciplina), pkEscola)
                If pkDisciplina Is Nothing Then
                    pkDisciplina = BaseDados.Insere("INSERT INTO Disciplina (NomeExtenso, NomeReduzido, Sigla, FK_Escola) VALUES (@p0, @p1, @p1, @p2)", Trim(d._NomeNovaDisciplina), Trim(d._AbreviaturaNovaDisciplina), pkEscola)
                End If
                Dim pkMatriz = BaseDados.Insere("INSERT INTO MatrizCurricular (FK_Curso, FK_Disciplina, Sigla, CargaHorariaTotal, Ordem) VALUES (@p0, @p1, @p2, @p3, (SELECT COUNT(*) + 1 FROM MatrizCurricular WHERE FK_Curso = @p0))",
                                                pk, pkDisciplina, Trim(d._AbreviaturaNovaDisciplina), CDbl(Val(d._CargaHoraria)))
                SincronizaModulos(pkMatriz, d)
            Next
            LogCurriculos.Regista(utilizador, "", "Criou o curso {0} a partir do curso Dec.-Lei 91/2013 {1}", pk, pkCursoBase)
            Return pk
        End Function

        ''' <summary>Saves the configured subjects' names, abbreviations and hours, and their units.</summary>
        Public Sub UpdateCursoDecLei91_2013(pkCurso As Integer, disciplinas As List(Of DTOConfigCursoDisciplinaUFCD), pkEscola As Integer, turmas As List(Of Integer), ip As String, utilizador As String)
            For Each d In disciplinas.Where(Function(x) Trim(x._NomeNovaDisciplina) <> "" AndAlso x._FKMatrizCurricular > 0)
                BaseDados.Executa("UPDATE Disciplina SET NomeExtenso = @p1, NomeReduzido = @p2, Sigla = @p2 WHERE PK_Disciplina = @p0 AND Oficial = 0", d._FKDisciplina, Trim(d._NomeNovaDisciplina), Trim(d._AbreviaturaNovaDisciplina))
                BaseDados.Executa("UPDATE MatrizCurricular SET Sigla = @p1, CargaHorariaTotal = @p2 WHERE PK_MatrizCurricular = @p0", d._FKMatrizCurricular, Trim(d._AbreviaturaNovaDisciplina), CDbl(Val(d._CargaHoraria)))
                SincronizaModulos(d._FKMatrizCurricular, d)
            Next
            LogCurriculos.Regista(utilizador, ip, "Atualizou o curso {0} das turmas {1}", pkCurso, String.Join(",", If(turmas, New List(Of Integer))))
        End Sub

        ''' <summary>A subject can be taken out while none of its modules has grades or absences.</summary>
        Public Function checkPodeAnularDisciplina(pkMatrizCurricular As Integer, modulos As List(Of Integer)) As Boolean
            Return Not modulos.Any(Function(m) CLng(BaseDados.Escalar("SELECT COUNT(*) FROM AvaliacaoModulo WHERE FK_MatrizModuloVocacional = @p0 AND (IFNULL(Nota, '') <> '' OR Faltas > 0)", m)) > 0)
        End Function

        ''' <summary>Takes the subject out of the course (deactivates it in the matrix).</summary>
        Public Sub DisableDisciplina(pkCurso As Integer, d As DTOConfigCursoDisciplinaUFCD, ip As String, utilizador As String)
            BaseDados.Executa("UPDATE MatrizCurricular SET Activo = 0 WHERE PK_MatrizCurricular = @p0 AND FK_Curso = @p1", d._FKMatrizCurricular, pkCurso)
            LogCurriculos.Regista(utilizador, ip, "Retirou a disciplina do currículo {0} do curso {1}", d._FKMatrizCurricular, pkCurso)
        End Sub
    End Class

End Namespace
