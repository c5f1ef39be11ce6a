Imports InovarDal

Namespace InovarServices.ManuaisEscolares

    ''' <summary>
    ''' One textbook row. PK_Manual 0 marks a textbook that GravaManuais has not stored yet.
    ''' </summary>
    Public Class DTOManual
        Public Property PK_Manual As Integer
        ''' <summary>
        ''' A key from the Key column of DaDisciplinasDoCurso: a ProfDisciplina key for professional
        ''' courses, a Disciplina key otherwise.
        ''' </summary>
        Public Property FK_Disciplina As Integer
        Public Property Titulo As String
        Public Property Autores As String
        Public Property Editora As String
        Public Property ISBN As String
    End Class

    ''' <summary>The school textbooks of a course's subjects, per school year.</summary>
    Public Class ManuaisService
        ''' <summary>The course's active subjects (a professional course's from its own matrix), by order.</summary>
        Public Function DaDisciplinasDoCurso(idCurso As Integer, profissional As Boolean) As DataTable
            If profissional Then
                ' Professional courses read their own matrix and subject tables, naming each
                ' subject by Nome. The Key and Value aliases give both branches the same two
                ' columns.
                Return BaseDados.Consulta("SELECT d.PK_Disciplina AS Key, d.Nome AS Value FROM ProfMatrizCurricular m JOIN ProfDisciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                                          "WHERE m.FK_Curso = @p0 AND m.Activo = 1 ORDER BY m.Ordem, d.Nome", idCurso)
            End If
            ' Regular courses name subjects by NomeExtenso. Ties in Ordem are broken by name.
            Return BaseDados.Consulta("SELECT d.PK_Disciplina AS Key, d.NomeExtenso AS Value FROM MatrizCurricular m JOIN Disciplina d ON d.PK_Disciplina = m.FK_Disciplina " &
                                      "WHERE m.FK_Curso = @p0 AND m.Activo = 1 ORDER BY m.Ordem, d.NomeExtenso", idCurso)
        End Function

        Public Function DaManuais(idEscola As Integer, anoLectivo As Integer, idCurso As Integer, profissional As Boolean) As List(Of DTOManual)
            ' The four filters together form the scope that GravaManuais replaces. Ordering by key
            ' returns textbooks in the order they were created.
            Return BaseDados.Consulta("SELECT PK_Manual, FK_Disciplina, Titulo, Autores, Editora, ISBN FROM ManualEscolar WHERE FK_Escola = @p0 AND AnoLectivo = @p1 AND FK_Curso = @p2 AND Profissional = @p3 ORDER BY PK_Manual",
                                      idEscola, anoLectivo, idCurso, profissional).Rows.Cast(Of DataRow).
                Select(Function(r) New DTOManual With {.PK_Manual = CInt(r(0)), .FK_Disciplina = CInt(r(1)), .Titulo = CStr(r(2)), .Autores = CStr(r(3)), .Editora = CStr(r(4)), .ISBN = CStr(r(5))}).ToList()
        End Function

        ''' <summary>Saves the course's textbooks: new ones (id 0) are added, the others updated, the ones left out removed.</summary>
        Public Sub GravaManuais(idEscola As Integer, anoLectivo As Integer, idCurso As Integer, profissional As Boolean, manuais As List(Of DTOManual))
            ' New textbooks add 0 to this list, and no stored key is compared as 0.
            Dim ficam = manuais.Select(Function(m) m.PK_Manual).ToList()
            ' The stored list is read and deletions run before any insert, so textbooks inserted
            ' in this same call are never taken as left out.
            For Each antigo In DaManuais(idEscola, anoLectivo, idCurso, profissional).Where(Function(m) Not ficam.Contains(m.PK_Manual))
                BaseDados.Executa("DELETE FROM ManualEscolar WHERE PK_Manual = @p0", antigo.PK_Manual)
            Next
            For Each m In manuais
                If m.PK_Manual = 0 Then
                    ' The new key goes back into the DTO. Saving the same list again therefore
                    ' updates these rows instead of inserting duplicates.
                    m.PK_Manual = BaseDados.Insere("INSERT INTO ManualEscolar (FK_Escola, AnoLectivo, FK_Curso, Profissional, FK_Disciplina, Titulo, Autores, Editora, ISBN) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                                                   idEscola, anoLectivo, idCurso, profissional, m.FK_Disciplina, m.Titulo, m.Autores, m.Editora, m.ISBN)
                Else
                    ' An update never moves a textbook to another school, year, course or
                    ' professional flag; only its own fields change.
                    BaseDados.Executa("UPDATE ManualEscolar SET FK_Disciplina = @p1, Titulo = @p2, Autores = @p3, Editora = @p4, ISBN = @p5 WHERE PK_Manual = @p0",
                                      m.PK_Manual, m.FK_Disciplina, m.Titulo, m.Autores, m.Editora, m.ISBN)
                End If
            Next
        End Sub
    End Class

End Namespace
