Imports InovarDal

Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>
    ''' One student of a class as DaListaAlunosTurma returns it: the student's key and name.
    ''' </summary>
    Public Class DTOAlunoTurma
        Public Property FK_Aluno As Integer
        Public Property Nome As String
    End Class

End Namespace

Namespace InovarProfissionalDAL.DAL

    Partial Public Class TurmaService
        ''' <summary>The class's students, by name.</summary>
        Public Function DaListaAlunosTurma(idTurma As Integer) As List(Of DALDTOs.DTOAlunoTurma)
            ' Only students with a Matricula row for the class are listed, sorted by name; a class
            ' with no enrolments gives an empty list, not Nothing.
            Return BaseDados.Consulta("SELECT a.PK_Aluno, a.Nome FROM Matricula m JOIN Aluno a ON a.PK_Aluno = m.FK_Aluno WHERE m.FK_Turma = @p0 ORDER BY a.Nome", idTurma).Rows.Cast(Of DataRow).
                Select(Function(r) New DALDTOs.DTOAlunoTurma With {.FK_Aluno = CInt(r(0)), .Nome = CStr(r(1))}).ToList()
        End Function
    End Class

    Public Class ImpressoesService
        ''' <summary>The rows of the course's training contract for its school years: the course, the school and each clause.</summary>
        Public Function ImprimirContratoFormacaoCurso(idCurso As Integer, anoInicio As Integer, anoFim As Integer, idEscola As Integer) As DataTable
            ' The start and end years must both match the contract rows exactly, and clauses come
            ' in the order their rows were created. Anos is built with SQL concatenation from the
            ' parameters, not from the table: anoInicio 2022 and anoFim 2024 give "2022/2025".
            ' Course and school names repeat on every clause row.
            Return BaseDados.Consulta(
                "SELECT c.Nome AS Curso, e.Nome AS Escola, @p1 || '/' || (@p2 + 1) AS Anos, k.Clausula, k.Titulo, k.Texto FROM ProfContratoCurso k " &
                "JOIN Curso c ON c.PK_Curso = k.FK_Curso JOIN Escola e ON e.PK_Escola = k.FK_Escola " &
                "WHERE k.FK_Curso = @p0 AND k.AnoLectivoInicio = @p1 AND k.AnoLectivoFim = @p2 AND k.FK_Escola = @p3 ORDER BY k.PK_ContratoCurso", idCurso, anoInicio, anoFim, idEscola)
        End Function
    End Class

    Partial Public Class UtilService
        ''' <summary>
        ''' Indexed directly by the number, so it covers 0 to 19 and PorExtenso2 uses it for
        ''' everything under 20.
        ''' </summary>
        Private Shared ReadOnly Unidades As String() = {"zero", "um", "dois", "três", "quatro", "cinco", "seis", "sete", "oito", "nove", "dez", "onze", "doze", "treze", "catorze",
                                                         "quinze", "dezasseis", "dezassete", "dezoito", "dezanove"}
        ''' <summary>
        ''' Indexed by the tens digit; slots 0 and 1 stay empty because numbers under 20 never reach
        ''' this table.
        ''' </summary>
        Private Shared ReadOnly Dezenas As String() = {"", "", "vinte", "trinta", "quarenta", "cinquenta", "sessenta", "setenta", "oitenta", "noventa"}
        ''' <summary>
        ''' Slot 1 is "cento" because exactly 100 is handled apart as "cem".
        ''' </summary>
        Private Shared ReadOnly Centenas As String() = {"", "cento", "duzentos", "trezentos", "quatrocentos", "quinhentos", "seiscentos", "setecentos", "oitocentos", "novecentos"}
        ''' <summary>
        ''' Zero-based, so DaNomeMes subtracts 1 from a month numbered 1 to 12.
        ''' </summary>
        Private Shared ReadOnly Meses As String() = {"janeiro", "fevereiro", "março", "abril", "maio", "junho", "julho", "agosto", "setembro", "outubro", "novembro", "dezembro"}

        ''' <summary>A whole number (under a million) in words: 2025 is "dois mil e vinte e cinco".</summary>
        Public Function PorExtenso2(n As Integer) As String
            If n < 20 Then Return Unidades(n)
            ' 45 gives Dezenas(4) and " e " and Unidades(5), "quarenta e cinco"; a round ten such
            ' as 40 has no " e " part.
            If n < 100 Then Return Dezenas(n \ 10) & If(n Mod 10 > 0, " e " & Unidades(n Mod 10), "")
            If n = 100 Then Return "cem"
            ' 125 gives "cento e " plus PorExtenso2(25), "cento e vinte e cinco"; 300 gives just
            ' "trezentos".
            If n < 1000 Then Return Centenas(n \ 100) & If(n Mod 100 > 0, " e " & PorExtenso2(n Mod 100), "")
            ' Thousands from 1000 to 1999 read "mil" alone, without "um"; higher counts recurse on
            ' the thousands, so 23000 gives "vinte e três mil".
            Dim milhares = If(n \ 1000 = 1, "mil", PorExtenso2(n \ 1000) & " mil")
            Dim resto = n Mod 1000
            If resto = 0 Then Return milhares
            ' " e " joins the parts only when the remainder is under 100 or a round hundred: 1300
            ' gives "mil e trezentos", but 1325 gives "mil trezentos e vinte e cinco".
            Return milhares & If(resto < 100 OrElse resto Mod 100 = 0, " e ", " ") & PorExtenso2(resto)
        End Function

        ''' <summary>
        ''' The month is numbered 1 to 12; the abbreviation is the first three letters, so 3
        ''' abbreviated in capitals gives "MAR".
        ''' </summary>
        Public Shared Function DaNomeMes(mes As Integer, abreviado As Boolean, maiusculas As Boolean) As String
            Dim nome = Meses(mes - 1)
            If abreviado Then nome = nome.Substring(0, 3)
            Return If(maiusculas, nome.ToUpper(), nome)
        End Function

        ''' <summary>
        ''' Only the column name is chosen in code, from the flag; the id stays a query parameter.
        ''' </summary>
        Public Function DaTipoIdentificacao(idTipoDocIdent As Integer, abreviado As Boolean) As String
            Return Texto(BaseDados.Escalar("SELECT " & If(abreviado, "Abreviatura", "Nome") & " FROM TipoDocIdent WHERE PK_TipoDocIdent = @p0", idTipoDocIdent))
        End Function

        ''' <summary>The postal code's code, place and designation, separated by #.</summary>
        Public Function DaDadosCodigoPostal(idCodigoPostal As Integer) As String
            ' The three columns are joined with "#", and a missing postal code gives "##", so a
            ' caller splitting on "#" gets three parts either way.
            Dim dt = BaseDados.Consulta("SELECT Codigo, Localidade, Designacao FROM CodigoPostal WHERE PK_CodigoPostal = @p0", idCodigoPostal)
            If dt.Rows.Count = 0 Then Return "##"
            Return String.Join("#", dt.Rows(0).ItemArray.Select(AddressOf Texto))
        End Function

        Public Function DaCodFreguesia(idFreguesia As Integer) As String
            Return Texto(BaseDados.Escalar("SELECT Codigo FROM Freguesia WHERE PK_Freguesia = @p0", idFreguesia))
        End Function

        ''' <summary>
        ''' Delegates to the UtilService of InovarServices.GLOBAL_, a different class with the same
        ''' name.
        ''' </summary>
        Public Function TryGetValue(valor As Object, valorPorOmissao As Integer) As Integer
            Return New InovarServices.GLOBAL_.UtilService().TryGetValue(valor, valorPorOmissao)
        End Function
    End Class

End Namespace

Namespace InovarDal.DALIDENT

    ''' <summary>
    ''' A student's enrolment in a class (by its key, the row's), with the start of its training contract; and the
    ''' table and columns as a query names them.
    ''' </summary>
    Public Class Matricula
        ''' <summary>
        ''' Fk_Aluno carries the table name so it stays unambiguous in queries that join other
        ''' tables with the same column.
        ''' </summary>
        Public Class Columns
            Public Const Pk_Matricula As String = "Pk_Matricula"
            Public Const Fk_Aluno As String = "Matricula.FK_Aluno"
        End Class
        ''' <summary>
        ''' The subquery exposes the table's rowid as Pk_Matricula, so queries built from this
        ''' schema can name a key column the table itself doesn't declare.
        ''' </summary>
        Public Shared ReadOnly Schema As New DALENSINOBASICO.TableSchema("(SELECT rowid AS Pk_Matricula, FK_Aluno, FK_Turma FROM Matricula) Matricula")
        Public Shared ReadOnly Fk_TurmaColumn As New DALENSINOBASICO.TableColumn("Matricula.FK_Turma")

        ''' <summary>
        ''' A Date can't be Nothing, so this flag tells whether DataInicioContrato was read or is
        ''' still its default.
        ''' </summary>
        Public ReadOnly Property DataInicioContratoHasValue As Boolean
        Public ReadOnly Property DataInicioContrato As Date

        Public Sub New(idMatricula As Integer)
            ' The enrolment is found by rowid, the same key Schema exposes as Pk_Matricula.
            Dim d = BaseDados.Escalar("SELECT DataInicioContrato FROM Matricula WHERE rowid = @p0", idMatricula)
            ' When the scalar comes back as Nothing, both properties keep their defaults and the
            ' flag stays False.
            If d Is Nothing Then Return
            ' The stored text is parsed with the invariant culture, so the result doesn't depend
            ' on the server's regional settings.
            DataInicioContrato = Date.Parse(CStr(d), Globalization.CultureInfo.InvariantCulture)
            DataInicioContratoHasValue = True
        End Sub
    End Class

    ''' <summary>A student's identity.</summary>
    Public Class IdentAluno
        Public ReadOnly Property Nome As String = ""
        ''' <summary>
        ''' Each value that may be missing has a HasValue flag beside it, set only when the column
        ''' isn't DBNull; otherwise the value keeps its type's default.
        ''' </summary>
        Public ReadOnly Property Id_TipoDocIdentHasValue As Boolean
        Public ReadOnly Property Id_TipoDocIdent As Integer
        ''' <summary>The identity document's number (DBNull when none).</summary>
        Public ReadOnly Property OutroDocIdent As Object = DBNull.Value
        Public ReadOnly Property ValidadeDocIdentHasValue As Boolean
        Public ReadOnly Property ValidadeDocIdent As Date
        Public ReadOnly Property NFiscal As String = ""
        Public ReadOnly Property NascimentoHasValue As Boolean
        Public ReadOnly Property Nascimento As Date
        Public ReadOnly Property Id_NacionalidadeHasValue As Boolean
        Public ReadOnly Property Id_Nacionalidade As Integer
        ''' <summary>The parish the student was born in (DBNull when unknown).</summary>
        Public ReadOnly Property Id_Naturalidade As Object = DBNull.Value
        Public ReadOnly Property Residencia As String = ""
        Public ReadOnly Property Id_Codigo_PostalHasValue As Boolean
        Public ReadOnly Property Id_Codigo_Postal As Integer

        Public Sub New(idAluno As Integer)
            ' The LEFT JOIN keeps a student with no AlunoIdentificacao row: the name is read and
            ' every identification column comes back DBNull.
            Dim dt = BaseDados.Consulta("SELECT a.Nome, i.FK_TipoDocIdent, i.DocIdent, i.ValidadeDocIdent, i.NFiscal, i.Nascimento, i.FK_Nacionalidade, i.FK_Naturalidade, i.Residencia, i.FK_CodigoPostal " &
                                        "FROM Aluno a LEFT JOIN AlunoIdentificacao i ON i.FK_Aluno = a.PK_Aluno WHERE a.PK_Aluno = @p0", idAluno)
            ' An unknown student leaves every property at its default: empty strings, DBNull
            ' objects and False flags.
            If dt.Rows.Count = 0 Then Return
            Dim r = dt.Rows(0)
            Nome = CStr(r(0))
            If r(1) IsNot DBNull.Value Then Id_TipoDocIdentHasValue = True : Id_TipoDocIdent = CInt(r(1))
            ' Kept as the raw column value, so DBNull passes straight through to the caller.
            OutroDocIdent = r(2)
            If r(3) IsNot DBNull.Value Then ValidadeDocIdentHasValue = True : ValidadeDocIdent = Date.Parse(CStr(r(3)), Globalization.CultureInfo.InvariantCulture)
            NFiscal = If(r(4) Is DBNull.Value, "", CStr(r(4)))
            If r(5) IsNot DBNull.Value Then NascimentoHasValue = True : Nascimento = Date.Parse(CStr(r(5)), Globalization.CultureInfo.InvariantCulture)
            If r(6) IsNot DBNull.Value Then Id_NacionalidadeHasValue = True : Id_Nacionalidade = CInt(r(6))
            ' Like OutroDocIdent, the parish key is kept raw, DBNull included.
            Id_Naturalidade = r(7)
            Residencia = If(r(8) Is DBNull.Value, "", CStr(r(8)))
            If r(9) IsNot DBNull.Value Then Id_Codigo_PostalHasValue = True : Id_Codigo_Postal = CInt(r(9))
        End Sub
    End Class

