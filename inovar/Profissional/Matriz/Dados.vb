Imports InovarDal

Namespace InovarProfissionalDAL.DAL

    ''' <summary>
    ''' The professional curriculum's shared reads and writes: a class's course and offer, the subjects a class follows
    ''' (its curricular offer) and each one's modules in the class.
    ''' </summary>
    Friend Module ProfDados
        Public Function Inteiro(v As Object) As Integer
            Return If(v Is Nothing OrElse TypeOf v Is DBNull, 0, CInt(v))
        End Function

        Public Function Real(v As Object) As Double
            Return If(v Is Nothing OrElse TypeOf v Is DBNull, 0, CDbl(v))
        End Function

        Public Function Texto(v As Object) As String
            Return If(v Is Nothing OrElse TypeOf v Is DBNull, "", CStr(v))
        End Function

        Public Function CursoDaTurma(idTurma As Integer) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT FK_Curso FROM Turma WHERE PK_Turma = @p0", idTurma))
        End Function

        ''' <summary>The classes of the offer the class belongs to (the class alone when it has no offer).</summary>
        Public Function TurmasDaOferta(idTurma As Integer) As List(Of Integer)
            Return BaseDados.Consulta("SELECT PK_Turma FROM Turma WHERE PK_Turma = @p0 OR FK_OfertaCurso = (SELECT FK_OfertaCurso FROM Turma WHERE PK_Turma = @p0) ORDER BY Ano", idTurma).
                Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function

        ''' <summary>The class's row for a subject of its course, created when missing.</summary>
        Public Function OfertaCurricular(idTurma As Integer, idMatriz As Integer) As Integer
            BaseDados.Executa("INSERT OR IGNORE INTO ProfOfertaCurricular (FK_Turma, FK_MatrizCurricular) VALUES (@p0, @p1)", idTurma, idMatriz)
            Return Inteiro(BaseDados.Escalar("SELECT PK_OfertaCurricular FROM ProfOfertaCurricular WHERE FK_Turma = @p0 AND FK_MatrizCurricular = @p1", idTurma, idMatriz))
        End Function

        ''' <summary>The module's row in a class's subject, created (with no hours) when missing.</summary>
        Public Function Distribuicao(idOfertaCurricular As Integer, idModulo As Integer) As Integer
            BaseDados.Executa("INSERT OR IGNORE INTO ProfDistribuicaoModulo (FK_OfertaCurricular, FK_Modulo) VALUES (@p0, @p1)", idOfertaCurricular, idModulo)
            Return Inteiro(BaseDados.Escalar("SELECT PK_DistribuicaoModulo FROM ProfDistribuicaoModulo WHERE FK_OfertaCurricular = @p0 AND FK_Modulo = @p1", idOfertaCurricular, idModulo))
        End Function

        ''' <summary>
        ''' Gives the class each active subject of its course and each module of them that it lacks, but the modules
        ''' that ended before the school year.
        ''' </summary>
        Public Sub CompletaOfertaTurma(idTurma As Integer, anoLetivo As Integer)
            Dim modulos = BaseDados.Consulta(
                "SELECT m.PK_MatrizCurricular, mm.FK_Modulo FROM ProfMatrizCurricular m JOIN Turma t ON t.FK_Curso = m.FK_Curso " &
                "LEFT JOIN ProfMatrizModulo mm ON mm.FK_MatrizCurricular = m.PK_MatrizCurricular LEFT JOIN ProfModulo mo ON mo.PK_Modulo = mm.FK_Modulo " &
                "WHERE t.PK_Turma = @p0 AND m.Activo = 1 AND (mo.PK_Modulo IS NULL OR mo.AnoLetivoFim = 0 OR mo.AnoLetivoFim >= @p1)", idTurma, anoLetivo)
            For Each r As DataRow In modulos.Rows
                Dim oferta = OfertaCurricular(idTurma, CInt(r(0)))
                If r(1) IsNot DBNull.Value Then Distribuicao(oferta, CInt(r(1)))
            Next
        End Sub

        ''' <summary>Links a module to a course's subject, as its number numero there.</summary>
        Public Sub LigaModulo(idMatriz As Integer, idModulo As Integer, numero As Integer)
            BaseDados.Executa("UPDATE ProfModulo SET FK_Disciplina = (SELECT FK_Disciplina FROM ProfMatrizCurricular WHERE PK_MatrizCurricular = @p0) WHERE PK_Modulo = @p1 AND FK_Disciplina IS NULL", idMatriz, idModulo)
            BaseDados.Executa("INSERT OR IGNORE INTO ProfMatrizModulo (FK_MatrizCurricular, FK_Modulo, Numero) VALUES (@p0, @p1, @p2)", idMatriz, idModulo, numero)
        End Sub

        ''' <summary>A subject's module in each class that has it: the row's key, hours and class.</summary>
        Public Function LinhasDoModulo(idMatriz As Integer, idModulo As Integer) As List(Of DataRow)
            Return BaseDados.Consulta("SELECT d.PK_DistribuicaoModulo, d.Horas, o.FK_Turma FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular " &
                                      "WHERE o.FK_MatrizCurricular = @p0 AND d.FK_Modulo = @p1", idMatriz, idModulo).Rows.Cast(Of DataRow).ToList()
        End Function

        ''' <summary>The highest module number of a course's subject.</summary>
        Public Function UltimoNumero(idMatriz As Integer) As Integer
            Return Inteiro(BaseDados.Escalar("SELECT MAX(Numero) FROM ProfMatrizModulo WHERE FK_MatrizCurricular = @p0", idMatriz))
        End Function

        ''' <summary>Why a class's module row can't go: grades, lesson summaries or teachers on it ("" when none).</summary>
        Public Function Registos(pkDistribuicao As Integer) As String
            If Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = @p0 AND Nota IS NOT NULL", pkDistribuicao)) > 0 Then Return "Existem alunos com notas."
            If Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfSumario WHERE FK_DistribuicaoModulo = @p0", pkDistribuicao)) > 0 Then Return "Existem sumários."
            If Inteiro(BaseDados.Escalar("SELECT COUNT(*) FROM ProfProfessorModulo WHERE FK_DistribuicaoModulo = @p0", pkDistribuicao)) > 0 Then Return "Existem professores associados."
            Return ""
        End Function

        ''' <summary>Removes class module rows (with the students' module rows), and a module's link to a subject no class keeps.</summary>
        Public Sub ApagaDistribuicoes(pks As IEnumerable(Of Integer))
            For Each pk In pks.Where(Function(x) x <> 0)
                Dim r = BaseDados.Consulta("SELECT o.FK_MatrizCurricular, d.FK_Modulo FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular WHERE d.PK_DistribuicaoModulo = @p0", pk)
                If r.Rows.Count = 0 Then Continue For
                BaseDados.Executa("DELETE FROM ProfMatriculaModulo WHERE FK_DistribuicaoModulo = @p0", pk)
                BaseDados.Executa("DELETE FROM ProfDistribuicaoModulo WHERE PK_DistribuicaoModulo = @p0", pk)
                BaseDados.Executa("DELETE FROM ProfMatrizModulo WHERE FK_MatrizCurricular = @p0 AND FK_Modulo = @p1 AND NOT EXISTS " &
                                  "(SELECT 1 FROM ProfDistribuicaoModulo d JOIN ProfOfertaCurricular o ON o.PK_OfertaCurricular = d.FK_OfertaCurricular WHERE o.FK_MatrizCurricular = @p0 AND d.FK_Modulo = @p1)",
                                  r.Rows(0)(0), r.Rows(0)(1))
            Next
        End Sub

        ''' <summary>The user for the logs: with his machine's address when the school logs it.</summary>
        Public Function UtilizadorLog(logUtilizadorIP As Boolean) As String
            Return InovarServices.Utils.ConstroiNomeUtilizadorParaLOGS(If(logUtilizadorIP, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Nothing), ""))
        End Function
    End Module

End Namespace
