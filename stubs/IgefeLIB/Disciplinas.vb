' Stand-in for IgefeLIB (the IGeFE system's library): the subjects of IGeFE's catalogue, and the search in it. The
' catalogue is the file IGeFE gives the school (setting "IgefeDisciplinas", beside the program by default): one
' subject a line, "code;description;school year;modality;teaching type", the first line its headers.

Namespace IgefeLIB.Models

    ''' <summary>A subject of IGeFE's catalogue.</summary>
    Public Class Disciplina
        Public Property cod_disciplina As String
        Public Property des_disciplina As String
        Public Property ano_escolar As String
        Public Property modalidade As String
        Public Property tipo_ensino As String
    End Class

End Namespace

Namespace IgefeLIB.Services

    Public Class DisciplinasManager
        ''' <summary>The catalogue's file: the setting IgefeDisciplinas (relative: beside the program).</summary>
        Private Shared Function Ficheiro() As String
            Dim nome = If(System.Configuration.ConfigurationManager.AppSettings("IgefeDisciplinas"), "igefe-disciplinas.csv")
            Return IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, nome)
        End Function

        ''' <summary>Every subject of the catalogue (none when the school has no catalogue file).</summary>
        Public Shared Function GetListaDisciplinas() As List(Of Models.Disciplina)
            Dim caminho = Ficheiro()
            If Not IO.File.Exists(caminho) Then Return New List(Of Models.Disciplina)
            Using leitor As New Microsoft.VisualBasic.FileIO.TextFieldParser(caminho, Text.Encoding.UTF8)
                leitor.SetDelimiters(";")
                leitor.HasFieldsEnclosedInQuotes = True
                Dim res As New List(Of Models.Disciplina)
                If Not leitor.EndOfData Then leitor.ReadFields()
                While Not leitor.EndOfData
                    Dim c = leitor.ReadFields()
                    If c.Length = 0 OrElse String.IsNullOrWhiteSpace(c(0)) Then Continue While
                    Dim campo = Function(i As Integer) If(i < c.Length, c(i).Trim(), "")
                    res.Add(New Models.Disciplina With {.cod_disciplina = campo(0), .des_disciplina = campo(1), .ano_escolar = campo(2), .modalidade = campo(3), .tipo_ensino = campo(4)})
                End While
                Return res
            End Using
        End Function

        ''' <summary>The subjects whose code or description holds the text (case and accents ignored).</summary>
        Public Shared Function SearchDisciplina(texto As String) As List(Of Models.Disciplina)
            Dim t = SemAcentos(If(texto, "").Trim())
            Return GetListaDisciplinas().Where(Function(d) SemAcentos(d.cod_disciplina).Contains(t) OrElse SemAcentos(d.des_disciplina).Contains(t)).ToList()
        End Function

        Private Shared Function SemAcentos(texto As String) As String
            Dim decomposto = If(texto, "").Normalize(Text.NormalizationForm.FormD)
            Return New String(decomposto.Where(Function(ch) Globalization.CharUnicodeInfo.GetUnicodeCategory(ch) <> Globalization.UnicodeCategory.NonSpacingMark).ToArray()).ToUpperInvariant()
        End Function
    End Class

End Namespace

Namespace ExportacaoIGEFE

    ''' <summary>The students' export to IGeFE (v2).</summary>
    Public Class IGEFEAlunosService_v2
        ''' <summary>What a subject graded by modules is exported as: its modules go as they are, with no subject of the catalogue.</summary>
        Public Shared ReadOnly Property DisciplinaPorModulos As New IgefeLIB.Models.Disciplina With {.cod_disciplina = "", .des_disciplina = "Disciplina por módulos"}
    End Class

End Namespace
