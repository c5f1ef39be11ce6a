Imports InovarDal
Imports InovarServices.DALDTOs

Namespace InovarServices.EnsinoBasico

    Partial Public Class TurmaService
        ''' <summary>Whether the class has students of articulated or integrated arts teaching: those of an arts course (CursoArtistico).</summary>
        Public Function VerificaSeTurmaTemAlunosNoEnsinoArticuladoIntegrado(idTurma As Integer) As Boolean
            Return CInt(BaseDados.Escalar("SELECT COUNT(*) FROM Turma t JOIN Curso c ON c.PK_Curso = t.FK_Curso JOIN CursoArtistico a ON a.Codigo_Interno = c.Codigo_Interno " &
                                          "WHERE t.PK_Turma = @p0 AND EXISTS (SELECT 1 FROM Matricula m WHERE m.FK_Turma = t.PK_Turma)", idTurma)) > 0
        End Function
    End Class

    Partial Public Class TurmaServiceNovoLayout
        ''' <summary>
        ''' For every kind of level, whether the class's school year is of that kind (its course's level's kinds);
        ''' a secondary class of the regular curriculum is Regular too. No class: none.
        ''' </summary>
        Public Function VerificaAnoTurmaPelaTurma(idTurma As Integer) As Dictionary(Of NivelEnsino, Boolean)
            Dim nivel = CInt(If(BaseDados.Escalar("SELECT c.FK_NivelEnsino FROM Turma t JOIN Curso c ON c.PK_Curso = t.FK_Curso WHERE t.PK_Turma = @p0", idTurma), 0))
            Dim res = VerificaNivel(nivel)
            If res(NivelEnsino.Secundario) Then res(NivelEnsino.Regular) = True
            Return res
        End Function
    End Class

    Public Class UtilsNewLayout
        ''' <summary>The training areas of the secondary vocational courses (Key: the area, Value: its name).</summary>
        Public Shared Function GetAreaFormacaoVocSec() As List(Of KeyValuePair(Of Integer, String))
            Return BaseDados.Consulta("SELECT PK_Area, Area FROM AreaFormacaoVocSec ORDER BY Area").Rows.Cast(Of DataRow).
                Select(Function(r) New KeyValuePair(Of Integer, String)(CInt(r(0)), CStr(r(1)))).ToList()
        End Function
    End Class

    Partial Public Class CurriculosServiceNovoLayout
        ''' <summary>The clauses of a CEF course's training contract.</summary>
        Public Function DaListaContratosCurso(idCurso As Integer) As List(Of DTOContratoCursoCEF)
            Return BaseDados.Consulta("SELECT PK_CursoContratoFormacao, Clausula, Titulo, Texto FROM CursoContratoFormacao WHERE FK_Curso = @p0 ORDER BY PK_CursoContratoFormacao", idCurso).
                Rows.Cast(Of DataRow).Select(Function(r) New DTOContratoCursoCEF With {.PK_CursoContratoFormacao = CInt(r(0)), .Clausula = CStr(r(1)), .TituloClausula = CStr(r(2)), .Contrato = CStr(r(3))}).ToList()
        End Function

        ''' <summary>Saves a clause (a new one for key 0).</summary>
        Public Sub GravaContratoCurso(pk As Integer, idCurso As Integer, clausula As String, titulo As String, texto As String)
            If pk = 0 Then
                BaseDados.Executa("INSERT INTO CursoContratoFormacao (FK_Curso, Clausula, Titulo, Texto) VALUES (@p0, @p1, @p2, @p3)", idCurso, Trim(clausula), Trim(titulo), Trim(texto))
            Else
                BaseDados.Executa("UPDATE CursoContratoFormacao SET Clausula = @p1, Titulo = @p2, Texto = @p3 WHERE PK_CursoContratoFormacao = @p0", pk, Trim(clausula), Trim(titulo), Trim(texto))
            End If
        End Sub

        Public Sub ApagaClausulaContratoCurso(pk As Integer)
            BaseDados.Executa("DELETE FROM CursoContratoFormacao WHERE PK_CursoContratoFormacao = @p0", pk)
        End Sub
    End Class

End Namespace

Namespace InovarMais.Core.Extensions.StringExt

    Public Module PesquisaExtensions
        ''' <summary>Whether the text holds the other, case and accents ignored.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function ContainsNoCaseNoAccents(texto As String, procura As String) As Boolean
            Return SemAcentos(texto).Contains(SemAcentos(procura))
        End Function

        Private Function SemAcentos(texto As String) As String
            Dim decomposto = If(texto, "").Normalize(Text.NormalizationForm.FormD)
            Return New String(decomposto.Where(Function(ch) Globalization.CharUnicodeInfo.GetUnicodeCategory(ch) <> Globalization.UnicodeCategory.NonSpacingMark).ToArray()).ToUpperInvariant()
        End Function
    End Module

End Namespace
