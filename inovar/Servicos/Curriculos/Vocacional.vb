Imports InovarDal
Imports InovarMais.Core.Extensions.Collections

Namespace InovarServices.EnsinoBasico.Vocacional

    ''' <summary>A module (or UFCD / UC) of a matrix subject with its hours per year of study.</summary>
    Public Class DTOModulo
        ''' <summary>
        ''' Key of the module; 0 marks a module not yet stored, which GravarModuloNaMatriz inserts
        ''' and then sets to the new key, so the caller's object carries it afterwards.
        ''' </summary>
        Public Property Pk_MatrizModuloVocacional As Integer
        Public Property Fk_MatrizCurricular As Integer
        ''' <summary>
        ''' Starts empty; when saving, GravarModuloNaMatriz also writes an empty string in place of
        ''' Nothing for Cod and Descricao.
        ''' </summary>
        Public Property Cod As String = ""
        ''' <summary>
        ''' ListarModulosDaMatriz sorts the modules by OrdemModulo, then by Numero, then by key, so
        ''' modules with equal order and number keep their insertion order.
        ''' </summary>
        Public Property Numero As Integer
        Public Property Descricao As String = ""
        Public Property OrdemModulo As Integer
        ''' <summary>
        ''' Read from a stored integer: any nonzero value reads as True.
        ''' </summary>
        Public Property DoTipoUC As Boolean
        Public Property PontosUC As Double
        ''' <summary>
        ''' One entry per year of study; each entry is upserted by module and year when saved, and
        ''' years left out of the list keep whatever rows they already have.
        ''' </summary>
        Public Property Distribuicao As New List(Of DTODistribuicaoModulo)
    End Class

    ''' <summary>
    ''' A module's hours in one year of study.
    ''' </summary>
    Public Class DTODistribuicaoModulo
        ''' <summary>
        ''' Filled in after each save by reading back the row's key, whether the row was inserted or
        ''' updated.
        ''' </summary>
        Public Property Pk_DistribuicaoModulo As Integer
        ''' <summary>
        ''' Key of the NomeAnoEscolar row, not the year's number; with the module's key it
        ''' identifies the distribution row.
        ''' </summary>
        Public Property Fk_Ano As Integer
        ''' <summary>The year's number within the course ("1", "2", ...).</summary>
        Public Property Ano As String = ""
        Public Property CargaHoraria As Double
    End Class

    ''' <summary>A subject of a vocational course with its hours in the course's (up to) three years.</summary>
    Public Class DTODisciplinaComCargaHoraria
        ''' <summary>
        ''' Key of the course's matrix row; ListarDisciplinasECarga matches the hours rows to the
        ''' subject by this key.
        ''' </summary>
        Public Property PK_MatrizCurricular As Integer
        Public Property PK_Disciplina As Integer
        Public Property PK_GrupoOpcaoDisciplinar As Integer
        Public Property NomeDisciplina As String
        Public Property MostraDisciplinaNaPauta As Boolean
        ''' <summary>
        ''' The listing is sorted by Ordem, then by the subject's full name.
        ''' </summary>
        Public Property Ordem As Integer
        Public Property FK_TipoAvaliacao As Integer
        ''' <summary>
        ''' Read from the Categoria column, which GravarNovasDisciplinas fills with the component
        ''' string it is given; SubComponente comes from SubCategoria the same way.
        ''' </summary>
        Public Property Componente As String
        Public Property SubComponente As String
        ''' <summary>
        ''' The three year fields map to the first three years AnosDoNivel gives for the course's
        ''' level; a year the level lacks reads 0.
        ''' </summary>
        Public Property CargaHoraria1Ano As Double
        Public Property CargaHoraria2Ano As Double
        Public Property CargaHoraria3Ano As Double
        ''' <summary>
        ''' The sum of the three year fields only, e.g. 100 + 80 + 0 = 180 for a two-year level.
        ''' </summary>
        Public Property CargaHorariaTotal As Double
    End Class

    ''' <summary>The components (and sub-components) of the vocational courses' subjects.</summary>
    Public Class Enums
        ''' <summary>
        ''' Identifies a component by id and by the description stored in the matrix.
        ''' </summary>
        Public Class Componente
            Public Property Id As Integer
            Public Property Description As String
        End Class

        ''' <summary>
        ''' ComponenteId links the sub-component to its component.
        ''' </summary>
        Public Class SubComponente
            Public Property Id As Integer
            Public Property ComponenteId As Integer
            Public Property Description As String
        End Class

        ''' <summary>
        ''' Ids of the two placement components: GetComponentes keeps exactly one of them, while
        ''' GetIfEF_CRE accepts both.
        ''' </summary>
        Private Const ESTAGIO_FORMATIVO As Integer = 4
        Private Const CONTEXTO_REAL_EMPRESA As Integer = 5

        ''' <summary>
        ''' The full fixed list with both placements; callers get it through GetComponentes,
        ''' filtered by region.
        ''' </summary>
        Private Shared ReadOnly Todas As New List(Of Componente) From {
            New Componente With {.Id = 1, .Description = "Formação Geral"},
            New Componente With {.Id = 2, .Description = "Formação Complementar"},
            New Componente With {.Id = 3, .Description = "Formação Vocacional"},
            New Componente With {.Id = ESTAGIO_FORMATIVO, .Description = "Estágio Formativo (EF)"},
            New Componente With {.Id = CONTEXTO_REAL_EMPRESA, .Description = "Contexto Real de Empresa (CRE)"}}

        ''' <summary>
        ''' Both sub-components belong to component 3, so every other component has none.
        ''' </summary>
        Private Shared ReadOnly SubComponentes As New List(Of SubComponente) From {
            New SubComponente With {.Id = 1, .ComponenteId = 3, .Description = "Atividades Vocacionais"},
            New SubComponente With {.Id = 2, .ComponenteId = 3, .Description = "Prática Simulada"}}

        ''' <summary>The components of a level's vocational courses: in the Azores the work placement is in a real company (CRE), elsewhere a training placement (EF).</summary>
        Public Shared Function GetComponentes(acores As Boolean, anoLectivo As Integer, nivelEnsino As Integer) As List(Of Componente)
            ' Drops the other region's placement: with acores True, id 4 is removed, leaving 1, 2,
            ' 3, 5; with False, id 5 is removed, leaving 1, 2, 3, 4.
            Return Todas.Where(Function(c) c.Id <> If(acores, ESTAGIO_FORMATIVO, CONTEXTO_REAL_EMPRESA)).ToList()
        End Function

        Public Shared Function GetSubComponentes(componente As Integer, anoLectivo As Integer) As List(Of SubComponente)
            ' For example, component 3 gives both sub-components, and component 1 gives an empty
            ' list.
            Return SubComponentes.Where(Function(s) s.ComponenteId = componente).ToList()
        End Function

        ''' <summary>The id of the component of that description (0 for none).</summary>
        Public Shared Function GetComponenteId(descricao As String, acores As Boolean, anoLectivo As Integer, nivelEnsino As Integer) As Integer
            ' The search covers only the region's list, so the other region's placement reads as
            ' none, e.g. "Estágio Formativo (EF)" with acores True gives 0.
            Dim c = GetComponentes(acores, anoLectivo, nivelEnsino).FirstOrDefault(Function(x) x.Description = descricao)
            Return If(c Is Nothing, 0, c.Id)
        End Function

        ''' <summary>Whether the component (by description) is a work placement: hours per year, no modules.</summary>
        Public Shared Function GetIfEF_CRE(componente As String) As Boolean
            ' Searches the unfiltered list, so either placement's description gives True in any
            ' region; any other description, Nothing included, gives False.
            Return Todas.Any(Function(c) c.Id.IsIn(ESTAGIO_FORMATIVO, CONTEXTO_REAL_EMPRESA) AndAlso c.Description = componente)
        End Function
    End Class

    ''' <summary>The vocational and CEF subjects' modules and hours.</summary>
    Public Class CursoService

        ''' <summary>A year's hours of a subject without modules (its distribution in that year).</summary>
        Public Class CargaHorariaAnoDistribuicao
            ''' <summary>
            ''' Key of the DistribuicaoCurricular row that SetCargaDaDistribuicaoSemModulos updates.
            ''' </summary>
            Public Property DistribuicaoCurricularId As Integer
            ''' <summary>
            ''' Key of the NomeAnoEscolar row of the year.
            ''' </summary>
            Public Property AnoId As Integer
            Public Property Horas As Double
        End Class

        ''' <summary>
        ''' Reads the matrix row through the data layer's Le.
        ''' </summary>
        Public Shared Function DaMatriz(pkMatrizCurricular As Integer) As InovarDal.DALENSINOBASICO.MatrizCurricular
            Return InovarDal.DALENSINOBASICO.MatrizCurricular.Le(pkMatrizCurricular)
        End Function

        ''' <summary>
        ''' The course's subjects with their hours in its years of study (by the level's order): a subject with modules
        ''' has their hours, one without its distribution's.
        ''' </summary>
        Public Function ListarDisciplinasECarga(pkCurso As Integer) As List(Of DTODisciplinaComCargaHoraria)
            ' Keys of the level's year names in AnosDoNivel's order; positions 0, 1 and 2 feed the
            ' first, second and third year's hours.
            Dim anos = AnosDoNivel(NivelDoCurso(pkCurso)).Select(Function(a) a.PK_NomeAnoEscolar).ToList()
            ' One row per distribution of each of the course's subjects. If the subject has any
            ' module, the row's hours are the sum of its modules' hours in that year; otherwise
            ' they are the distribution's own hours. For example, modules of 20 and 30 hours in
            ' year one give 50, whatever the distribution holds; a subject with modules but none
            ' placed in a year gets 0 for that year.
            Dim horas = BaseDados.Consulta(
                "SELECT dc.FK_MatrizCurricular, dc.FK_NomeAnoEscolar, CASE WHEN EXISTS (SELECT 1 FROM MatrizModuloVocacional mm WHERE mm.FK_MatrizCurricular = dc.FK_MatrizCurricular) " &
                "THEN (SELECT IFNULL(SUM(dm.CargaHoraria), 0) FROM DistribuicaoModulo dm JOIN MatrizModuloVocacional mm ON mm.PK_MatrizModuloVocacional = dm.FK_MatrizModuloVocacional " &
                "      WHERE mm.FK_MatrizCurricular = dc.FK_MatrizCurricular AND dm.FK_NomeAnoEscolar = dc.FK_NomeAnoEscolar) ELSE dc.CargaHoraria END " &
                "FROM DistribuicaoCurricular dc JOIN MatrizCurricular m ON m.PK_MatrizCurricular = dc.FK_MatrizCurricular WHERE m.FK_Curso = @p0", pkCurso).Rows.Cast(Of DataRow).ToList()
            Dim res As New List(Of DTODisciplinaComCargaHoraria)
            For Each r As DataRow In BaseDados.Consulta(
                    "SELECT m.PK_MatrizCurricular, m.FK_Disciplina, m.FK_GrupoOpcaoDisciplinar, d.NomeExtenso, m.MostraDisciplinaNaPauta, m.Ordem, m.FK_TipoAvaliacao, m.Categoria, m.SubCategoria " &
                    "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina WHERE m.FK_Curso = @p0 ORDER BY m.Ordem, d.NomeExtenso", pkCurso).Rows
                Dim pk = CInt(r(0))
                ' Sums the hours rows of this subject for the i-th year; past the end of anos, or
                ' with no matching row, the result is 0.
                Dim doAno = Function(i As Integer) If(i < anos.Count, horas.Where(Function(h) CInt(h(0)) = pk AndAlso CInt(h(1)) = anos(i)).Sum(Function(h) CDbl(h(2))), 0)
                Dim d As New DTODisciplinaComCargaHoraria With {.PK_MatrizCurricular = pk, .PK_Disciplina = CInt(r(1)), .PK_GrupoOpcaoDisciplinar = CInt(r(2)), .NomeDisciplina = CStr(r(3)),
                    .MostraDisciplinaNaPauta = CLng(r(4)) <> 0, .Ordem = CInt(r(5)), .FK_TipoAvaliacao = CInt(r(6)), .Componente = CStr(r(7)), .SubComponente = CStr(r(8)),
                    .CargaHoraria1Ano = doAno(0), .CargaHoraria2Ano = doAno(1), .CargaHoraria3Ano = doAno(2)}
                ' Counts only the three year fields set just above.
                d.CargaHorariaTotal = d.CargaHoraria1Ano + d.CargaHoraria2Ano + d.CargaHoraria3Ano
                res.Add(d)
            Next
            Return res
        End Function

        ''' <summary>The subject's modules, by order, each with its hours per year of study.</summary>
        Public Function ListarModulosDaMatriz(pkMatrizCurricular As Integer) As List(Of DTOModulo)
            ' Loads all distributions of the matrix's modules in one query and shares them out per
            ' module below, together with each year's number.
            Dim dist = BaseDados.Consulta(
                "SELECT dm.FK_MatrizModuloVocacional, dm.PK_DistribuicaoModulo, dm.FK_NomeAnoEscolar, a.Ano, dm.CargaHoraria FROM DistribuicaoModulo dm " &
                "JOIN MatrizModuloVocacional mm ON mm.PK_MatrizModuloVocacional = dm.FK_MatrizModuloVocacional JOIN NomeAnoEscolar a ON a.PK_NomeAnoEscolar = dm.FK_NomeAnoEscolar " &
                "WHERE mm.FK_MatrizCurricular = @p0", pkMatrizCurricular).Rows.Cast(Of DataRow).ToList()
            ' Each module takes the dist rows carrying its key; a module with no rows gets an
            ' empty Distribuicao.
            Return BaseDados.Consulta("SELECT PK_MatrizModuloVocacional, FK_MatrizCurricular, Cod, Numero, Descricao, OrdemModulo, DoTipoUC, PontosUC FROM MatrizModuloVocacional " &
                                      "WHERE FK_MatrizCurricular = @p0 ORDER BY OrdemModulo, Numero, PK_MatrizModuloVocacional", pkMatrizCurricular).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOModulo With {.Pk_MatrizModuloVocacional = CInt(r(0)), .Fk_MatrizCurricular = CInt(r(1)), .Cod = CStr(r(2)), .Numero = CInt(r(3)),
                    .Descricao = CStr(r(4)), .OrdemModulo = CInt(r(5)), .DoTipoUC = CLng(r(6)) <> 0, .PontosUC = CDbl(r(7)),
                    .Distribuicao = dist.Where(Function(x) CInt(x(0)) = CInt(r(0))).Select(Function(x) New DTODistribuicaoModulo With {.Pk_DistribuicaoModulo = CInt(x(1)),
                        .Fk_Ano = CInt(x(2)), .Ano = CStr(x(3)), .CargaHoraria = CDbl(x(4))}).ToList()}).ToList()
        End Function

        ''' <summary>Adds the module (key 0; it gets its key) or updates it, with its hours per year.</summary>
        Public Sub GravarModuloNaMatriz(m As DTOModulo, utilizador As String, ip As String)
            ' A key of 0 leads to an insert, and the key Insere gives back becomes the module's
            ' key.
            If m.Pk_MatrizModuloVocacional = 0 Then
                m.Pk_MatrizModuloVocacional = BaseDados.Insere("INSERT INTO MatrizModuloVocacional (FK_MatrizCurricular, Cod, Numero, Descricao, OrdemModulo, DoTipoUC, PontosUC) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6)",
                                                               m.Fk_MatrizCurricular, If(m.Cod, ""), m.Numero, If(m.Descricao, ""), m.OrdemModulo, m.DoTipoUC, m.PontosUC)
            Else
                ' FK_MatrizCurricular is not in the update, so an existing module stays with its
                ' subject.
                BaseDados.Executa("UPDATE MatrizModuloVocacional SET Cod = @p1, Numero = @p2, Descricao = @p3, OrdemModulo = @p4, DoTipoUC = @p5, PontosUC = @p6 WHERE PK_MatrizModuloVocacional = @p0",
                                  m.Pk_MatrizModuloVocacional, If(m.Cod, ""), m.Numero, If(m.Descricao, ""), m.OrdemModulo, m.DoTipoUC, m.PontosUC)
            End If
            ' Runs after the insert or update so that a new module already has its key; the upsert
            ' on module and year means that saving twice updates the hours instead of adding rows.
            For Each d In m.Distribuicao
                BaseDados.Executa("INSERT INTO DistribuicaoModulo (FK_MatrizModuloVocacional, FK_NomeAnoEscolar, CargaHoraria) VALUES (@p0, @p1, @p2) " &
                                  "ON CONFLICT (FK_MatrizModuloVocacional, FK_NomeAnoEscolar) DO UPDATE SET CargaHoraria = excluded.CargaHoraria", m.Pk_MatrizModuloVocacional, d.Fk_Ano, d.CargaHoraria)
                ' The key is read again because the upsert may have updated an existing row rather
                ' than inserted one.
                d.Pk_DistribuicaoModulo = CInt(BaseDados.Escalar("SELECT PK_DistribuicaoModulo FROM DistribuicaoModulo WHERE FK_MatrizModuloVocacional = @p0 AND FK_NomeAnoEscolar = @p1",
                                                                 m.Pk_MatrizModuloVocacional, d.Fk_Ano))
            Next
            LogCurriculos.Regista(utilizador, ip, "Gravou o módulo {0} ({1}) da disciplina do currículo {2}", m.Pk_MatrizModuloVocacional, m.Cod, m.Fk_MatrizCurricular)
        End Sub

        ''' <summary>Whether a student has a grade or absences in the module in that year of study.</summary>
        Public Function VerificaSeExistemFaltasOuNotas(pkModulo As Integer, fkAno As Integer) As Boolean
            ' A null grade counts as empty; a row whose absences are null counts only through its
            ' grade.
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM AvaliacaoModulo WHERE FK_MatrizModuloVocacional = @p0 AND FK_NomeAnoEscolar = @p1 AND (IFNULL(Nota, '') <> '' OR Faltas > 0)",
                                          pkModulo, fkAno)) > 0
        End Function

        Public Sub ApagarModulo(pkModulo As Integer, utilizador As String, ip As String)
            ' Removes only the module's evaluation rows that have no grade and no absences, before
            ' the module's own row is deleted; rows with a grade or absences are not deleted here.
            BaseDados.Executa("DELETE FROM AvaliacaoModulo WHERE FK_MatrizModuloVocacional = @p0 AND IFNULL(Nota, '') = '' AND Faltas = 0", pkModulo)
            BaseDados.Executa("DELETE FROM MatrizModuloVocacional WHERE PK_MatrizModuloVocacional = @p0", pkModulo)
            LogCurriculos.Regista(utilizador, ip, "Apagou o módulo {0}", pkModulo)
        End Sub

        ''' <summary>The subject's hours per year of study (its distributions), for a subject without modules.</summary>
        Public Function GetCargaDaDistribuicaoSemModulos(pkMatrizCurricular As Integer) As List(Of CargaHorariaAnoDistribuicao)
            ' Ordered by the year's number; the inner join leaves out any distribution without a
            ' matching year name.
            Return BaseDados.Consulta("SELECT dc.PK_DistribuicaoCurricular, dc.FK_NomeAnoEscolar, dc.CargaHoraria FROM DistribuicaoCurricular dc JOIN NomeAnoEscolar a ON a.PK_NomeAnoEscolar = dc.FK_NomeAnoEscolar " &
                                      "WHERE dc.FK_MatrizCurricular = @p0 ORDER BY a.Ano", pkMatrizCurricular).Rows.Cast(Of DataRow).
                Select(Function(r) New CargaHorariaAnoDistribuicao With {.DistribuicaoCurricularId = CInt(r(0)), .AnoId = CInt(r(1)), .Horas = CDbl(r(2))}).ToList()
        End Function

        ''' <summary>
        ''' Each distribution is found by its key alone and its hours are replaced by the given
        ''' value.
        ''' </summary>
        Public Sub SetCargaDaDistribuicaoSemModulos(cargas As IEnumerable(Of CargaHorariaAnoDistribuicao), utilizador As String, ip As String)
            For Each c In cargas
                BaseDados.Executa("UPDATE DistribuicaoCurricular SET CargaHoraria = @p1 WHERE PK_DistribuicaoCurricular = @p0", c.DistribuicaoCurricularId, c.Horas)
            Next
            ' Logs id=hours pairs, e.g. "12=30,13=45".
            LogCurriculos.Regista(utilizador, ip, "Gravou as horas das distribuições {0}", String.Join(",", cargas.Select(Function(x) x.DistribuicaoCurricularId & "=" & x.Horas)))
        End Sub

        ''' <summary>
        ''' Adds the subjects (in the option group) to the course's matrix in the component and sub-component given;
        ''' with actualizaExistentes, those it already has take that component too.
        ''' </summary>
        Public Sub GravarNovasDisciplinas(disciplinas As IEnumerable(Of Integer), pkCurso As Integer, anoLectivo As Integer, componente As String, subComponente As String,
                                          actualizaExistentes As Boolean, utilizador As String, ip As String, pkGrupoOpcaoDisciplinar As Integer)
            For Each pkDisciplina In disciplinas
                ' Checked before InsereDisciplina so that the flag describes the matrix as it was
                ' before this call.
                Dim existia = BaseDados.Escalar("SELECT 1 FROM MatrizCurricular WHERE FK_Curso = @p0 AND FK_Disciplina = @p1 AND FK_GrupoOpcaoDisciplinar = @p2", pkCurso, pkDisciplina, pkGrupoOpcaoDisciplinar) IsNot Nothing
                ' The returned key is the one the component update below uses.
                Dim pk = InsereDisciplina(pkCurso, pkDisciplina, pkGrupoOpcaoDisciplinar, 0, componente, subComponente)
                ' Only subjects that were already in the matrix have their component and
                ' sub-component overwritten here, with Nothing written as empty.
                If existia AndAlso actualizaExistentes Then
                    BaseDados.Executa("UPDATE MatrizCurricular SET Categoria = @p1, SubCategoria = @p2 WHERE PK_MatrizCurricular = @p0", pk, If(componente, ""), If(subComponente, ""))
                End If
            Next
            ' Lists the subject keys as given, whether or not each one was new.
            LogCurriculos.Regista(utilizador, ip, "Inseriu as disciplinas {1} no curso {0} em {2}", pkCurso, String.Join(",", disciplinas), anoLectivo)
        End Sub
    End Class

    ''' <summary>
    ''' Both checks cover the module in every year of study, unlike VerificaSeExistemFaltasOuNotas,
    ''' which takes one year.
    ''' </summary>
    Public Class MatriculaService
        Public Function ListarSeModuloTemNotas(pkModulo As Integer) As Boolean
            ' A null grade counts as empty, so only non-empty grades are counted.
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM AvaliacaoModulo WHERE FK_MatrizModuloVocacional = @p0 AND IFNULL(Nota, '') <> ''", pkModulo)) > 0
        End Function

        Public Function ListarSeModuloTemFaltas(pkModulo As Integer) As Boolean
            ' Absences that are null or 0 are not counted.
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM AvaliacaoModulo WHERE FK_MatrizModuloVocacional = @p0 AND Faltas > 0", pkModulo)) > 0
        End Function
    End Class

End Namespace
