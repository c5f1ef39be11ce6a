Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

Namespace InovarProfissionalDAL.DAL

    ''' <summary>
    ''' The UFCD (and UC) catalogue, and the Dec.-Lei 91/2013 courses, whose technological subjects each school makes of
    ''' the UFCD of the course's referential.
    ''' </summary>
    Public Class CursoUFCDService

        Private Const ColunasUFCD As String = "u.PK_UFCD, u.Codigo, u.Descricao, u.CargaHoraria, u.CodigoReferencia, u.CodigoArea, u.Area, u.Referencial, u.Nivel, u.NivelQNQ, " &
                                              "u.Componente, u.Versao, u.Ordem, u.CriadaManualmente, u.DoTipoUC, u.PontosCredito"

        Private Shared Function LinhaUFCD(r As DataRow, fkModulo As Integer, emUso As Boolean, comRegistos As Boolean, matrizesComHoras As List(Of Integer)) As DTOLinhaUFCD
            Return New DTOLinhaUFCD(CInt(r(0)), fkModulo, CStr(r(1)), CStr(r(2)), Real(r(3)), CStr(r(4)), CStr(r(5)), CStr(r(6)), CStr(r(7)), CStr(r(8)), CStr(r(9)),
                                    CStr(r(10)), CStr(r(11)), emUso, comRegistos, CInt(r(12)), CBool(r(13)), matrizesComHoras, CBool(r(14)), Real(r(15)))
        End Function

        ''' <summary>The catalogue's UFCD (or UC) with this code.</summary>
        Public Function GetUFCD(codigo As String, doTipoUC As Boolean) As List(Of DTOLinhaUFCD)
            Return BaseDados.Consulta("SELECT " & ColunasUFCD & " FROM ProfUFCD u WHERE u.Codigo = @p0 AND u.DoTipoUC = @p1 ORDER BY u.PK_UFCD", Trim(codigo), doTipoUC).
                Rows.Cast(Of DataRow).Select(Function(r) LinhaUFCD(r, 0, False, False, New List(Of Integer))).ToList()
        End Function

        ''' <summary>Whether the referential's area already has a UFCD of this level with this code.</summary>
        Public Function CheckUFCDsExistem(codigo As String, codigoReferencia As String, codigoArea As String, nivel As String) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfUFCD WHERE UPPER(Codigo) = UPPER(@p0) AND CodigoReferencia = @p1 AND CodigoArea = @p2 AND Nivel = @p3",
                                             Trim(codigo), codigoReferencia, codigoArea, nivel)) > 0
        End Function

        ''' <summary>Whether the referential's area already has, under another code, a UFCD of this level with this description.</summary>
        Public Function CheckUFCDsExistem(codigo As String, descricao As String, codigoReferencia As String, codigoArea As String, nivel As String) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfUFCD WHERE UPPER(Codigo) <> UPPER(@p0) AND UPPER(TRIM(Descricao)) = UPPER(TRIM(@p1)) AND CodigoReferencia = @p2 AND CodigoArea = @p3 AND Nivel = @p4",
                                             Trim(codigo), descricao, codigoReferencia, codigoArea, nivel)) > 0
        End Function

        ''' <summary>Adds a UFCD made by hand to the catalogue; returns its key.</summary>
        Public Function CreateUFCDManual(ufcd As DTOLinhaUFCD, utilizador As String) As Integer
            Dim id = BaseDados.Insere(
                "INSERT INTO ProfUFCD (Codigo, Descricao, CargaHoraria, PontosCredito, CodigoReferencia, CodigoArea, Area, Referencial, Nivel, NivelQNQ, Componente, Versao, Ordem, CriadaManualmente, DoTipoUC) " &
                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, 1, @p13)",
                Trim(ufcd._CodigoUFCD), Trim(ufcd._UFCD), ufcd._CargaHorariaUnidade, ufcd._PontosCredito, ufcd._CodigoReferencia, ufcd._CodigoArea, ufcd._Area, ufcd._Referencial,
                ufcd._Nivel, ufcd._NivelQNQ, ufcd._ComponenteFormacao, ufcd._Versao, ufcd._Ordem, ufcd._DoTipoUC)
            Call New LogService().SaveLog("CRIOU UFCD", "", ufcd._CodigoUFCD & " - " & ufcd._UFCD, "", Nothing, utilizador, id)
            Return id
        End Function

        ''' <summary>Changes a UFCD made by hand, and the modules made of it everywhere.</summary>
        Public Sub UpdateUFCDManual(idUFCD As Integer, descricao As String, cargaHoraria As Double, pontosCredito As Double, utilizador As String)
            BaseDados.Executa("UPDATE ProfUFCD SET Descricao = @p1, CargaHoraria = @p2, PontosCredito = @p3 WHERE PK_UFCD = @p0", idUFCD, Trim(descricao), cargaHoraria, pontosCredito)
            BaseDados.Executa("UPDATE ProfModulo SET Designacao = @p1, CargaHoraria = @p2 WHERE Origem = -@p0", idUFCD, Trim(descricao), cargaHoraria)
            Call New LogService().SaveLog("ALTEROU UFCD", "", descricao & " " & cargaHoraria & "h", "", Nothing, utilizador, idUFCD)
        End Sub

        ''' <summary>Whether the course is a school's own version of a Dec.-Lei 91/2013 course.</summary>
        Public Function CheckCursoDecLei91_2013_NaoOficial(idCurso As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM Curso WHERE PK_Curso = @p0 AND DecretoLei LIKE '%91/2013%' AND CursoOficial = 0", idCurso)) > 0
        End Function

        ''' <summary>Whether the course's UFCD were made (offered to its technological subjects).</summary>
        Public Function CheckUFCDsExistem_V2(idCurso As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfCursoUFCD c JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = c.FK_MatrizCurricular WHERE m.FK_Curso = @p0", idCurso)) > 0
        End Function

        ''' <summary>
        ''' Offers the UFCD of the course's referential in the catalogue (of version versao) to each of its technological
        ''' subjects; those a subject has as modules are in use.
        ''' </summary>
        Public Sub CreateUFCDs(idCurso As Integer, versao As String)
            BaseDados.Executa(
                "INSERT OR IGNORE INTO ProfCursoUFCD (FK_MatrizCurricular, FK_UFCD, EmUso, Versao) " &
                "SELECT m.PK_MatrizCurricular, u.PK_UFCD, EXISTS (SELECT 1 FROM ProfMatrizModulo mm JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo WHERE mm.FK_MatrizCurricular = m.PK_MatrizCurricular AND mo.Origem = -u.PK_UFCD), @p1 " &
                "FROM ProfMatrizCurricular m JOIN ProfCurso c ON c.FK_Curso = m.FK_Curso JOIN ProfUFCD u ON u.CodigoReferencia = c.CodigoReferencia AND u.DoTipoUC = c.OfertaUC " &
                "WHERE m.FK_Curso = @p0 AND m.FK_ComponenteFormacao = 3 AND m.Activo = 1", idCurso, versao)
        End Sub

        ''' <summary>For a new course: no UFCD is in use in a subject that doesn't have it as a module.</summary>
        Public Sub CheckUFCDsExistem_Referencial(idCurso As Integer, utilizador As String)
            Dim n = BaseDados.Executa(
                "UPDATE ProfCursoUFCD SET EmUso = 0 WHERE EmUso = 1 AND FK_MatrizCurricular IN (SELECT PK_MatrizCurricular FROM ProfMatrizCurricular WHERE FK_Curso = @p0) AND NOT EXISTS " &
                "(SELECT 1 FROM ProfMatrizModulo mm JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo WHERE mm.FK_MatrizCurricular = ProfCursoUFCD.FK_MatrizCurricular AND mo.Origem = -ProfCursoUFCD.FK_UFCD)", idCurso)
            If n > 0 Then Call New LogService().SaveLog("UFCD FORA DO PLANO CURRICULAR", "", n & " UFCD", "", Nothing, utilizador, idCurso)
        End Sub

        ''' <summary>The module a subject has made of a UFCD (0: none).</summary>
        Private Shared Function ModuloDaUFCD(idMatriz As Integer, idUFCD As Integer) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT mo.PK_Modulo FROM ProfMatrizModulo mm JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo WHERE mm.FK_MatrizCurricular = @p0 AND mo.Origem = -@p1", idMatriz, idUFCD))
        End Function

        ''' <summary>The rows of a subject's module in the classes.</summary>
        Private Shared Function LinhasNasTurmas(idMatriz As Integer, idModulo As Integer, turmas As List(Of Integer)) As List(Of DataRow)
            Return LinhasDoModulo(idMatriz, idModulo).Where(Function(r) turmas.Contains(CInt(r(2)))).ToList()
        End Function

        ''' <summary>
        ''' The course's technological subjects, by name, as the school configured them, each with the UFCD of the
        ''' course's referential: in use, the module made of it, whether the classes have grades or summaries on it and
        ''' the subjects where it has hours in the classes.
        ''' </summary>
        Public Function GetConfigCursoDisciplinaUFCD(idCurso As Integer, turmas As List(Of Integer)) As List(Of DTOConfigCursoDisciplinaUFCD)
            Dim res As New List(Of DTOConfigCursoDisciplinaUFCD)
            Dim disciplinas = BaseDados.Consulta(
                "SELECT m.PK_MatrizCurricular, d.Nome, d.Sigla, d.FK_Curso, m.HorasFixas FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                "WHERE m.FK_Curso = @p0 AND m.FK_ComponenteFormacao = 3 AND m.Activo = 1 ORDER BY d.Nome", idCurso)
            Dim ufcds = BaseDados.Consulta("SELECT " & ColunasUFCD & " FROM ProfUFCD u JOIN ProfCurso c ON u.CodigoReferencia = c.CodigoReferencia AND u.DoTipoUC = c.OfertaUC " &
                                           "WHERE c.FK_Curso = @p0 ORDER BY u.Ordem, u.Codigo", idCurso)
            Dim matrizes = disciplinas.Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
            For Each d As DataRow In disciplinas.Rows
                Dim propria = Inteiro(d(3)) = idCurso
                Dim dto As New DTOConfigCursoDisciplinaUFCD With {._FKMatrizCurricular = CInt(d(0)), ._NomeDisciplina = CStr(d(1)), ._CargaHoraria = Real(d(4)),
                                                                 ._NomeNovaDisciplina = If(propria, CStr(d(1)), ""), ._AbreviaturaNovaDisciplina = If(propria, CStr(d(2)), "")}
                For Each u As DataRow In ufcds.Rows
                    Dim idUFCD = CInt(u(0))
                    Dim emUso = Inteiro(BaseDados.Escalar("SELECT EmUso FROM ProfCursoUFCD WHERE FK_MatrizCurricular = @p0 AND FK_UFCD = @p1", dto._FKMatrizCurricular, idUFCD)) <> 0
                    Dim modulo = ModuloDaUFCD(dto._FKMatrizCurricular, idUFCD)
                    Dim comRegistos = modulo <> 0 AndAlso LinhasNasTurmas(dto._FKMatrizCurricular, modulo, turmas).Any(Function(r) Registos(CInt(r(0))) <> "")
                    Dim comHoras = matrizes.Where(Function(m)
                                                      Dim mo = ModuloDaUFCD(m, idUFCD)
                                                      Return mo <> 0 AndAlso LinhasNasTurmas(m, mo, turmas).Any(Function(r) Real(r(1)) > 0)
                                                  End Function).ToList()
                    dto._ListaUFCDS.Add(LinhaUFCD(u, modulo, emUso, comRegistos, comHoras))
                Next
                res.Add(dto)
            Next
            Return res
        End Function

        ''' <summary>
        ''' A configured subject: the name and abbreviation (a subject of the course's own, made now if the subject was
        ''' the official course's), the hours, and the UFCD in use (made modules of the subject, with their rows in the
        ''' classes); a UFCD no longer in use leaves the subject where no class has records or hours on it.
        ''' </summary>
        Private Sub GravaDisciplina(idCurso As Integer, idMatriz As Integer, dto As DTOConfigCursoDisciplinaUFCD, turmas As List(Of Integer), utilizador As String)
            Dim d = BaseDados.Consulta("SELECT d.PK_Disciplina, d.FK_Curso FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.PK_MatrizCurricular = @p0", idMatriz).Rows(0)
            Dim idDisciplina = CInt(d(0))
            If Inteiro(d(1)) = idCurso Then
                BaseDados.Executa("UPDATE ProfDisciplina SET Nome = @p1, Sigla = @p2 WHERE PK_Disciplina = @p0", idDisciplina, dto._NomeNovaDisciplina, dto._AbreviaturaNovaDisciplina)
            Else
                idDisciplina = BaseDados.Insere("INSERT INTO ProfDisciplina (Nome, Sigla, FK_Curso) VALUES (@p0, @p1, @p2)", dto._NomeNovaDisciplina, dto._AbreviaturaNovaDisciplina, idCurso)
            End If
            BaseDados.Executa("UPDATE ProfMatrizCurricular SET FK_Disciplina = @p1, HorasFixas = @p2 WHERE PK_MatrizCurricular = @p0", idMatriz, idDisciplina, dto._CargaHoraria)
            BaseDados.Executa("UPDATE ProfModulo SET FK_Disciplina = @p1 WHERE PK_Modulo IN (SELECT FK_Modulo FROM ProfMatrizModulo WHERE FK_MatrizCurricular = @p0)", idMatriz, idDisciplina)
            For Each u In dto._ListaUFCDS
                BaseDados.Executa("INSERT OR REPLACE INTO ProfCursoUFCD (FK_MatrizCurricular, FK_UFCD, EmUso, Versao) VALUES (@p0, @p1, @p2, COALESCE((SELECT Versao FROM ProfCursoUFCD WHERE FK_MatrizCurricular = @p0 AND FK_UFCD = @p1), @p3))",
                                  idMatriz, u._PKUFCD, u._EmUso, u._Versao)
                Dim modulo = ModuloDaUFCD(idMatriz, u._PKUFCD)
                If u._EmUso Then
                    If modulo = 0 Then
                        modulo = Inteiro(BaseDados.Escalar("SELECT MIN(PK_Modulo) FROM ProfModulo WHERE Origem = -@p0 AND FK_Disciplina = @p1", u._PKUFCD, idDisciplina))
                        Dim numero = UltimoNumero(idMatriz)
                        If modulo = 0 Then modulo = New ModuloService().CreateNewModulo(numero, u._CodigoUFCD, u._UFCD, u._CargaHorariaUnidade, -u._PKUFCD, utilizador, 0, False, 0)
                        LigaModulo(idMatriz, modulo, numero + 1)
                    End If
                    For Each t In turmas.Where(Function(x) x <> 0)
                        Distribuicao(OfertaCurricular(t, idMatriz), modulo)
                    Next
                ElseIf modulo <> 0 Then
                    Dim linhas = LinhasDoModulo(idMatriz, modulo)
                    If linhas.All(Function(r) Real(r(1)) = 0 AndAlso Registos(CInt(r(0))) = "") Then
                        ApagaDistribuicoes(linhas.Select(Function(r) CInt(r(0))))
                        BaseDados.Executa("DELETE FROM ProfMatrizModulo WHERE FK_MatrizCurricular = @p0 AND FK_Modulo = @p1", idMatriz, modulo)
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Makes the school's own version of an official Dec.-Lei 91/2013 course: its subjects with their modules, those
        ''' the school configured as it named them, with their UFCD in use. Returns the new course.
        ''' </summary>
        Public Function CreateCursoDecLei91_2013(idCursoBase As Integer, disciplinas As List(Of DTOConfigCursoDisciplinaUFCD), idEscola As Integer, utilizador As String) As Integer
            Dim idCurso = BaseDados.Insere(
                "INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, AnoLectivoFim, CursoOficial, Activo) " &
                "SELECT @p1, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, AnoLectivoFim, 0, 1 FROM Curso WHERE PK_Curso = @p0", idCursoBase, idEscola)
            BaseDados.Executa("INSERT INTO ProfCurso (FK_Curso, CodigoReferencia, CodigoArea, Area, Referencial, OfertaUC, FK_CursoOficial, Duracao, Portaria74) " &
                              "SELECT @p1, CodigoReferencia, CodigoArea, Area, Referencial, OfertaUC, @p0, Duracao, Portaria74 FROM ProfCurso WHERE FK_Curso = @p0", idCursoBase, idCurso)
            For Each m As DataRow In BaseDados.Consulta("SELECT PK_MatrizCurricular, FK_Disciplina, FK_ComponenteFormacao, HorasFixas, Ordem FROM ProfMatrizCurricular WHERE FK_Curso = @p0 AND Activo = 1", idCursoBase).Rows
                Dim dto = disciplinas.FirstOrDefault(Function(x) x._FKMatrizCurricular = CInt(m(0)) AndAlso Trim(x._NomeNovaDisciplina) <> "")
                Dim idMatriz = BaseDados.Insere("INSERT INTO ProfMatrizCurricular (FK_Curso, FK_Disciplina, FK_ComponenteFormacao, HorasFixas, Ordem) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                                idCurso, m(1), m(2), m(3), m(4))
                If dto IsNot Nothing Then
                    GravaDisciplina(idCurso, idMatriz, dto, New List(Of Integer), utilizador)
                Else
                    BaseDados.Executa("INSERT INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) SELECT @p1, FK_Modulo, Numero FROM ProfMatrizModulo WHERE FK_MatrizCurricular = @p0", m(0), idMatriz)
                End If
            Next
            Call New LogService().SaveLog("CRIOU CURSO DEC.-LEI 91/2013", "", CStr(idCursoBase), "", Nothing, utilizador, idCurso)
            Return idCurso
        End Function

        ''' <summary>Saves the configured subjects of the school's Dec.-Lei 91/2013 course, for its classes.</summary>
        Public Sub UpdateCursoDecLei91_2013(idCurso As Integer, disciplinas As List(Of DTOConfigCursoDisciplinaUFCD), idEscola As Integer, turmas As List(Of Integer), ip As String, utilizador As String)
            For Each dto In disciplinas.Where(Function(x) Trim(x._NomeNovaDisciplina) <> "")
                GravaDisciplina(idCurso, dto._FKMatrizCurricular, dto, turmas, utilizador)
            Next
            Call New LogService().SaveLog("ATUALIZOU CURSO DEC.-LEI 91/2013", ip, "Escola " & idEscola, "", Nothing, utilizador, idCurso)
        End Sub

        ''' <summary>Whether none of these modules of the subject has hours, grades, summaries or teachers in any class.</summary>
        Public Function checkPodeAnularDisciplina(idMatriz As Integer, modulos As List(Of Integer)) As Boolean
            Dim linhas = BaseDados.Consulta("SELECT d.PK_DistribuicaoModulo, d.Horas, d.FK_Modulo FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular " &
                                            "WHERE o.FK_MatrizCurricular = @p0", idMatriz).Rows.Cast(Of DataRow).Where(Function(r) modulos.Contains(CInt(r(2))))
            Return linhas.All(Function(r) Real(r(1)) = 0 AndAlso Registos(CInt(r(0))) = "")
        End Function

        ''' <summary>Removes a subject from the course: it no longer shows, and uses no UFCD.</summary>
        Public Sub DisableDisciplina(idCurso As Integer, disciplina As DTOConfigCursoDisciplinaUFCD, ip As String, utilizador As String)
            BaseDados.Executa("UPDATE ProfMatrizCurricular SET Activo = 0 WHERE PK_MatrizCurricular = @p0 AND FK_Curso = @p1", disciplina._FKMatrizCurricular, idCurso)
            BaseDados.Executa("UPDATE ProfCursoUFCD SET EmUso = 0 WHERE FK_MatrizCurricular = @p0", disciplina._FKMatrizCurricular)
            Call New LogService().SaveLog("REMOVEU DISCIPLINA", ip, disciplina._NomeNovaDisciplina, "", Nothing, utilizador, disciplina._FKMatrizCurricular)
        End Sub

        ''' <summary>Gives a course's subject a module (a UFCD), numbered after ultimoNumero, in each of the classes.</summary>
        Public Sub InsertUFCComoModulo(idMatriz As Integer, idModulo As Integer, ultimoNumero As Integer, turmas As List(Of Integer), utilizador As String)
            LigaModulo(idMatriz, idModulo, ultimoNumero + 1)
            For Each t In turmas.Where(Function(x) x <> 0)
                Distribuicao(OfertaCurricular(t, idMatriz), idModulo)
            Next
            Call New LogService().SaveLog("INSERIU UFCD", "", CStr(idModulo), "", Nothing, utilizador, idMatriz)
        End Sub

        ''' <summary>Whether a UFCD can leave the FCT subject: no class has grades, summaries or teachers on it.</summary>
        Public Function CheckPodeEliminarUFCD_FCT(pksDistribuicao As List(Of Integer)) As Tuple(Of Boolean, String)
            For Each pk In pksDistribuicao.Where(Function(x) x <> 0)
                Dim motivo = Registos(pk)
                If motivo <> "" Then Return Tuple.Create(False, motivo)
            Next
            Return Tuple.Create(True, "")
        End Function

        ''' <summary>Takes a UFCD out of the FCT subject of the classes.</summary>
        Public Sub DeleteUFCD_FCT(turmas As List(Of Integer), pksDistribuicao As List(Of Integer), codigo As String, designacao As String, ip As String, utilizador As String)
            ApagaDistribuicoes(pksDistribuicao)
            Call New LogService().SaveLog("REMOVEU UFCD FCT", ip, codigo & " - " & designacao & " (turmas " & String.Join(", ", turmas) & ")", "", Nothing, utilizador, 0)
        End Sub
    End Class

    Public Class ActualizacaoService
        ''' <summary>The version of the data kind (1: the UFCD catalogue).</summary>
        Public Function DaVersaoBaseDadosWebTexto(id As Integer) As String
            Return Texto(BaseDados.Escalar("SELECT Versao FROM ProfActualizacao WHERE PK_Actualizacao = @p0", id))
        End Function
    End Class

End Namespace
