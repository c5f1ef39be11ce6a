Imports InovarDal

Namespace InovarServices

    ''' <summary>The qualitative mentions of a level of instruments.</summary>
    Public Class MencoesInstrumentosDeAvaliacao

        ''' <summary>A mention: the marks from Inicio to Fim read as Valor.</summary>
        Public Class AvaliacaoQualitativa
            ''' <summary>
            ''' 0 means not yet written: Save inserts such a mention and stores the new key here.
            ''' </summary>
            Public Property Id As Integer
            Public Property Valor As String
            Public Property Descricao As String
            Public Property Ordem As Integer
            Public Property Positiva As Boolean
            ''' <summary>
            ''' Empty when the column is NULL, since Get maps DBNull to an empty string for Inicio
            ''' and Fim.
            ''' </summary>
            Public Property Inicio As String
            Public Property Fim As String
        End Class

        ''' <summary>The level's mentions by order; Nothing while the level has none.</summary>
        Public Shared Function [Get](nivel As ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino) As List(Of AvaliacaoQualitativa)
            ' Sorted by Ordem, the key breaking ties, so mentions of equal order come back in a
            ' fixed sequence.
            Dim l = BaseDados.Consulta("SELECT PK_Mencao, Valor, Descricao, Ordem, Positiva, Inicio, Fim FROM MencaoInstrumentoAvaliacao WHERE FK_NivelInstrumento = @p0 ORDER BY Ordem, PK_Mencao", nivel.Codigo).Rows.Cast(Of DataRow) _
                .Select(Function(r) New AvaliacaoQualitativa With {.Id = CInt(r(0)), .Valor = CStr(r(1)), .Descricao = CStr(r(2)), .Ordem = CInt(r(3)), .Positiva = CBool(r(4)),
                                                                  .Inicio = If(TypeOf r(5) Is DBNull, "", CStr(r(5))), .Fim = If(TypeOf r(6) Is DBNull, "", CStr(r(6)))}).ToList()
            ' No rows give Nothing rather than an empty list, so callers test for Nothing.
            If l.Count = 0 Then Return Nothing
            Return l
        End Function

        ''' <summary>Writes the mentions of the level: the new ones get their id.</summary>
        Public Shared Sub Save(mencoes As List(Of AvaliacaoQualitativa), nivel As ModelosDeInstrumentosDeAvaliacao.NivelDeEnsino, user As String, ip As String)
            ' Each mention is handled on its own by its Id: 0 inserts, any other value updates
            ' that row; rows left out of the list stay untouched, and removal goes through Delete.
            For Each m In mencoes
                If m.Id = 0 Then
                    ' Keeping the returned key on the object makes a second Save of the same list
                    ' update rather than insert again.
                    m.Id = BaseDados.Insere("INSERT INTO MencaoInstrumentoAvaliacao (FK_NivelInstrumento, Valor, Descricao, Ordem, Positiva, Inicio, Fim, Utilizador, IP) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                            nivel.Codigo, m.Valor, m.Descricao, m.Ordem, m.Positiva, m.Inicio, m.Fim, user, ip)
                Else
                    ' FK_NivelInstrumento is not in the update, so a saved mention keeps its level
                    ' whatever nivel is passed.
                    BaseDados.Executa("UPDATE MencaoInstrumentoAvaliacao SET Valor = @p1, Descricao = @p2, Ordem = @p3, Positiva = @p4, Inicio = @p5, Fim = @p6, Utilizador = @p7, IP = @p8 WHERE PK_Mencao = @p0",
                                      m.Id, m.Valor, m.Descricao, m.Ordem, m.Positiva, m.Inicio, m.Fim, user, ip)
                End If
            Next
        End Sub

        Public Shared Sub Delete(mencao As AvaliacaoQualitativa)
            BaseDados.Executa("DELETE FROM MencaoInstrumentoAvaliacao WHERE PK_Mencao = @p0", mencao.Id)
        End Sub
    End Class

End Namespace
