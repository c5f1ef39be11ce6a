Imports InovarDal

Namespace InovarServices.CaracterizacaoTurma

    ''' <summary>
    ''' A line of a class characterisation; PK_Linha 0 marks a line not yet stored, and GravaLinhas
    ''' overwrites Ordem with the line's position in the saved list.
    ''' </summary>
    Public Class DTOLinhaConfiguracao
        Public Property PK_Linha As Integer
        Public Property Ordem As Integer
        Public Property Descricao As String
    End Class

    ''' <summary>The lines of a course's class characterisation, per school and school year.</summary>
    Public Class LinhasConfiguracaoService
        ''' <summary>
        ''' Lines come back sorted by Ordem; GravaLinhas also calls this to find the stored lines
        ''' that the new list leaves out.
        ''' </summary>
        Public Function DaLinhas(idEscola As Integer, anoLectivo As Integer, idCurso As Integer) As List(Of DTOLinhaConfiguracao)
            Return BaseDados.Consulta("SELECT PK_Linha, Ordem, Descricao FROM CaracterizacaoLinha WHERE FK_Escola = @p0 AND AnoLectivo = @p1 AND FK_Curso = @p2 ORDER BY Ordem",
                                      idEscola, anoLectivo, idCurso).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOLinhaConfiguracao With {.PK_Linha = CInt(r(0)), .Ordem = CInt(r(1)), .Descricao = CStr(r(2))}).ToList()
        End Function

        ''' <summary>Saves the lines in the given order: new ones (id 0) are added, the ones left out removed.</summary>
        Public Sub GravaLinhas(idEscola As Integer, anoLectivo As Integer, idCurso As Integer, linhas As List(Of DTOLinhaConfiguracao))
            ' Only keys of lines already stored are collected, because new lines (key 0) have
            ' nothing in the table to keep.
            Dim ficam = linhas.Where(Function(l) l.PK_Linha <> 0).Select(Function(l) l.PK_Linha).ToList()
            ' Each stored line of this school, year and course whose key is missing from the list
            ' is deleted; for stored keys 4, 5, 6 and a list holding 4 and 6, only 5 goes.
            For Each antiga In DaLinhas(idEscola, anoLectivo, idCurso).Where(Function(l) Not ficam.Contains(l.PK_Linha))
                BaseDados.Executa("DELETE FROM CaracterizacaoLinha WHERE PK_Linha = @p0", antiga.PK_Linha)
            Next
            For i = 0 To linhas.Count - 1
                Dim l = linhas(i)
                l.Ordem = i + 1
                If l.PK_Linha = 0 Then
                    ' The new key is written back into the caller's object, so saving the same
                    ' list again updates that line instead of adding it twice.
                    l.PK_Linha = BaseDados.Insere("INSERT INTO CaracterizacaoLinha (FK_Escola, AnoLectivo, FK_Curso, Ordem, Descricao) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                                  idEscola, anoLectivo, idCurso, l.Ordem, l.Descricao)
                Else
                    BaseDados.Executa("UPDATE CaracterizacaoLinha SET Ordem = @p1, Descricao = @p2 WHERE PK_Linha = @p0", l.PK_Linha, l.Ordem, l.Descricao)
                End If
            Next
        End Sub
    End Class

End Namespace
