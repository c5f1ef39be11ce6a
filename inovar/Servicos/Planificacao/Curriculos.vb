Imports InovarDal
Imports InovarServices.DALDTOs

Namespace InovarServices.EnsinoBasico

    Partial Public Class CurriculosService
        ''' <summary>
        ''' The course's subjects in each year of study they have hours in (or a distribution row), by year and order:
        ''' only the active ones when apenasActivas, and the AEC activities only when incluiAEC. A subject's type is its
        ''' secondary component (0 for none). anoLectivo is the school year the list is for.
        ''' </summary>
        Public Function DaListaDisciplinasPorAnoDoCurriculo(pkCurso As Integer, anoLectivo As Integer, apenasActivas As Boolean, incluiAEC As Boolean) As List(Of DTODisciplinasDoAnoDoCurriculo)
            Return BaseDados.Consulta(
                "SELECT m.PK_MatrizCurricular, dc.FK_NomeAnoEscolar, m.FK_Disciplina, d.NomeExtenso, m.FK_GrupoOpcaoDisciplinar, IFNULL(g.Designacao, ''), " &
                "IFNULL(t.FK_TipoDisciplina, 0), m.Ordem, m.MostraDisciplinaNaPauta " &
                "FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina JOIN DistribuicaoCurricular dc ON dc.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                "LEFT JOIN GrupoOpcaoDisciplinar g ON g.PK_GrupoOpcaoDisciplinar = m.FK_GrupoOpcaoDisciplinar " &
                "LEFT JOIN CorrespondenciaTipoDisciplinasSecundario t ON t.FK_MatrizCurricular = m.PK_MatrizCurricular " &
                "WHERE m.FK_Curso = @p0 AND (@p1 = 0 OR m.Activo = 1) AND (@p2 = 1 OR m.AEC = 0) " &
                "ORDER BY dc.FK_NomeAnoEscolar, m.Ordem, d.NomeExtenso", pkCurso, apenasActivas, incluiAEC).Rows.Cast(Of DataRow).
                Select(Function(r) New DTODisciplinasDoAnoDoCurriculo With {
                    .Pk_MatrizCurricular = CInt(r(0)), .FK_Ano = CInt(r(1)), .PK_Disciplina = CInt(r(2)), .NomeDisciplina = CStr(r(3)),
                    .FK_GrupoOpcaoDisciplinar = CInt(r(4)), .GrupoOpcaoDisciplinar = CStr(r(5)), .FK_TipoDisciplina = CInt(r(6)), .OrdemDisciplina = CInt(r(7)),
                    .MostrarNaPauta = CLng(r(8)) <> 0}).ToList()
        End Function
    End Class

    ''' <summary>The basic-education log (LogCurriculo): what a user did, from where.</summary>
    Public Class LogService
        Private ReadOnly _utilizador, _ip As String

        Public Sub New(utilizador As String, ip As String)
            _utilizador = utilizador : _ip = ip
        End Sub

        ''' <summary>Records the action with its description and, when given, the description before it (data: when; Nothing is now).</summary>
        Public Sub SetLog(accao As String, descricao As String, data As Date?, descricaoAnterior As String)
            BaseDados.Executa("INSERT INTO LogCurriculo (Data, Utilizador, IP, Accao, Descricao, DescricaoAnterior) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                              If(data, Date.Now).ToString("yyyy-MM-dd HH:mm:ss"), If(_utilizador, ""), If(_ip, ""), accao, If(descricao, ""), If(descricaoAnterior, ""))
        End Sub
    End Class

End Namespace

Namespace InovarServices.GLOBAL_

    Partial Public Class UtilService
        ''' <summary>These years of study (NomeAnoEscolar) by key.</summary>
        Public Function DaListaNomeAnoEscolar(pks As IEnumerable(Of Integer)) As Dictionary(Of Integer, DTONomeAnoEscolar)
            Dim lista = pks.Distinct().ToList()
            If lista.Count = 0 Then Return New Dictionary(Of Integer, DTONomeAnoEscolar)
            Return BaseDados.Consulta("SELECT PK_NomeAnoEscolar, FK_NivelEnsino, Ano, Designacao, NomeAbreviadoParaTurma FROM NomeAnoEscolar WHERE PK_NomeAnoEscolar IN (" &
                                      String.Join(", ", lista.Select(Function(x, i) "@p" & i)) & ")", lista.Cast(Of Object).ToArray()).Rows.Cast(Of DataRow).
                ToDictionary(Function(r) CInt(r(0)), Function(r) New DTONomeAnoEscolar With {.PK_NomeAnoEscolar = CInt(r(0)), .FK_NivelEnsino = CInt(r(1)), .Ano = CInt(r(2)),
                                                                                           .Designacao = CStr(r(3)), .NomeAbreviadoParaTurma = CStr(r(4))})
        End Function
    End Class

End Namespace
