Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

Namespace InovarProfissionalDAL.DAL

    ''' <summary>A subject's modules in the three classes of a course offer.</summary>
    Public Class ModuloService

        ''' <summary>The class's rows of a subject's modules, by module.</summary>
        Private Function LinhasDaTurma(idTurma As Integer, idMatriz As Integer) As Dictionary(Of Integer, DataRow)
            Return BaseDados.Consulta(
                "SELECT d.FK_Modulo, d.PK_DistribuicaoModulo, d.Ordem, d.Horas, d.Tempos, d.Precedencia, d.UsarParaMedia FROM ProfDistribuicaoModulo d " &
                "JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular WHERE o.FK_Turma = @p0 AND o.FK_MatrizCurricular = @p1", idTurma, idMatriz).
                Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(0)))
        End Function

        ''' <summary>
        ''' The subject's modules in the course, with their order, hours and lesson periods in each year's class; the
        ''' precedence and the average flag are the first class's. ordemNatural lists them by number, else by code.
        ''' </summary>
        Public Function DaListaModulosDisciplinaDisponivel(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer, idDisciplina As Integer, idMatriz As Integer, ordemNatural As Boolean) As List(Of DTOModulosDisciplina)
            Dim modulos = BaseDados.Consulta(
                "SELECT mo.PK_Modulo, mm.Numero, mo.Codigo, mo.Designacao, mo.CargaHoraria, mo.AnoLetivoInicio, mo.AnoLetivoFim FROM ProfMatrizModulo mm " &
                "JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = mm.FK_MatrizCurricular " &
                "WHERE mm.FK_MatrizCurricular = @p0 AND m.FK_Disciplina = @p1 AND mo.Inativo = 0 ORDER BY " & If(ordemNatural, "mm.Numero, mo.Codigo", "mo.Codigo"), idMatriz, idDisciplina)
            Dim turmas = {idTurma1, idTurma2, idTurma3}.Select(Function(t) LinhasDaTurma(t, idMatriz)).ToArray()
            Dim res As New List(Of DTOModulosDisciplina)
            For Each r As DataRow In modulos.Rows
                Dim id = CInt(r(0))
                Dim l = turmas.Select(Function(t) If(t.ContainsKey(id), t(id), Nothing)).ToArray()
                Dim primeira = l.FirstOrDefault(Function(x) x IsNot Nothing)
                Dim precedencia As Integer? = Nothing
                If primeira IsNot Nothing AndAlso primeira(5) IsNot DBNull.Value Then precedencia = CInt(primeira(5))
                Dim campo = Function(ano As Integer, coluna As Integer) If(l(ano) Is Nothing, 0, Real(l(ano)(coluna)))
                res.Add(New DTOModulosDisciplina(id, CInt(r(1)), CStr(r(2)), CStr(r(3)), precedencia, Real(r(4)),
                                                 CInt(campo(0, 2)), campo(0, 3), CInt(campo(1, 2)), campo(1, 3), CInt(campo(2, 2)), campo(2, 3),
                                                 campo(0, 3) + campo(1, 3) + campo(2, 3),
                                                 CInt(campo(0, 1)), CInt(campo(1, 1)), CInt(campo(2, 1)),
                                                 campo(0, 4), campo(1, 4), campo(2, 4), CInt(r(5)), CInt(r(6)),
                                                 primeira Is Nothing OrElse CBool(primeira(6))))
            Next
            Return res
        End Function

        ''' <summary>
        ''' The subject's modules in the class (IDModulo, CodigoModulo), the choices of a module's precedence; with
        ''' linhaVazia first a blank one (-1) for none.
        ''' </summary>
        Public Function DaPrecedenciasCursoTurmaDisciplinaDisponivel(idTurma As Integer, idDisciplina As Integer, linhaVazia As Boolean) As DataSet
            Dim dt As New DataTable
            dt.Columns.Add("IDModulo", GetType(Integer))
            dt.Columns.Add("CodigoModulo", GetType(String))
            If linhaVazia Then dt.Rows.Add(-1, "")
            For Each r As DataRow In BaseDados.Consulta(
                "SELECT mo.PK_Modulo, mo.Codigo FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular " &
                "JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = o.FK_MatrizCurricular JOIN ProfModulo mo ON mo.PK_Modulo = d.FK_Modulo " &
                "WHERE o.FK_Turma = @p0 AND m.FK_Disciplina = @p1 ORDER BY mo.Numero, mo.Codigo", idTurma, idDisciplina).Rows
                dt.Rows.Add(CInt(r(0)), CStr(r(1)))
            Next
            Dim ds As New DataSet
            ds.Tables.Add(dt)
            Return ds
        End Function

        ''' <summary>
        ''' Saves each module's order, hours and lesson periods in each year's class, its precedence and average flag.
        ''' A year whose hours become 0 loses its students' module rows (and their grades).
        ''' </summary>
        Public Sub GravaModulosDisciplinaDisponivel(lista As List(Of DTOModulosDisciplina), utilizador As String)
            For Each m In lista
                Dim anos = {Tuple.Create(m.PK_DistribuicaoModulo1, m.Ordem1Ano, m.Horas1Ano, m._Tempos1Ano),
                            Tuple.Create(m.PK_DistribuicaoModulo2, m.Ordem2Ano, m.Horas2Ano, m._Tempos2Ano),
                            Tuple.Create(m.PK_DistribuicaoModulo3, m.Ordem3Ano, m.Horas3Ano, m._Tempos3Ano)}
                For Each a In anos.Where(Function(x) x.Item1 <> 0)
                    BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET Ordem = @p1, Horas = @p2, Tempos = @p3, Precedencia = @p4, UsarParaMedia = @p5 WHERE PK_DistribuicaoModulo = @p0",
                                      a.Item1, a.Item2, a.Item3, a.Item4, m.Precedencias, m._UsarParaMediaDisciplina)
                    If a.Item3 = 0 Then BaseDados.Executa("DELETE FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = @p0", a.Item1)
                Next
            Next
            Call New LogService().SaveLog("GRAVOU MODULOS DISCIPLINA", "", String.Join(", ", lista.Select(Function(x) x.Codigo)), "", Nothing, utilizador, 0)
        End Sub

        ''' <summary>The students with a grade on a class's module.</summary>
        Public Function VerificaDistribuicaoModuloJaTemNotas(pkDistribuicao As Integer) As List(Of Integer)
            Return BaseDados.Consulta("SELECT FK_Aluno FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = @p0 AND Nota IS NOT NULL ORDER BY FK_Aluno", pkDistribuicao).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>Gives the classes' enrolled students the subject's modules that have hours in their class.</summary>
        Public Sub VerificaDisciplinasNovasNaMatricula(turmas As List(Of Integer), idMatriz As Integer, utilizador As String)
            Dim n = 0
            For Each t In turmas.Where(Function(x) x <> 0)
                n += BaseDados.Executa(
                    "INSERT OR IGNORE INTO ProfMatriculaModulo (FK_Aluno, FK_DistribuicaoModulo) SELECT ma.FK_Aluno, d.PK_DistribuicaoModulo FROM Matricula ma " &
                    "JOIN ProfOfertaCurricular o ON o.FK_Turma = ma.FK_Turma JOIN ProfDistribuicaoModulo d ON d.FK_OfertaCurricular = o.PK_OfertaCurricular " &
                    "WHERE ma.FK_Turma = @p0 AND o.FK_MatrizCurricular = @p1 AND d.Horas > 0", t, idMatriz)
            Next
            If n > 0 Then Call New LogService().SaveLog("MODULOS NOVOS NAS MATRICULAS", "", n & " módulo(s) de alunos", "", Nothing, utilizador, idMatriz)
        End Sub

        ''' <summary>
        ''' Creates a module numbered after ultimoNumero; origem is -PK_UFCD for a catalogue UFCD. Returns its key.
        ''' </summary>
        Public Function CreateNewModulo(ultimoNumero As Integer, codigo As String, designacao As String, cargaHoraria As Double, origem As Integer, utilizador As String,
                                        anoLetivoInicio As Integer, inativo As Boolean, anoLetivoFim As Integer) As Integer
            Dim id = BaseDados.Insere("INSERT INTO ProfModulo (Numero, Codigo, Designacao, CargaHoraria, Origem, AnoLetivoInicio, AnoLetivoFim, Inativo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)",
                                      ultimoNumero + 1, codigo, designacao, cargaHoraria, origem, anoLetivoInicio, anoLetivoFim, inativo)
            Call New LogService().SaveLog("CRIOU MODULO", "", codigo & " - " & designacao, "", Nothing, utilizador, id)
            Return id
        End Function

        ''' <summary>Whether the module is a UFCD of the catalogue.</summary>
        Public Function checkModuloUFCD(idModulo As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT Origem FROM ProfModulo WHERE PK_Modulo = @p0", idModulo)) < 0
        End Function

        ''' <summary>Whether the Portuguese modules of the 2016/2017 programme are all among these modules.</summary>
        Public Function CheckModulosPortugues2016_2017(modulos As List(Of Integer)) As Boolean
            Return ModulosPortugues(True).All(Function(x) modulos.Contains(x))
        End Function

        ''' <summary>The catalogue's Portuguese (578) modules: of the 2016/2017 programme, or the earlier ones.</summary>
        Friend Shared Function ModulosPortugues(programa2016 As Boolean) As List(Of Integer)
            Return BaseDados.Consulta("SELECT PK_Modulo FROM ProfModulo WHERE FK_Disciplina = 578 AND Inativo = 0 AND (Designacao LIKE '%(2016/2017)%') = @p0 ORDER BY Numero", programa2016).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function
    End Class

    ''' <summary>The modules' states per class: finished, extension, counted in the average; FCT weights.</summary>
    Public Class ModuloServiceNew

        ''' <summary>The mathematics (461) modules of the 2024 programme.</summary>
        Public Function GetModulosMatematica_2024() As List(Of Integer)
            Return BaseDados.Consulta("SELECT PK_Modulo FROM ProfModulo WHERE FK_Disciplina = 461 AND AnoLetivoInicio = 2024").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>The PLNM modules of the schools organised by semesters (semestres), else by periods.</summary>
        Public Function GetModulosPLNM_PeriodosSemestres_PKs(semestres As Boolean) As List(Of Integer)
            Return BaseDados.Consulta("SELECT mo.PK_Modulo FROM ProfModulo mo JOIN ProfDisciplina d ON d.PK_Disciplina = mo.FK_Disciplina WHERE d.CodigoInterno = '3' AND mo.Organizacao = @p0",
                                      If(semestres, "S", "P")).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>
        ''' The weights of a class's FCT subject: its work-placement modules (not UFCD) by number are years 1 to 3.
        ''' Weights never saved are 0 (and saved so with gravaSeNaoExiste).
        ''' </summary>
        Public Function GetPesosModulosFCT(idOfertaCurricular As Integer, gravaSeNaoExiste As Boolean) As DTOModuloFCTPeso
            Dim res As New DTOModuloFCTPeso With {._FKOfertaCurricular = idOfertaCurricular}
            Dim fct = BaseDados.Consulta(
                "SELECT mo.PK_Modulo FROM ProfOfertaCurricular o JOIN ProfMatrizModulo mm ON mm.FK_MatrizCurricular = o.FK_MatrizCurricular JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo " &
                "WHERE o.PK_OfertaCurricular = @p0 AND mo.Origem >= 0 ORDER BY mm.Numero LIMIT 3", idOfertaCurricular).Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
            If fct.Count > 0 Then res._FKModuloAno1 = fct(0)
            If fct.Count > 1 Then res._FKModuloAno2 = fct(1)
            If fct.Count > 2 Then res._FKModuloAno3 = fct(2)
            Dim p = BaseDados.Consulta("SELECT UsaPeso, PesoAno1, PesoAno2, PesoAno3, PesoUFCD FROM ProfPesoFCT WHERE FK_OfertaCurricular = @p0", idOfertaCurricular)
            If p.Rows.Count > 0 Then
                Dim r = p.Rows(0)
                res._UsaConfiguracaoPorPeso = CBool(r(0)) : res._PesoFCTAno1 = Real(r(1)) : res._PesoFCTAno2 = Real(r(2)) : res._PesoFCTAno3 = Real(r(3)) : res._PesoUFCD = Real(r(4))
            ElseIf gravaSeNaoExiste Then
                SavePesosModulosFCT(res, "")
            End If
            Return res
        End Function

        ''' <summary>
        ''' The weights the hours give: the UFCD together get a whole percentage, the three work-placement modules share
        ''' the rest in proportion to their hours (two decimals), so that all make 100. No hours: all 0.
        ''' </summary>
        Public Shared Function GeneratePesoModuloFCT_FCT_UFCD(horasModulo1 As Integer, horasModulo2 As Integer, horasModulo3 As Integer, horasUFCD As Integer) As Tuple(Of Decimal, Decimal, Decimal, Integer)
            Dim total = horasModulo1 + horasModulo2 + horasModulo3 + horasUFCD
            If total = 0 Then Return Tuple.Create(0D, 0D, 0D, 0)
            Dim ufcd = CInt(Math.Round(horasUFCD * 100D / total, MidpointRounding.AwayFromZero))
            Dim fct = horasModulo1 + horasModulo2 + horasModulo3
            If fct = 0 Then Return Tuple.Create(0D, 0D, 0D, 100)
            Dim resto As Decimal = 100 - ufcd
            Dim p = {horasModulo1, horasModulo2, horasModulo3}.Select(Function(h) Math.Round(resto * h / fct, 2)).ToArray()
            ' The rounding's remainder goes to the module with most hours.
            Dim maior = Array.IndexOf(p, p.Max())
            p(maior) += resto - p.Sum()
            Return Tuple.Create(p(0), p(1), p(2), ufcd)
        End Function

        Public Sub SavePesosModulosFCT(pesos As DTOModuloFCTPeso, utilizador As String)
            BaseDados.Executa("INSERT OR REPLACE INTO ProfPesoFCT (FK_OfertaCurricular, UsaPeso, PesoAno1, PesoAno2, PesoAno3, PesoUFCD) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                              pesos._FKOfertaCurricular, pesos._UsaConfiguracaoPorPeso, pesos._PesoFCTAno1, pesos._PesoFCTAno2, pesos._PesoFCTAno3, pesos._PesoUFCD)
            Call New LogService().SaveLog("GRAVOU PESOS FCT", "", $"{pesos._PesoFCTAno1}/{pesos._PesoFCTAno2}/{pesos._PesoFCTAno3}/{pesos._PesoUFCD}", "", Nothing, utilizador, pesos._FKOfertaCurricular)
        End Sub

        Private Const FiltroDisciplina As String =
            "FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular JOIN ProfMatrizCurricular m ON m.PK_MatrizCurricular = o.FK_MatrizCurricular " &
            "WHERE o.FK_Turma IN (@p0, @p1, @p2) AND m.FK_Disciplina = @p3 AND m.FK_ComponenteFormacao = @p4"

        ''' <summary>The subject's modules marked finished in the three classes, with the date (dd-mm-aaaa).</summary>
        Public Function GetModulosConcluidos(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer, idDisciplina As Integer, idComponenteFormacao As Integer) As Dictionary(Of Integer, String)
            Return BaseDados.Consulta("SELECT d.FK_Modulo, MIN(d.DataConclusao) " & FiltroDisciplina & " AND d.DataConclusao IS NOT NULL GROUP BY d.FK_Modulo",
                                      idTurma1, idTurma2, idTurma3, idDisciplina, idComponenteFormacao).Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CInt(r(0)), Function(r) Date.Parse(CStr(r(1)), Globalization.CultureInfo.InvariantCulture).ToString("dd-MM-yyyy"))
        End Function

        ''' <summary>
        ''' Marks the modules finished on their date in the years' rows given (0: none); the subject's other modules in
        ''' the three classes are no longer marked.
        ''' </summary>
        Public Sub SaveModulosConcluidos_V2(idEscola As Integer, idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer, idDisciplina As Integer, idComponenteFormacao As Integer,
                                            modulos As Dictionary(Of Integer, Tuple(Of Date, List(Of Integer))), logUtilizadorIP As Boolean)
            BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET DataConclusao = NULL WHERE PK_DistribuicaoModulo IN (SELECT d.PK_DistribuicaoModulo " & FiltroDisciplina & ")",
                              idTurma1, idTurma2, idTurma3, idDisciplina, idComponenteFormacao)
            For Each m In modulos
                For Each pk In m.Value.Item2.Where(Function(x) x <> 0)
                    BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET DataConclusao = @p1 WHERE PK_DistribuicaoModulo = @p0", pk, m.Value.Item1.ToString("yyyy-MM-dd"))
                Next
            Next
            Call New LogService().SaveLog("MODULOS CONCLUIDOS", "", $"Escola {idEscola}: {modulos.Count} módulo(s)", "", Nothing, UtilizadorLog(logUtilizadorIP), idDisciplina)
        End Sub

        ''' <summary>The modules with, for those that have an extension in the school's subject, its key and cycle start.</summary>
        Public Function GetModulosExtensoes(idEscola As Integer, idDisciplina As Integer, modulos As List(Of Integer)) As List(Of DTOModuloExtensao)
            Dim res As New List(Of DTOModuloExtensao)
            For Each id In modulos.Distinct()
                Dim r = BaseDados.Consulta("SELECT mo.Codigo, mo.Designacao, e.PK_ModuloExtensao, e.AnoLetivoInicio FROM ProfModulo mo " &
                                           "LEFT JOIN ProfModuloExtensao e ON e.FK_Modulo = mo.PK_Modulo AND e.FK_Escola = @p1 AND e.FK_Disciplina = @p2 WHERE mo.PK_Modulo = @p0", id, idEscola, idDisciplina)
                If r.Rows.Count = 0 Then Continue For
                res.Add(New DTOModuloExtensao With {._FKModulo = id, ._CodigoModulo = CStr(r.Rows(0)(0)), ._NomeModulo = CStr(r.Rows(0)(1)),
                                                   ._PKModuloExtensao = Inteiro(r.Rows(0)(2)), ._AnoLetivoInicio = Inteiro(r.Rows(0)(3))})
            Next
            Return res
        End Function

        ''' <summary>The school's subject has an extension in these modules (only), from the cycle starting in anoInicio.</summary>
        Public Sub SaveModulosExtensao(idEscola As Integer, idDisciplina As Integer, anoInicio As Integer, modulos As List(Of DTOModuloExtensao), logUtilizadorIP As Boolean)
            BaseDados.Executa("DELETE FROM ProfModuloExtensao WHERE FK_Escola = @p0 AND FK_Disciplina = @p1", idEscola, idDisciplina)
            For Each m In modulos
                BaseDados.Executa("INSERT INTO ProfModuloExtensao (FK_Escola, FK_Disciplina, FK_Modulo, AnoLetivoInicio) VALUES (@p0, @p1, @p2, @p3)", idEscola, idDisciplina, m._FKModulo, anoInicio)
            Next
            Call New LogService().SaveLog("MODULOS COM EXTENSAO", "", $"{modulos.Count} módulo(s) desde {anoInicio}", "", Nothing, UtilizadorLog(logUtilizadorIP), idDisciplina)
        End Sub

        ''' <summary>Saves, in each year's row, whether the module counts in the subject's average.</summary>
        Public Sub SaveModulosUsarParaMediaDiciplina(modulos As List(Of DTOModulosDisciplina), logUtilizadorIP As Boolean, ip As String)
            For Each m In modulos
                BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET UsarParaMedia = @p0 WHERE PK_DistribuicaoModulo IN (@p1, @p2, @p3)",
                                  m._UsarParaMediaDisciplina, m.PK_DistribuicaoModulo1, m.PK_DistribuicaoModulo2, m.PK_DistribuicaoModulo3)
            Next
            Call New LogService().SaveLog("MODULOS PARA A MEDIA", ip, String.Join(", ", modulos.Where(Function(x) x._UsarParaMediaDisciplina).Select(Function(x) x.Codigo)), "", Nothing, UtilizadorLog(logUtilizadorIP), 0)
        End Sub
    End Class

    Public Class ProfessorWebServise
        ''' <summary>Whether a teacher is given the class's module.</summary>
        Public Function checkProfessorAssociadoDisciplinaModulo(pkDistribuicao As Integer) As Boolean
            Return Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfProfessorModulo WHERE FK_DistribuicaoModulo = @p0", pkDistribuicao)) > 0
        End Function
    End Class

    Public Class LogService
        ''' <summary>Records what a user did (data: when; Nothing is now) and the key of the record it touched.</summary>
        Public Sub SaveLog(accao As String, ip As String, descricao As String, descricaoAnterior As String, data As Date?, utilizador As String, idRegisto As Integer)
            BaseDados.Executa("INSERT INTO ProfLog (Data, Accao, IP, Descricao, DescricaoAnterior, Utilizador, FK_Registo) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                              If(data, Date.Now).ToString("yyyy-MM-dd HH:mm:ss"), accao, If(ip, ""), If(descricao, ""), If(descricaoAnterior, ""), If(utilizador, ""), idRegisto)
        End Sub
    End Class

End Namespace
