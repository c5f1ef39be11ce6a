Imports InovarDal

Namespace InovarServices.DALDTOs

    Public Class DTOCursos
        Public Property PK_Curso As Integer
        Public Property Nome As String
        Public Property DecretoLei As String
        Public Property Codigo_Interno As Integer
        Public Property FK_NivelEnsino As Integer
        Public Property DesignacaoNivelEnsino As String
        Public Property CEF As Boolean
        Public Property Vocacional As Boolean
        Public Property Profij As Boolean
        Public Property Licenciatura As Boolean
        Public Property AnoLectivoInicio As Integer
        Public Property AnoLectivoFim As Integer
        Public Property CursoOficial As Boolean
        Public Property Activo As Boolean
        Public Property FK_DirectorCurso As Integer
    End Class

End Namespace

Namespace InovarServices.EnsinoBasico

    ''' <summary>
    ''' Kinds of teaching level. Where the school's levels have one of a kind, its value is that level's id
    ''' (NivelEnsino table); a level's kinds are listed in its Tipos column.
    ''' </summary>
    Public Enum NivelEnsino
        NAO_APLICAVEL = 0
        Regular = 2
        Secundario = 5
        CEF = 16
        Ensino_CEF = 17
        Vocacional = 30
        Formacao = 35
        CursosLivres = 39
        ENSINO_SUPERIOR = 43
        PreUniversitario = 46
        Ensino_Profissional = 101
        Profissional = 102
        Gimnasial = 103
        CII = 104
        FormacaoEspecifica = 105
        CursosComUC = 106
        CursosCET = 107
        CreditosExtensaoEducativa = 108
    End Enum

    Public Class TurmaServiceNovoLayout
        ''' <summary>For every kind of level, whether the level is of that kind.</summary>
        Public Function VerificaNivel(nivelEnsinoId As Integer) As Dictionary(Of NivelEnsino, Boolean)
            Dim tipos = CStr(If(BaseDados.Escalar("SELECT Tipos FROM NivelEnsino WHERE PK_NivelEnsino = @p0", nivelEnsinoId), "")).Split(","c).Select(Function(t) t.Trim()).ToList()
            Dim res As New Dictionary(Of NivelEnsino, Boolean)
            For Each n As NivelEnsino In [Enum].GetValues(GetType(NivelEnsino))
                res(n) = tipos.Contains(n.ToString())
            Next
            Return res
        End Function
    End Class

    Public Class CurriculosServiceNovoLayout

        ''' <summary>
        ''' The school's regular courses (professional ones, level 46, are listed by their offers) that run in the
        ''' school year, with their level and their director that year. Levels of the Azores only show for a
        ''' school there.
        ''' </summary>
        Public Function DaListaNivelEnsinoECursos(idEscola As Integer, ordenaPorNivel As Boolean, acores As Boolean, apenasActivos As Boolean, anoLectivo As Integer) As List(Of DALDTOs.DTOCursos)
            Dim dt = BaseDados.Consulta(
                "SELECT c.PK_Curso, c.Nome, c.DecretoLei, c.Codigo_Interno, c.FK_NivelEnsino, n.Designacao, n.CEF, n.Vocacional, n.Profij, n.Licenciatura, " &
                "c.AnoLectivoInicio, c.AnoLectivoFim, c.CursoOficial, c.Activo, IFNULL(d.FK_Professor, 0) " &
                "FROM Curso c JOIN NivelEnsino n ON n.PK_NivelEnsino = c.FK_NivelEnsino " &
                "LEFT JOIN DiretorCurso d ON d.FK_Curso = c.PK_Curso AND d.AnoLectivo = @p3 " &
                "WHERE c.FK_Escola = @p0 AND c.FK_NivelEnsino <> 46 AND (n.Acores = 0 OR @p1 = 1) AND (c.Activo = 1 OR @p2 = 0) " &
                "AND (c.AnoLectivoInicio = 0 OR c.AnoLectivoInicio <= @p3) AND (c.AnoLectivoFim = 0 OR c.AnoLectivoFim >= @p3) " &
                If(ordenaPorNivel, "ORDER BY c.FK_NivelEnsino, c.Nome", "ORDER BY c.Nome"),
                idEscola, acores, apenasActivos, anoLectivo)
            Return dt.Rows.Cast(Of DataRow).Select(Function(r) New DALDTOs.DTOCursos With {
                .PK_Curso = CInt(r(0)), .Nome = CStr(r(1)), .DecretoLei = CStr(r(2)), .Codigo_Interno = CInt(r(3)), .FK_NivelEnsino = CInt(r(4)),
                .DesignacaoNivelEnsino = CStr(r(5)), .CEF = CBool(r(6)), .Vocacional = CBool(r(7)), .Profij = CBool(r(8)), .Licenciatura = CBool(r(9)),
                .AnoLectivoInicio = CInt(r(10)), .AnoLectivoFim = CInt(r(11)), .CursoOficial = CBool(r(12)), .Activo = CBool(r(13)), .FK_DirectorCurso = CInt(r(14))}).ToList()
        End Function

        ''' <summary>Per course of the list: its number of classes in the school year and of students in them.</summary>
        Public Function DaTurmasEAlunosPorCurso(cursos As List(Of DALDTOs.DTOCursos), anoLectivo As Integer) As Dictionary(Of Integer, Tuple(Of Integer, Integer))
            Dim res As New Dictionary(Of Integer, Tuple(Of Integer, Integer))
            For Each c In cursos
                Dim r = BaseDados.Consulta("SELECT COUNT(DISTINCT t.PK_Turma), COUNT(m.FK_Aluno) FROM Turma t LEFT JOIN Matricula m ON m.FK_Turma = t.PK_Turma WHERE t.FK_Curso = @p0 AND t.AnoLectivo = @p1",
                                           c.PK_Curso, anoLectivo).Rows(0)
                If CInt(r(0)) > 0 Then res(c.PK_Curso) = Tuple.Create(CInt(r(0)), CInt(r(1)))
            Next
            Return res
        End Function

        ''' <summary>The CEF levels with their CEF type ("Tipo 2", ...).</summary>
        Public Function DaListaTiposCEFs() As Dictionary(Of Integer, String)
            Return BaseDados.Consulta("SELECT PK_NivelEnsino, TipoCEF FROM NivelEnsino WHERE CEF = 1").Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(0)), Function(r) CStr(r(1)))
        End Function
    End Class

End Namespace
