Imports InovarDal
Imports InovarServices.DALDTOs

Namespace InovarServices

    ''' <summary>Whether the school has artistic courses.</summary>
    Partial Public Class SubSistema
        Public Shared Function TemArtistico() As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM CursoClasse WHERE Artistico = 1")) > 0
        End Function
    End Class

    Partial Public Class CursoArtisticoHelper
        ''' <summary>Whether the course code is one of the basic-level artistic courses in theatre.</summary>
        Public Shared Function IsArtisticoBasicoTeatro(codigoInterno As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM CursoClasse WHERE Codigo_Interno = @p0 AND Artistico = 1 AND Teatro = 1", codigoInterno)) > 0
        End Function
    End Class

    ''' <summary>Free courses (Cursos Livres), by their code.</summary>
    Public Class CursoLivreService
        Public Shared Function IsCursoLivre(codigoInterno As Integer) As Boolean
            Return CLng(BaseDados.Escalar("SELECT COUNT(*) FROM CursoClasse WHERE Codigo_Interno = @p0 AND FK_NivelEnsino = 39", codigoInterno)) > 0
        End Function
    End Class

    ''' <summary>Whether a course's assessment is by parameters (a school's own way of assessing).</summary>
    Public Class ConfiguracaoDeUtilizacaoAvaliacaoAutomatica
        Public Property FK_Curso As Integer
        Public Property AvaliacaoPorParametros As Boolean

        Public Shared Function [Get](pkCurso As Integer) As ConfiguracaoDeUtilizacaoAvaliacaoAutomatica
            Return New ConfiguracaoDeUtilizacaoAvaliacaoAutomatica With {.FK_Curso = pkCurso,
                .AvaliacaoPorParametros = CLng(If(BaseDados.Escalar("SELECT AvaliacaoPorParametros FROM ConfiguracaoAvaliacaoAutomatica WHERE FK_Curso = @p0", pkCurso), 0L)) <> 0}
        End Function

        Public Sub Save()
            BaseDados.Executa("INSERT OR REPLACE INTO ConfiguracaoAvaliacaoAutomatica (FK_Curso, AvaliacaoPorParametros) VALUES (@p0, @p1)", FK_Curso, AvaliacaoPorParametros)
        End Sub
    End Class

End Namespace

Namespace InovarServices.Cursos

    ''' <summary>The courses the program defines itself (CursoClasse): by code, name and teaching level.</summary>
    Public Class Curso
        Public Property ID As Integer
        Public Property Nome As String
        Public Property Nivel As Integer

        Public Function ListaCursosArtisticos() As List(Of Curso)
            Return BaseDados.Consulta("SELECT Codigo_Interno, Nome, FK_NivelEnsino FROM CursoClasse WHERE Artistico = 1 ORDER BY Nome").Rows.Cast(Of DataRow).
                Select(Function(r) New Curso With {.ID = CInt(r(0)), .Nome = CStr(r(1)), .Nivel = CInt(r(2))}).ToList()
        End Function

        ''' <summary>The code when it is one of these courses', else 0.</summary>
        Public Function CheckIfIsCursoByCodigoInterno(codigoInterno As Integer) As Integer
            Return If(CLng(BaseDados.Escalar("SELECT COUNT(*) FROM CursoClasse WHERE Codigo_Interno = @p0", codigoInterno)) > 0, codigoInterno, 0)
        End Function
    End Class

End Namespace

Namespace InovarServices.EnsinoSecundario

    Public Class CodigosCursoSecundario
        ''' <summary>Whether the secondary course code is an artistic course's (CursoArtistico).</summary>
        Public Shared Function IsArtistico(codigoInterno As Integer) As Boolean
            Return CursoArtisticoHelper.isArtistico(codigoInterno)
        End Function
    End Class

    Public Class CurriculosService
        ''' <summary>Creates the school's secondary course from the official one, with its subjects and their hours.</summary>
        Public Function CriaCurriculoSecundario(pkCursoOficial As Integer, nome As String, anoLectivo As Integer) As Integer
            Return EnsinoBasico.CurriculosServiceNovoLayout.CriaDoOficial(pkCursoOficial, nome, anoLectivo, 0, InovarMais.Core.Web.SessionHelper.GetFromSession().User.Nome)
        End Function
    End Class