End Namespace

Namespace InovarDal.DALMISI

    ''' <summary>A nationality as MISI codes it.</summary>
    Public Class Nacionalidade_Misi
        ''' <summary>
        ''' Stays True until the constructor finds the nationality's row.
        ''' </summary>
        Public ReadOnly Property IsNew As Boolean = True
        Public ReadOnly Property Nacionalidade As String = ""

        Public Sub New(idNacionalidade As Integer)
            Dim n = BaseDados.Escalar("SELECT Nacionalidade FROM NacionalidadeMisi WHERE PK_Nacionalidade = @p0", idNacionalidade)
            If n Is Nothing Then Return
            Nacionalidade = CStr(n)
            IsNew = False
        End Sub
    End Class

End Namespace

Namespace InovarServices.DALDTOs

    Public Class DTONaturalidade
        Public Property Freguesia As String = ""
        ''' <summary>Born abroad.</summary>
        Public Property Estrangeiro As Boolean
    End Class

    Public Class DTOMoradaNaturalidadeAluno
        Public Property Morada As String = ""
        ''' <summary>
        ''' Starts as an empty DTONaturalidade, so callers never see Nothing here.
        ''' </summary>
        Public Property Naturalidade As New DTONaturalidade
    End Class

    Public Class DTOConcelho
        Public Property Codigo As String = ""
        Public Property Concelho As String = ""
    End Class

