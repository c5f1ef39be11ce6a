Imports InovarDal
Imports InovarProfissionalDAL.DALDTOs

Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>
    ''' A module of a subject in a course's planning scenario: its reference hours and the hours planned for it in each
    ''' year (1 to 3) and term (1 to 3): _HorasNAnoMP is year N, term M. _PKPlanificacaoCursoHora is its row in the
    ''' scenario (0: not saved yet).
    ''' </summary>
    Public Class DTOModuloDisciplinaConfigAnoPeriodo
        Public Property _PKPlanificacaoCursoHora As Integer
        Public Property _FKModulo As Integer
        Public Property _CodigoModulo As String = ""
        Public Property _DesignacaoModulo As String = ""
        Public Property _CargaHoraria As Double
        Public Property _Horas1Ano1P As Double
        Public Property _Horas1Ano2P As Double
        Public Property _Horas1Ano3P As Double
        Public Property _Horas2Ano1P As Double
        Public Property _Horas2Ano2P As Double
        Public Property _Horas2Ano3P As Double
        Public Property _Horas3Ano1P As Double
        Public Property _Horas3Ano2P As Double
        Public Property _Horas3Ano3P As Double
    End Class

    ''' <summary>A record of a list: its key and its text.</summary>
    Public Class DTORegisto
        Public Property PK_Registo As Integer
        Public Property Valor_Registo As String
    End Class

End Namespace

Namespace InovarProfissionalDAL.DAL

    ''' <summary>
    ''' A course offer's planning scenarios: named plans of its subjects' module hours per year and term, kept per offer
    ''' (its three classes), and applied to the classes' module hours.
    ''' </summary>
    Partial Public Class CursoServiceNew

        ''' <summary>The offer's scenarios (key and name), by name.</summary>
        Public Function GetPlanificacaoCurso(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer) As List(Of DTORegisto)
            Return BaseDados.Consulta("SELECT PK_PlanificacaoCurso, Nome FROM ProfPlanificacaoCurso WHERE FK_Turma1 = @p0 AND FK_Turma2 = @p1 AND FK_Turma3 = @p2 ORDER BY Nome, PK_PlanificacaoCurso",
                                      idTurma1, idTurma2, idTurma3).Rows.Cast(Of DataRow).
                Select(Function(r) New DTORegisto With {.PK_Registo = CInt(r(0)), .Valor_Registo = CStr(r(1))}).ToList()
        End Function

        ''' <summary>The offer's scenario with this name (trimmed, in any case); 0 when there is none.</summary>
        Public Function GetPKPlanificacaoCurso(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer, nome As String) As Integer
            Dim procurado = If(nome, "").Trim().ToUpper()
            Dim r = GetPlanificacaoCurso(idTurma1, idTurma2, idTurma3).FirstOrDefault(Function(x) x.Valor_Registo.Trim().ToUpper() = procurado)
            Return If(r Is Nothing, 0, r.PK_Registo)
        End Function

        ''' <summary>When the scenario was last saved (dd-mm-aaaa hh:mm).</summary>
        Public Function GetDataAlteracaoPlanificacao(idPlanificacao As Integer) As String
            Dim v = BaseDados.Escalar("SELECT DataAlteracao FROM ProfPlanificacaoCurso WHERE PK_PlanificacaoCurso = @p0", idPlanificacao)
            If v Is Nothing Then Return ""
            Return Date.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture).ToString("dd-MM-yyyy HH:mm")
        End Function

        ''' <summary>The scenario's module hours, by subject of the course (its matrix key), in the order they were saved.</summary>
        Public Function GetPlanificacaoCursoHoras(idPlanificacao As Integer) As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))
            Dim res As New Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo))
            For Each r As DataRow In BaseDados.Consulta(
                    "SELECT h.FK_MatrizCurricular, h.PK_PlanificacaoCursoHora, h.FK_Modulo, mo.Codigo, mo.Designacao, mo.CargaHoraria, " &
                    "h.Horas1Ano1P, h.Horas1Ano2P, h.Horas1Ano3P, h.Horas2Ano1P, h.Horas2Ano2P, h.Horas2Ano3P, h.Horas3Ano1P, h.Horas3Ano2P, h.Horas3Ano3P " &
                    "FROM ProfPlanificacaoCursoHora h JOIN ProfModulo mo ON mo.PK_Modulo = h.FK_Modulo WHERE h.FK_PlanificacaoCurso = @p0 " &
                    "ORDER BY h.FK_MatrizCurricular, h.Ordem, h.PK_PlanificacaoCursoHora", idPlanificacao).Rows
                Dim matriz = CInt(r(0))
                If Not res.ContainsKey(matriz) Then res.Add(matriz, New List(Of DTOModuloDisciplinaConfigAnoPeriodo))
                res(matriz).Add(New DTOModuloDisciplinaConfigAnoPeriodo With {
                    ._PKPlanificacaoCursoHora = CInt(r(1)), ._FKModulo = CInt(r(2)), ._CodigoModulo = CStr(r(3)), ._DesignacaoModulo = CStr(r(4)), ._CargaHoraria = Real(r(5)),
                    ._Horas1Ano1P = Real(r(6)), ._Horas1Ano2P = Real(r(7)), ._Horas1Ano3P = Real(r(8)),
                    ._Horas2Ano1P = Real(r(9)), ._Horas2Ano2P = Real(r(10)), ._Horas2Ano3P = Real(r(11)),
                    ._Horas3Ano1P = Real(r(12)), ._Horas3Ano2P = Real(r(13)), ._Horas3Ano3P = Real(r(14))})
            Next
            Return res
        End Function

        ''' <summary>
        ''' Saves the scenario (0: a new one) of the offer under the name, with these subjects' module hours: its rows
        ''' given (_PKPlanificacaoCursoHora) are updated, the others added, and its rows not given removed.
        ''' </summary>
        Public Sub SavePlanificacaoCurso(idPlanificacao As Integer, idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer, nome As String,
                                         horas As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)), logUtilizadorIP As Boolean)
            Dim agora = Date.Now.ToString("yyyy-MM-dd HH:mm:ss")
            Dim anterior = ""
            If idPlanificacao = 0 Then
                idPlanificacao = BaseDados.Insere("INSERT INTO ProfPlanificacaoCurso (FK_Turma1, FK_Turma2, FK_Turma3, Nome, DataAlteracao) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                                  idTurma1, idTurma2, idTurma3, nome, agora)
            Else
                anterior = Texto(BaseDados.Escalar("SELECT Nome FROM ProfPlanificacaoCurso WHERE PK_PlanificacaoCurso = @p0", idPlanificacao))
                BaseDados.Executa("UPDATE ProfPlanificacaoCurso SET Nome = @p1, DataAlteracao = @p2 WHERE PK_PlanificacaoCurso = @p0", idPlanificacao, nome, agora)
            End If
            Dim gravadas As New List(Of Integer)
            For Each disciplina In horas
                Dim ordem = 0
                For Each m In disciplina.Value
                    ordem += 1
                    Dim valores = {m._Horas1Ano1P, m._Horas1Ano2P, m._Horas1Ano3P, m._Horas2Ano1P, m._Horas2Ano2P, m._Horas2Ano3P, m._Horas3Ano1P, m._Horas3Ano2P, m._Horas3Ano3P}
                    Dim parametros As New List(Of Object) From {m._PKPlanificacaoCursoHora, idPlanificacao, disciplina.Key, m._FKModulo, ordem}
                    parametros.AddRange(valores.Cast(Of Object))
                    Dim n = If(m._PKPlanificacaoCursoHora = 0, 0, BaseDados.Executa(
                        "UPDATE ProfPlanificacaoCursoHora SET FK_MatrizCurricular = @p2, FK_Modulo = @p3, Ordem = @p4, Horas1Ano1P = @p5, Horas1Ano2P = @p6, Horas1Ano3P = @p7, " &
                        "Horas2Ano1P = @p8, Horas2Ano2P = @p9, Horas2Ano3P = @p10, Horas3Ano1P = @p11, Horas3Ano2P = @p12, Horas3Ano3P = @p13 " &
                        "WHERE PK_PlanificacaoCursoHora = @p0 AND FK_PlanificacaoCurso = @p1", parametros.ToArray()))
                    If n = 0 Then
                        ' A row of another scenario (or none) is added to this one.
                        m._PKPlanificacaoCursoHora = BaseDados.Insere(
                            "INSERT INTO ProfPlanificacaoCursoHora (FK_PlanificacaoCurso, FK_MatrizCurricular, FK_Modulo, Ordem, Horas1Ano1P, Horas1Ano2P, Horas1Ano3P, " &
                            "Horas2Ano1P, Horas2Ano2P, Horas2Ano3P, Horas3Ano1P, Horas3Ano2P, Horas3Ano3P) VALUES (@p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)",
                            parametros.ToArray())
                    End If
                    gravadas.Add(m._PKPlanificacaoCursoHora)
                Next
            Next
            For Each r As DataRow In BaseDados.Consulta("SELECT PK_PlanificacaoCursoHora FROM ProfPlanificacaoCursoHora WHERE FK_PlanificacaoCurso = @p0", idPlanificacao).Rows
                If Not gravadas.Contains(CInt(r(0))) Then BaseDados.Executa("DELETE FROM ProfPlanificacaoCursoHora WHERE PK_PlanificacaoCursoHora = @p0", r(0))
            Next
            Call New LogService().SaveLog("GRAVOU PLANIFICACAO CURSO", "", nome, anterior, Nothing, UtilizadorLog(logUtilizadorIP), idPlanificacao)
        End Sub

        ''' <summary>The hours a module is planned in a year (1 to 3): its three terms.</summary>
        Private Shared Function HorasDoAno(m As DTOModuloDisciplinaConfigAnoPeriodo, ano As Integer) As Double
            Select Case ano
                Case 1 : Return m._Horas1Ano1P + m._Horas1Ano2P + m._Horas1Ano3P
                Case 2 : Return m._Horas2Ano1P + m._Horas2Ano2P + m._Horas2Ano3P
                Case Else : Return m._Horas3Ano1P + m._Horas3Ano2P + m._Horas3Ano3P
            End Select
        End Function

        ''' <summary>Removes the scenario and its hours.</summary>
        Public Sub DeletePlanificacaoCurso(idPlanificacao As Integer, logUtilizadorIP As Boolean)
            Dim nome = Texto(BaseDados.Escalar("SELECT Nome FROM ProfPlanificacaoCurso WHERE PK_PlanificacaoCurso = @p0", idPlanificacao))
            BaseDados.Executa("DELETE FROM ProfPlanificacaoCursoHora WHERE FK_PlanificacaoCurso = @p0", idPlanificacao)
            BaseDados.Executa("DELETE FROM ProfPlanificacaoCurso WHERE PK_PlanificacaoCurso = @p0", idPlanificacao)
            Call New LogService().SaveLog("APAGOU PLANIFICACAO CURSO", "", nome, "", Nothing, UtilizadorLog(logUtilizadorIP), idPlanificacao)
        End Sub

        ''' <summary>
        ''' Gives the scenario's classes these subjects' module hours: each year's three terms are the module's hours in
        ''' that year's class, and its lesson periods those hours over the year's formula value (the hours of a lesson
        ''' period; 0 leaves them 0), rounded up. A module given hours gets an order in the year, and the enrolled students
        ''' get it; a module left without hours loses its order and its students' rows, unless grades, summaries or
        ''' teachers are on it: then it keeps its hours, and the message why is returned.
        ''' </summary>
        Public Function UpdateCargaHorarioCursoPelaPlanificacao(idPlanificacao As Integer, valorFormula1 As Double, valorFormula2 As Double, valorFormula3 As Double,
                                                                horas As Dictionary(Of Integer, List(Of DTOModuloDisciplinaConfigAnoPeriodo)), logUtilizadorIP As Boolean, ip As String) As List(Of String)
            Dim erros As New List(Of String)
            Dim p = BaseDados.Consulta("SELECT FK_Turma1, FK_Turma2, FK_Turma3, Nome FROM ProfPlanificacaoCurso WHERE PK_PlanificacaoCurso = @p0", idPlanificacao)
            If p.Rows.Count = 0 Then Return erros
            Dim turmas = {CInt(p.Rows(0)(0)), CInt(p.Rows(0)(1)), CInt(p.Rows(0)(2))}
            Dim formulas = {valorFormula1, valorFormula2, valorFormula3}
            Dim utilizador = UtilizadorLog(logUtilizadorIP)
            For Each disciplina In horas
                Dim nomeDisciplina = Texto(BaseDados.Escalar("SELECT d.Nome FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.PK_MatrizCurricular = @p0", disciplina.Key))
                For ano = 1 To 3
                    Dim turma = turmas(ano - 1)
                    If turma = 0 Then Continue For
                    Dim oferta = 0
                    For Each m In disciplina.Value
                        Dim h = HorasDoAno(m, ano)
                        Dim linha = BaseDados.Consulta("SELECT d.PK_DistribuicaoModulo, d.Horas, d.Ordem FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular " &
                                                       "WHERE o.FK_Turma = @p0 AND o.FK_MatrizCurricular = @p1 AND d.FK_Modulo = @p2", turma, disciplina.Key, m._FKModulo)
                        If h = 0 Then
                            If linha.Rows.Count = 0 OrElse Real(linha.Rows(0)(1)) = 0 Then Continue For
                            Dim pk = CInt(linha.Rows(0)(0))
                            Dim porque = Registos(pk)
                            If porque <> "" Then
                                erros.Add(nomeDisciplina & " - " & m._CodigoModulo & " " & m._DesignacaoModulo & " (" & ano & "º ano): " & porque & " A carga horária não foi alterada.")
                                Continue For
                            End If
                            BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET Horas = 0, Tempos = 0, Ordem = 0 WHERE PK_DistribuicaoModulo = @p0", pk)
                            BaseDados.Executa("DELETE FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = @p0", pk)
                        Else
                            If oferta = 0 Then oferta = OfertaCurricular(turma, disciplina.Key)
                            Dim pk = If(linha.Rows.Count = 0, Distribuicao(oferta, m._FKModulo), CInt(linha.Rows(0)(0)))
                            Dim ordem = If(linha.Rows.Count = 0, 0, Inteiro(linha.Rows(0)(2)))
                            If ordem = 0 Then ordem = Inteiro(BaseDados.Escalar("SELECT MAX(Ordem) FROM ProfDistribuicaoModulo WHERE FK_OfertaCurricular = @p0", oferta)) + 1
                            Dim tempos = If(formulas(ano - 1) = 0, 0, Math.Ceiling(h / formulas(ano - 1)))
                            BaseDados.Executa("UPDATE ProfDistribuicaoModulo SET Horas = @p1, Tempos = @p2, Ordem = @p3 WHERE PK_DistribuicaoModulo = @p0", pk, h, tempos, ordem)
                        End If
                    Next
                Next
                Call New ModuloService().VerificaDisciplinasNovasNaMatricula(turmas.ToList(), disciplina.Key, utilizador)
            Next
            Call New LogService().SaveLog("APLICOU PLANIFICACAO CURSO", ip, CStr(p.Rows(0)(3)), "", Nothing, utilizador, idPlanificacao)
            Return erros
        End Function
    End Class

    Partial Public Class ModuloServiceNew
        ''' <summary>
        ''' A subject's modules in the course, for a new scenario: their reference hours, no hours planned yet.
        ''' ordemNatural lists them by number, else by code.
        ''' </summary>
        Public Function GetListaModulosParaPlanificacaoCurso(idTurma1 As Integer, idTurma2 As Integer, idTurma3 As Integer, idDisciplina As Integer, idMatriz As Integer, ordemNatural As Boolean) As List(Of DTOModuloDisciplinaConfigAnoPeriodo)
            Return New ModuloService().DaListaModulosDisciplinaDisponivel(idTurma1, idTurma2, idTurma3, idDisciplina, idMatriz, ordemNatural).
                Select(Function(m) New DTOModuloDisciplinaConfigAnoPeriodo With {._FKModulo = m.FK_ModuloCurricular, ._CodigoModulo = m.Codigo, ._DesignacaoModulo = m.Designacao, ._CargaHoraria = m.CargaHoraria}).ToList()
        End Function
    End Class

    ''' <summary>The school years' calendar as the professional courses use it.</summary>
    Public Class AnoLectivoService
        ''' <summary>The hours of a school day: 35 a week.</summary>
        Private Const HorasPorDia As Double = 7

        ''' <summary>
        ''' The hours that can be taught in each of the year's three terms: the term's weekdays (from its start to its end,
        ''' both given in datas as start and end of term 1, 2 and 3) that are neither holidays nor work-placement (FCT) days,
        ''' at HorasPorDia each. A term whose dates were never set (1900-01-01 or earlier) has none.
        ''' </summary>
        Public Function GetTotalHorasPrevistasAnoLetivoEPeriodo(datas As List(Of DateTime), diasFCT As List(Of DateTime), feriados As Dictionary(Of DateTime, String)) As Tuple(Of Double, Double, Double)
            Dim fct As New HashSet(Of Date)(diasFCT.Select(Function(d) d.Date))
            Dim horas(2) As Double
            For periodo = 0 To 2
                If datas.Count < periodo * 2 + 2 Then Exit For
                Dim inicio = datas(periodo * 2).Date, fim = datas(periodo * 2 + 1).Date
                If inicio <= New Date(1900, 1, 1) OrElse fim <= New Date(1900, 1, 1) Then Continue For
                Dim dia = inicio
                While dia <= fim
                    If dia.DayOfWeek <> DayOfWeek.Saturday AndAlso dia.DayOfWeek <> DayOfWeek.Sunday AndAlso Not feriados.ContainsKey(dia) AndAlso Not fct.Contains(dia) Then horas(periodo) += HorasPorDia
                    dia = dia.AddDays(1)
                End While
            Next
            Return Tuple.Create(horas(0), horas(1), horas(2))
        End Function
    End Class

    Partial Public Class Configuracao
        ''' <summary>The hours of a lesson period (tempo letivo) in the school year (45 minutes: 0.75); 0 when not set.</summary>
        Public Function GetValorFormulaParaMinutosTempoLectivo(anoLetivo As Integer) As Double
            Dim valores = New UtilService().ConstroiValorFormulaParaMinutosTempoLectivo(Fk_Escola, CodigoMISI)
            Return If(valores.ContainsKey(anoLetivo), valores(anoLetivo), 0)
        End Function
    End Class

    Partial Public Class UtilService
        ''' <summary>The value rounded to the decimals given, halves away from zero.</summary>
        Public Shared Function Arredonda(valor As Double, casas As Integer) As Double
            Return Math.Round(valor, casas, MidpointRounding.AwayFromZero)
        End Function
    End Class

End Namespace