End Namespace

Namespace InovarDal.AlunosOrmModel
    ''' <summary>The education and training area (its code and name) of an artistic course.</summary>
    Public Class CursoAreaEducacaoFormacaoArtistico
        Public Property Codigo_Interno As Integer
        Public Property CodigoAEF As String
        Public Property NomeAEF As String
    End Class
End Namespace

Namespace InovarDal.DataAcessFactorys
    Public Class CursoAreaEducacaoFormacaoArtisticoFactory
        Public Shared Function GetByCodigoInterno(codigoInterno As Integer) As AlunosOrmModel.CursoAreaEducacaoFormacaoArtistico
            Dim dt = BaseDados.Consulta("SELECT CodigoAEF, NomeAEF FROM CursoAreaEducacaoFormacaoArtistico WHERE Codigo_Interno = @p0", codigoInterno)
            If dt.Rows.Count = 0 Then Return Nothing
            Return New AlunosOrmModel.CursoAreaEducacaoFormacaoArtistico With {.Codigo_Interno = codigoInterno, .CodigoAEF = CStr(dt.Rows(0)(0)), .NomeAEF = CStr(dt.Rows(0)(1))}
        End Function

        Public Shared Sub Save(a As AlunosOrmModel.CursoAreaEducacaoFormacaoArtistico)
            BaseDados.Executa("INSERT OR REPLACE INTO CursoAreaEducacaoFormacaoArtistico (Codigo_Interno, CodigoAEF, NomeAEF) VALUES (@p0, @p1, @p2)", a.Codigo_Interno, If(a.CodigoAEF, ""), If(a.NomeAEF, ""))
        End Sub
    End Class
End Namespace

Namespace InovarServices.EnsinoBasico

    Public Class ProfessorService
        Public Class ProfessorDTO
            Public Property PK_Professor As Integer
            Public Property Nome As String
        End Class

        ''' <summary>The teachers, by name.</summary>
        Public Function DaListaProfessores(pkEscola As Integer, ordenadoPorNome As Boolean) As List(Of ProfessorDTO)
            Return BaseDados.Consulta("SELECT PK_Professor, Nome FROM Professor ORDER BY " & If(ordenadoPorNome, "Nome", "PK_Professor")).Rows.Cast(Of DataRow).
                Select(Function(r) New ProfessorDTO With {.PK_Professor = CInt(r(0)), .Nome = CStr(r(1))}).ToList()
        End Function
    End Class

    Partial Public Class CurriculosServiceNovoLayout

        Private Const COLUNAS_OFICIAL As String =
            "SELECT o.PK_CursoOficial, o.Nome, o.DecretoLei, o.FK_NivelEnsino, n.Designacao, o.SaidaProfissional, n.CEF, n.Vocacional, o.AnoLectivoInicio, o.AnoLectivoFim, " &
            "o.Codigo_Interno, o.CursoComUC, n.Licenciatura, IFNULL(n.TipoCEF, '') FROM CursoOficial o JOIN NivelEnsino n ON n.PK_NivelEnsino = o.FK_NivelEnsino "

        Private Shared Function OficialDaLinha(r As DataRow) As DTOCursos
            Dim c As New DTOCursos(CInt(r(0)), CStr(r(1)), CStr(r(1)), CStr(r(2)), CInt(r(3)), CStr(r(4)), CStr(r(5)), True, CStr(r(13)), 0, CLng(r(6)) <> 0, CLng(r(7)) <> 0,
                                   CInt(r(8)), CInt(r(9)), AnosDoNivel(CInt(r(3))).Count, CInt(r(10)), CLng(r(11)) <> 0, True)
            c.Licenciatura = CLng(r(12)) <> 0
            Return c
        End Function

        ''' <summary>
        ''' The level's official courses valid in the school year (Azores' ones only for a school there), but the
        ''' courses the program defines itself (CursoClasse), which the dialogs offer on their own.
        ''' </summary>
        Public Function DaListaCursosOficiais(pkNivelEnsino As Integer, pkEscola As Integer, acores As Boolean, anoLectivo As Integer) As List(Of DTOCursos)
            Return BaseDados.Consulta(COLUNAS_OFICIAL & "WHERE o.FK_NivelEnsino = @p0 AND (o.Acores = 0 OR @p1 = 1) AND (o.AnoLectivoInicio = 0 OR o.AnoLectivoInicio <= @p2) " &
                                      "AND o.Codigo_Interno NOT IN (SELECT Codigo_Interno FROM CursoClasse) " &
                                      "AND (o.AnoLectivoFim = 0 OR o.AnoLectivoFim >= @p2) ORDER BY o.Nome", pkNivelEnsino, acores, anoLectivo).Rows.Cast(Of DataRow).Select(AddressOf OficialDaLinha).ToList()
        End Function

        ''' <summary>The official secondary courses valid in the year of which the school already has a course.</summary>
        Public Function DaListaCursosOficiaisGaia(anoLectivo As Integer) As List(Of DTOCursos)
            Return BaseDados.Consulta(COLUNAS_OFICIAL & "WHERE o.FK_NivelEnsino = 5 AND (o.AnoLectivoInicio = 0 OR o.AnoLectivoInicio <= @p0) AND (o.AnoLectivoFim = 0 OR o.AnoLectivoFim >= @p0) " &
                                      "AND EXISTS (SELECT 1 FROM Curso c WHERE c.FK_Escola = @p1 AND c.Codigo_Interno = o.Codigo_Interno) ORDER BY o.Nome", anoLectivo, Escola()).
                Rows.Cast(Of DataRow).Select(AddressOf OficialDaLinha).ToList()
        End Function

        ''' <summary>The official course the course was created from (PK_Curso 0 when none).</summary>
        Public Function DaCursoOficialDoCurso(pkCurso As Integer) As DTOCursos
            Dim dt = BaseDados.Consulta(COLUNAS_OFICIAL & "WHERE o.PK_CursoOficial = @p0", CursoOficialDe(pkCurso))
            Return If(dt.Rows.Count = 0, New DTOCursos, OficialDaLinha(dt.Rows(0)))
        End Function

        ''' <summary>Whether the courses of levels of these kinds run from one school year to another (CEF, vocational, training).</summary>
        Public Function UsaAnoLectivoTermoCurso(niveis As Dictionary(Of NivelEnsino, Boolean)) As Boolean
            Return {NivelEnsino.CEF, NivelEnsino.Ensino_CEF, NivelEnsino.Vocacional, NivelEnsino.Formacao, NivelEnsino.CursosComUC, NivelEnsino.CursosCET}.Any(Function(n) niveis(n))
        End Function

        ''' <summary>
        ''' Creates the school's course from the official one: its name, level, code and decree; for a level whose
        ''' courses run from year to year, from this school year through its years of study; its director this
        ''' year; and its matrix, with the official subjects, components and hours.
        ''' </summary>
        Friend Shared Function CriaDoOficial(pkCursoOficial As Integer, nome As String, anoLectivo As Integer, pkDirector As Integer, utilizador As String) As Integer
            Dim o = BaseDados.Consulta("SELECT FK_NivelEnsino, DecretoLei, Codigo_Interno, CursoComUC, UsaUFCDs FROM CursoOficial WHERE PK_CursoOficial = @p0", pkCursoOficial).Rows(0)
            Dim nivel = CInt(o(0))
            Dim anos = AnosDoNivel(nivel).Count
            Dim comTermo = (New CurriculosServiceNovoLayout).UsaAnoLectivoTermoCurso((New TurmaServiceNovoLayout).VerificaNivel(nivel))
            Dim pk = BaseDados.Insere("INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, AnoLectivoFim, CursoOficial) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, 1)",
                                      Escola(), nivel, nome, o(1), o(2), If(comTermo, anoLectivo, 0), If(comTermo, anoLectivo + Math.Max(anos, 1) - 1, 0))
            BaseDados.Executa("INSERT INTO CursoCurriculo (FK_Curso, FK_CursoOficial, CursoComUC, UsaUFCDs) VALUES (@p0, @p1, @p2, @p3)", pk, pkCursoOficial, o(3), o(4))
            If pkDirector > 0 Then BaseDados.Executa("INSERT INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (@p0, @p1, @p2)", pk, pkDirector, anoLectivo)
            For Each m As DataRow In BaseDados.Consulta("SELECT FK_Disciplina, FK_GrupoOpcaoDisciplinar, Categoria, SubCategoria FROM MatrizCursoOficial WHERE FK_CursoOficial = @p0 ORDER BY Ordem", pkCursoOficial).Rows
                InsereDisciplina(pk, CInt(m(0)), CInt(m(1)), 0, CStr(m(2)), CStr(m(3)))
            Next
            LogCurriculos.Regista(utilizador, "", "Criou o curso {0} ({1}) a partir do curso oficial {2}", pk, nome, pkCursoOficial)
            Return pk
        End Function

        Public Function CriaCurriculo(pkCursoOficial As Integer, nome As String, anoLectivo As Integer, utilizador As String, pkDirector As Integer) As Integer
            Return CriaDoOficial(pkCursoOficial, nome, anoLectivo, pkDirector, utilizador)
        End Function

        ''' <summary>
        ''' Creates the school's course of a course the program defines (CursoClasse), unless the school already
        ''' has one of that code running in the year; returns it.
        ''' </summary>
        Public Function CriaCursoComBaseEmClass(codigoInterno As Integer, nome As String, anoLectivo As Integer, utilizador As String) As Integer
            Dim existente = BaseDados.Escalar("SELECT PK_Curso FROM Curso WHERE FK_Escola = @p0 AND Codigo_Interno = @p1 AND (AnoLectivoInicio = 0 OR AnoLectivoInicio <= @p2) " &
                                              "AND (AnoLectivoFim = 0 OR AnoLectivoFim >= @p2)", Escola(), codigoInterno, anoLectivo)
            If existente IsNot Nothing Then Return CInt(existente)
            Dim c = BaseDados.Consulta("SELECT Nome, FK_NivelEnsino FROM CursoClasse WHERE Codigo_Interno = @p0", codigoInterno).Rows(0)
            Dim pk = BaseDados.Insere("INSERT INTO Curso (FK_Escola, FK_NivelEnsino, Nome, DecretoLei, Codigo_Interno, AnoLectivoInicio, CursoOficial) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, 1)",
                                      Escola(), c(1), nome, c(0), codigoInterno, anoLectivo)
            LogCurriculos.Regista(utilizador, "", "Criou o curso {0} ({1}) do código {2}", pk, nome, codigoInterno)
            Return pk
        End Function

        ''' <summary>
        ''' Saves the course's name, years and whether its director may edit it; a director given (not 0) is its
        ''' director this school year.
        ''' </summary>
        Public Sub UpdateCurso(pkCurso As Integer, nome As String, pkDirector As Integer, diretorPodeEditar As Boolean, anoLectivoInicio As Integer, anoLectivoFim As Integer)
            BaseDados.Executa("UPDATE Curso SET Nome = @p1, AnoLectivoInicio = @p2, AnoLectivoFim = @p3 WHERE PK_Curso = @p0", pkCurso, nome, anoLectivoInicio, anoLectivoFim)
            BaseDados.Executa("INSERT INTO CursoCurriculo (FK_Curso, DiretorPodeEditar) VALUES (@p0, @p1) ON CONFLICT (FK_Curso) DO UPDATE SET DiretorPodeEditar = excluded.DiretorPodeEditar",
                              pkCurso, diretorPodeEditar)
            If pkDirector > 0 Then BaseDados.Executa("INSERT OR REPLACE INTO DiretorCurso (FK_Curso, FK_Professor, AnoLectivo) VALUES (@p0, @p1, @p2)", pkCurso, pkDirector, AnoLectivo())
            LogCurriculos.Regista(InovarMais.Core.Web.SessionHelper.GetFromSession().User.Nome, "", "Alterou o curso {0} ({1})", pkCurso, nome)
        End Sub

    End Class

End Namespace
