''' <summary>
''' Report EB208, the assessment criteria as saved: for the criteria screens' selection (the session's
''' Report.*_EB208 values), each domain's weight and its instruments' weights in the domain and in the final grade. The
''' flags limit it to the selected module (the professional offers' criteria per module), subject, curricular year and
''' option group; todosOsCursos prints every course's (offer's) criteria, else the selected one's.
''' </summary>
Public Class EB208
    Implements IAmReportButton

    ''' <summary>
    ''' These flags choose which of the session's *_EB208 selections limit the criteria. When a flag
    ''' is False, that selection is ignored.
    ''' </summary>
    Private ReadOnly _porModulo, _porDisciplina, _porAno, _porGrupoOpcao, _todosOsCursos As Boolean

    Public Sub New(porModulo As Boolean, porDisciplina As Boolean, porAno As Boolean, porGrupoOpcaoDisciplinar As Boolean, todosOsCursos As Boolean)
        _porModulo = porModulo : _porDisciplina = porDisciplina : _porAno = porAno : _porGrupoOpcao = porGrupoOpcaoDisciplinar : _todosOsCursos = todosOsCursos
    End Sub

    Public ReadOnly Property Nome As String Implements IAmReportButton.Nome
        Get
            Return "EB208"
        End Get
    End Property

    Public ReadOnly Property Titulo As String Implements IAmReportButton.Titulo
        Get
            Return "CRITÉRIOS DE AVALIAÇÃO"
        End Get
    End Property

    Public Function DaDados() As DataTable Implements IAmReportButton.DaDados
        Dim r = SessionHelper.GetFromSession.Report
        If Not _todosOsCursos AndAlso DeCriteriosV2(r) Then Return DadosV2(r)
        ' New Integer? passes Nothing as the offer, which asks for every course's criteria.
        Dim criterios = Semestres.Criterios.Service.GetGuardados(If(_todosOsCursos, New Integer?, r.IDOfertaCurso_EB208), _porModulo).
            Where(Function(x) (Not _porModulo OrElse x.IDModulo = r.IDModulo_EB208) AndAlso (Not _porDisciplina OrElse x.IDDisciplina = r.IDDisciplina_EB208) AndAlso
                              (Not _porAno OrElse x.IDAno = r.IDAno_EB208) AndAlso (Not _porGrupoOpcao OrElse x.IDGrupoOpcaoDisciplinar = r.IDGrupoOpcaoDisciplinar_EB208)).ToList()
        ' Module names are looked up only for non-zero IDModulo. With no modules, the Módulo
        ' column is left out.
        Dim modulos = InovarServices.EnsinoBasico.UtilService.HashNomeModulosProfissional(criterios.Select(Function(x) x.IDModulo).Where(Function(x) x <> 0))
        ' The Período column is shown only when some weight belongs to a period other than 1.
        Dim periodos = criterios.SelectMany(Function(x) x.Dominios).SelectMany(Function(x) x.Instrumentos).SelectMany(Function(x) x.Pesos).Any(Function(x) x.Periodo <> 1)

        Dim dt As New DataTable
        For Each coluna In {"Disciplina", "Módulo", "Domínio", "Peso do domínio", "Instrumento", "Período", "Peso no domínio", "Peso na nota final"}
            ' And binds tighter than OrElse. The test therefore reads as (Módulo with no modules)
            ' OrElse (Período with no periods).
            If coluna = "Módulo" AndAlso modulos.Count = 0 OrElse coluna = "Período" AndAlso Not periodos Then Continue For
            dt.Columns.Add(coluna)
        Next
        For Each c In criterios
            Dim disciplina = If(c.Ano = "", "", c.Ano & " ") & c.Disciplina
            ' A domain is skipped only when it has weight 0 and no instruments.
            For Each d In c.Dominios.Where(Function(x) x.Peso <> 0 OrElse x.Instrumentos.Count > 0)
                Dim dominio = d
                ' One line is made per instrument and weight period. Its last value is the weight
                ' converted by the domain's ConverteValorParaBasePesoDominio.
                Dim linhas = d.Instrumentos.SelectMany(Function(i) i.Pesos.Select(Function(p) New Object() {i.Instrumento, p.Periodo, Percentagem(p.Peso), Percentagem(dominio.ConverteValorParaBasePesoDominio(p))})).ToList()
                ' A domain without instruments still prints one line, with its weight and blank
                ' instrument columns.
                If linhas.Count = 0 Then linhas.Add(New Object() {"", "", "", ""})
                For Each l In linhas
                    Dim linha = dt.NewRow()
                    linha("Disciplina") = disciplina
                    ' This is checked because the Módulo column exists only when some criterion
                    ' has a module.
                    If dt.Columns.Contains("Módulo") Then linha("Módulo") = modulos.Try(c.IDModulo, "")
                    linha("Domínio") = d.Dominio
                    linha("Peso do domínio") = Percentagem(CDec(d.Peso))
                    linha("Instrumento") = l(0)
                    If periodos Then linha("Período") = l(1)
                    linha("Peso no domínio") = l(2)
                    linha("Peso na nota final") = l(3)
                    dt.Rows.Add(linha)
                Next
            Next
        Next
        Return dt
    End Function

    Private Shared Function Percentagem(v As Decimal) As String
        ' Math.Round on a Decimal rounds halves to even, and "0.##" drops trailing zeros. So
        ' 33.333 becomes "33.33%" and 50 becomes "50%".
        Return Math.Round(v, 2).ToString("0.##") & "%"
    End Function

End Class