End Namespace

Namespace InovarServices.GLOBAL_

    Public Class AlunoService
        Public Class DadosAluno
            Public Property PK_Aluno As Integer
            Public Property Nome As String = ""
        End Class

        ''' <summary>The student of that number (his key); no name for a number that isn't a student's.</summary>
        Public Function DaDadosAluno(processo As Integer) As DadosAluno
            ' PK_Aluno is always the number given, even when no student has that key; the name is
            ' then "".
            Return New DadosAluno With {.PK_Aluno = processo, .Nome = CStr(If(BaseDados.Escalar("SELECT Nome FROM Aluno WHERE PK_Aluno = @p0", processo), ""))}
        End Function

        ''' <summary>Where the student lives and where he was born.</summary>
        Public Function Get_DadosMoradaNaturalidade(idAluno As Integer) As DALDTOs.DTOMoradaNaturalidadeAluno
            ' With no identification row this result keeps an empty Morada and an empty
            ' Naturalidade.
            Dim res As New DALDTOs.DTOMoradaNaturalidadeAluno
            ' The LEFT JOIN keeps the residence of a student whose birthplace parish is unset or
            ' unknown; the Freguesia columns then come back DBNull.
            Dim dt = BaseDados.Consulta("SELECT i.Residencia, f.Freguesia, f.Estrangeiro FROM AlunoIdentificacao i LEFT JOIN Freguesia f ON f.PK_Freguesia = i.FK_Naturalidade WHERE i.FK_Aluno = @p0", idAluno)
            If dt.Rows.Count = 0 Then Return res
            Dim r = dt.Rows(0)
            res.Morada = CStr(r(0))
            ' The birthplace is replaced only when the parish was found, so Estrangeiro stays
            ' False otherwise.
            If r(1) IsNot DBNull.Value Then res.Naturalidade = New DALDTOs.DTONaturalidade With {.Freguesia = CStr(r(1)), .Estrangeiro = CBool(r(2))}
            Return res
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_

    Partial Public Class UtilService
        ''' <summary>The municipality with this code (empty when none).</summary>
        Public Function DaConcelho(codigo As String) As DALDTOs.DTOConcelho
            Dim c = BaseDados.Escalar("SELECT Concelho FROM Concelho WHERE Codigo = @p0", codigo)
            ' The code asked for is echoed back even when no municipality matches; only Concelho
            ' is left empty then.
            Return New DALDTOs.DTOConcelho With {.Codigo = codigo, .Concelho = If(c Is Nothing, "", CStr(c))}
        End Function
    End Class

End Namespace

Namespace InovarMais.Core.Extensions

    Public Module DataExtensions
        ''' <summary>The date as dd-mm-aaaa.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function To_ddmmyyyy_ZeroPadded(data As Date) As String
            ' The invariant culture keeps the dashes and the Gregorian calendar, and dd and MM pad
            ' day and month to two digits.
            Return data.ToString("dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        End Function
    End Module

End Namespace

