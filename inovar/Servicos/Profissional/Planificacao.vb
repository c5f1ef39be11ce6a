Imports InovarDal

Namespace InovarDal.DataStructRegular

    ''' <summary>A class's assessment calendar: the start and end of its three terms (1900-01-01: not set).</summary>
    Public Class ConfigTurmaAvaliacao
        Public Property Inicio1P As Date = New Date(1900, 1, 1)
        Public Property Fim1P As Date = New Date(1900, 1, 1)
        Public Property Inicio2P As Date = New Date(1900, 1, 1)
        Public Property Fim2P As Date = New Date(1900, 1, 1)
        Public Property Inicio3P As Date = New Date(1900, 1, 1)
        Public Property Fim3P As Date = New Date(1900, 1, 1)
    End Class

End Namespace

Namespace InovarServices

    ''' <summary>A class's extra data, by kind: one kind of data a class may have besides its own record.</summary>
    Public Interface IDadosExtraTurmaService
        Function [Get](Of T As New)(idTurma As Integer) As T
    End Interface

    ''' <summary>
    ''' The extra data of professional classes. Each kind is a table named as its class, with one row per class (FK_Turma)
    ''' whose columns fill the properties of the same name; a class with no row has the kind's defaults.
    ''' </summary>
    Public Class DadosExtraTurmaProfissionalService
        Implements IDadosExtraTurmaService

        Private Function [Get](Of T As New)(idTurma As Integer) As T Implements IDadosExtraTurmaService.Get
            Dim res As New T
            Dim dt = BaseDados.Consulta("SELECT * FROM " & GetType(T).Name & " WHERE FK_Turma = @p0", idTurma)
            If dt.Rows.Count = 0 Then Return res
            For Each c As DataColumn In dt.Columns
                Dim p = GetType(T).GetProperty(c.ColumnName)
                Dim v = dt.Rows(0)(c)
                If p Is Nothing OrElse Not p.CanWrite OrElse v Is DBNull.Value Then Continue For
                If p.PropertyType Is GetType(Date) Then
                    p.SetValue(res, Date.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture))
                Else
                    p.SetValue(res, Convert.ChangeType(v, p.PropertyType, Globalization.CultureInfo.InvariantCulture))
                End If
            Next
            Return res
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_

    ''' <summary>The school's holidays.</summary>
    Public Class FeriadosService
        ''' <summary>The holidays in the school year (from its start to its end), by day, with their names.</summary>
        Public Shared Function DevolveFeriadosAnoLetivo(anoLetivo As Integer) As Dictionary(Of DateTime, String)
            Return BaseDados.Consulta("SELECT f.Data, f.Descricao FROM Feriado f JOIN AnoLectivo a ON f.Data BETWEEN a.Inicio AND a.Fim WHERE a.PK_AnoLectivo = @p0", anoLetivo).
                Rows.Cast(Of DataRow).ToDictionary(Function(r) Date.Parse(CStr(r(0)), Globalization.CultureInfo.InvariantCulture).Date, Function(r) CStr(r(1)))
        End Function
    End Class

    Partial Public Class UtilService
        ''' <summary>The value rounded to the decimals given, halves away from zero.</summary>
        Public Shared Function Arredonda(valor As Double, casas As Integer) As Double
            Return Math.Round(valor, casas, MidpointRounding.AwayFromZero)
        End Function
    End Class

End Namespace

Namespace InovarServices.GLOBAL_.Profissional

    ''' <summary>The work-placement (FCT) periods of the professional classes.</summary>
    Public Class ProfissionalPeriodosFCTService
        ''' <summary>The class's FCT periods, by key: start and end (1900-01-01 where not set).</summary>
        Public Shared Function DaPeriodosFCTDaTurma(idTurma As Integer) As Dictionary(Of Integer, Tuple(Of DateTime, DateTime))
            Dim data = Function(v As Object) If(v Is DBNull.Value, New Date(1900, 1, 1), Date.Parse(CStr(v), Globalization.CultureInfo.InvariantCulture))
            Return BaseDados.Consulta("SELECT PK_PeriodoFCT, Inicio, Fim FROM ProfPeriodoFCT WHERE FK_Turma = @p0 ORDER BY Inicio", idTurma).
                Rows.Cast(Of DataRow).ToDictionary(Function(r) CInt(r(0)), Function(r) Tuple.Create(data(r(1)), data(r(2))))
        End Function
    End Class

    Partial Public Class ProfissionalCursoService
        ''' <summary>The subjects the program itself gives every course (EMR, CD, PLNM, ...: those with an internal code).</summary>
        Public Shared Function GetPksDisciplinasTecnicasBase() As List(Of Integer)
            Return BaseDados.Consulta("SELECT PK_Disciplina FROM ProfDisciplina WHERE CodigoInterno <> '' ORDER BY PK_Disciplina").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        End Function
    End Class

End Namespace

Namespace InovarMais.Core.Web

    Partial Public Class MyMsg
        ''' <summary>A yes/no question; comCancelar adds a Cancel button, which (like closing the box) runs neither.</summary>
        Public Shared Sub YN(texto As String, titulo As String, comCancelar As Boolean, sim As Action, nao As Action)
            Gizmox.WebGUI.Forms.MessageBox.Show(texto, titulo, If(comCancelar, Gizmox.WebGUI.Forms.MessageBoxButtons.YesNoCancel, Gizmox.WebGUI.Forms.MessageBoxButtons.YesNo),
                                                Gizmox.WebGUI.Forms.MessageBoxIcon.Question, Resposta(sim, nao))
        End Sub
    End Class

End Namespace
