Imports InovarDal

Namespace InovarServices

    ''' <summary>
    ''' The assessment instruments of one school year. The list is read once and kept: Add and DeleteInstrumento
    ''' write at once, changes made to the listed instruments (name, levels) are written by Save.
    ''' </summary>
    Public Class ModelosDeInstrumentosDeAvaliacao
        Private ReadOnly anoLetivo As Integer
        Private instrumentos As List(Of Instrumento)

        Public Sub New(anoLetivo As Integer)
            Me.anoLetivo = anoLetivo
        End Sub

        Public Class Instrumento
            Public Property CodigoInstrumento As Integer
            Public Property Nome As String
            Public Property Ativo As Boolean
            ''' <summary>One of the program's own instruments (the defaults): its name is fixed.</summary>
            Public Property Inovar As Boolean
            ''' <summary>The codes of the levels (NivelDeEnsino.Codigo) it applies to.</summary>
            Public Property Aplicavel As New List(Of Integer)
            Public Property AnoLetivo As Integer
        End Class

        ''' <summary>A use of an instrument: a teacher marked it for a class and subject.</summary>
        Public Class InstrumentosUsados
            Public Property Professor As String
            Public Property Turma As String
            Public Property Disciplina As String
        End Class

        Public Function GetInstrumentos() As List(Of Instrumento)
            If instrumentos Is Nothing Then
                Dim niveis = BaseDados.Consulta("SELECT n.FK_Instrumento, n.Nivel FROM InstrumentoAvaliacaoNivel n JOIN InstrumentoAvaliacao i ON i.CodigoInstrumento = n.FK_Instrumento WHERE i.AnoLectivo = @p0", anoLetivo).Rows.Cast(Of DataRow)
                instrumentos = BaseDados.Consulta("SELECT CodigoInstrumento, Nome, Ativo, Inovar FROM InstrumentoAvaliacao WHERE AnoLectivo = @p0 ORDER BY CodigoInstrumento", anoLetivo).Rows.Cast(Of DataRow) _
                    .Select(Function(r) New Instrumento With {
                        .CodigoInstrumento = CInt(r(0)), .Nome = CStr(r(1)), .Ativo = CBool(r(2)), .Inovar = CBool(r(3)), .AnoLetivo = anoLetivo,
                        .Aplicavel = niveis.Where(Function(n) CInt(n(0)) = CInt(r(0))).Select(Function(n) CInt(n(1))).ToList()}).ToList()
            End If
            Return instrumentos
        End Function

        ''' <summary>Creates an instrument of the year, applicable to the levels given.</summary>
        Public Function Add(nome As String, ativo As Boolean, inovar As Boolean, niveis As List(Of Integer), user As String, ip As String) As Instrumento
            Dim i As New Instrumento With {.Nome = nome, .Ativo = ativo, .Inovar = inovar, .Aplicavel = niveis.Distinct().ToList(), .AnoLetivo = anoLetivo}
            i.CodigoInstrumento = BaseDados.Insere("INSERT INTO InstrumentoAvaliacao (AnoLectivo, Nome, Ativo, Inovar, Utilizador, IP) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                                   anoLetivo, nome, ativo, inovar, user, ip)
            GravaNiveis(i)
            GetInstrumentos().Add(i)
            Return i
        End Function

        Public Sub DeleteInstrumento(codigoInstrumento As Integer)
            BaseDados.Executa("DELETE FROM InstrumentoAvaliacao WHERE CodigoInstrumento = @p0", codigoInstrumento)
            GetInstrumentos().RemoveAll(Function(x) x.CodigoInstrumento = codigoInstrumento)
        End Sub

        ''' <summary>Writes the name, state and levels of every instrument of the list.</summary>
        Public Sub Save(user As String, ip As String)
            For Each i In GetInstrumentos()
                BaseDados.Executa("UPDATE InstrumentoAvaliacao SET Nome = @p1, Ativo = @p2, Utilizador = @p3, IP = @p4 WHERE CodigoInstrumento = @p0",
                                  i.CodigoInstrumento, i.Nome, i.Ativo, user, ip)
                GravaNiveis(i)
            Next
        End Sub

        Private Shared Sub GravaNiveis(i As Instrumento)
            BaseDados.Executa("DELETE FROM InstrumentoAvaliacaoNivel WHERE FK_Instrumento = @p0", i.CodigoInstrumento)
            For Each n In i.Aplicavel.Distinct()
                BaseDados.Executa("INSERT INTO InstrumentoAvaliacaoNivel (FK_Instrumento, Nivel) VALUES (@p0, @p1)", i.CodigoInstrumento, n)
            Next
        End Sub

        ''' <summary>Where the instrument was marked by teachers in the school year: teacher, class and subject.</summary>
        Public Shared Function InstrumentoUsed(anoLetivo As Integer, codigoInstrumento As String) As List(Of InstrumentosUsados)
            Return BaseDados.Consulta("SELECT DISTINCT p.Nome, t.Nome, m.Disciplina FROM MarcacaoInstrumentoAvaliacao m JOIN Professor p ON p.PK_Professor = m.FK_Professor " &
                                      "JOIN Turma t ON t.PK_Turma = m.FK_Turma WHERE m.AnoLectivo = @p0 AND m.CodigoInstrumento = @p1 ORDER BY p.Nome, t.Nome, m.Disciplina",
                                      anoLetivo, CInt(codigoInstrumento)).Rows.Cast(Of DataRow) _
                .Select(Function(r) New InstrumentosUsados With {.Professor = CStr(r(0)), .Turma = CStr(r(1)), .Disciplina = CStr(r(2))}).ToList()
        End Function

        ''' <summary>The year may take last year's instruments while it has none but the program's own.</summary>
        Public Function PodeCopiarInstrumentosAnoLetivoAnterior() As Boolean
            Return Not GetInstrumentos().Any(Function(x) Not x.Inovar)
        End Function

        ''' <summary>
        ''' Copies into the year the previous year's instruments whose name it lacks, with their state and levels;
        ''' returns how many were copied.
        ''' </summary>
        Public Function CopiarAnoLetivoAnterior(user As String, ip As String) As Integer
            Dim copiados = 0
            For Each i In New ModelosDeInstrumentosDeAvaliacao(anoLetivo - 1).GetInstrumentos()
                If GetInstrumentos().Any(Function(x) String.Equals(x.Nome, i.Nome, StringComparison.CurrentCultureIgnoreCase)) Then Continue For
                Add(i.Nome, i.Ativo, i.Inovar, i.Aplicavel, user, ip)
                copiados += 1
            Next
            Return copiados
        End Function

        ''' <summary>
        ''' A level of instruments: it covers the teaching levels (NivelEnsino) in NiveisMisicorrespondentes.
        ''' </summary>
        Public Class NivelDeEnsino
            Public Property Codigo As Integer
            Public Property Descricao As String
            Public Property Ordem As Integer
            Public Property NiveisMisicorrespondentes As New List(Of Integer)

            Private Shared Function Le(condicao As String, ParamArray valores As Object()) As List(Of NivelDeEnsino)
                Dim misi = BaseDados.Consulta("SELECT FK_NivelInstrumento, FK_NivelEnsino FROM NivelInstrumentoNivelEnsino ORDER BY FK_NivelEnsino").Rows.Cast(Of DataRow)
                Return BaseDados.Consulta("SELECT n.Codigo, n.Descricao, n.Ordem FROM NivelInstrumento n WHERE " & condicao & " ORDER BY n.Ordem", valores).Rows.Cast(Of DataRow) _
                    .Select(Function(r) New NivelDeEnsino With {.Codigo = CInt(r(0)), .Descricao = CStr(r(1)), .Ordem = CInt(r(2)),
                                .NiveisMisicorrespondentes = misi.Where(Function(m) CInt(m(0)) = CInt(r(0))).Select(Function(m) CInt(m(1))).ToList()}).ToList()
            End Function

            ''' <summary>The levels taught in the school year: those of the school's active courses that run in it.</summary>
            Public Shared Function GetListNiveisDeEnsino(anoLetivo As Integer) As IOrderedEnumerable(Of NivelDeEnsino)
                Return Le("EXISTS (SELECT 1 FROM NivelInstrumentoNivelEnsino m JOIN Curso c ON c.FK_NivelEnsino = m.FK_NivelEnsino " &
                          "WHERE m.FK_NivelInstrumento = n.Codigo AND c.FK_Escola = @p0 AND c.Activo = 1 " &
                          "AND (c.AnoLectivoInicio = 0 OR c.AnoLectivoInicio <= @p1) AND (c.AnoLectivoFim = 0 OR c.AnoLectivoFim >= @p1))",
                          InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID, anoLetivo).OrderBy(Function(x) x.Ordem)
            End Function

            ''' <summary>The levels of a curricular year (1 to 12).</summary>
            Public Shared Function GetNivelEnsinoAno(idAno As Integer) As List(Of NivelDeEnsino)
                Return Le("n.AnoInicio <= @p0 AND n.AnoFim >= @p0", idAno)
            End Function

            ''' <summary>The level of the professional courses.</summary>
            Public Shared ReadOnly Property Profissional As NivelDeEnsino
                Get
                    Return Le("n.Codigo = 46").Single()
                End Get
            End Property

            ''' <summary>The levels whose marks and mentions use the 0-20 scale.</summary>
            Public Shared ReadOnly Property NiveisQueUsamNotasZeroVinte As List(Of NivelDeEnsino)
                Get
                    Return Le("n.NotasZeroVinte = 1")
                End Get
            End Property
        End Class
    End Class

End Namespace
