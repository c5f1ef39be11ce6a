Imports InovarMais.Core.Shared

Namespace InovarDal.IdentOrmModel.CriteriosSemestre

    ''' <summary>
    ''' The assessment criteria of one subject of a curriculum (a course, or a professional course offer) in an
    ''' application: for a school year, a period organisation, a curricular year and (professional courses) a module.
    ''' Id is 0 until the criteria are saved.
    ''' </summary>
    Public Class AnosCriteriosAvaliacaoSemestres
        Public Property Id As Integer
        ''' <summary>The course, or the professional course offer (PK_OfertaCurso).</summary>
        Public Property IDCurriculo As Integer
        Public Property AnoLetivo As Integer
        Public Property IDOrganizacao As Integer
        Public Property AplicacaoOrigem As AppItem
        Public Property IDAno As Integer
        Public Property Ano As String = ""
        Public Property OrdemAno As Integer
        Public Property IDDisciplina As Integer
        Public Property Disciplina As String = ""
        Public Property OrdemDisciplina As Integer
        Public Property IDGrupoOpcaoDisciplinar As Integer
        Public Property IDTipoDisciplina As Integer
        Public Property IDModulo As Integer
        ''' <summary>The subject is shown (a professional subject still active in its course).</summary>
        Public Property Visivel As Boolean = True
        Public Property Dominios As New List(Of DominiosCriteriosAvaliacaoSemestres)

        ''' <summary>Tells each domain which domains share its criteria, whose weights make the total (GetPesoTotal).</summary>
        Public Sub UpdateNestedDominios()
            For Each d In Dominios
                d.Irmaos = Dominios
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A domain of the criteria: its weight in the final grade (Peso, %) and its instruments, each with its weight in
    ''' the domain (% of the domain) per period. The remainders (RemaningPeriodo...) are shares of the domain set aside
    ''' in a period: one in period 1, two in period 2 (the earlier period's and its own), and so on.
    ''' </summary>
    Public Class DominiosCriteriosAvaliacaoSemestres
        Public Property Id As Integer
        Public Property IDDominio As Integer
        Public Property Dominio As String = ""
        Public Property Ordem As Integer
        Public Property Peso As Double
        Public Property RemaningPeriodoUm As Double
        Public Property RemaningPeriodoDoisUm As Double
        Public Property RemaningPeriodoDoisDois As Double
        Public Property RemaningPeriodoTresUm As Double
        Public Property RemaningPeriodoTresDois As Double
        Public Property RemaningPeriodoTresTres As Double
        Public Property RemaningPeriodoQuatroUm As Double
        Public Property RemaningPeriodoQuatroDois As Double
        Public Property RemaningPeriodoQuatroTres As Double
        Public Property RemaningPeriodoQuatroQuatro As Double
        Public Property Instrumentos As New List(Of InstrumentosCriteriosSemestre)

        ''' <summary>The domains of the same criteria (this one included); set by UpdateNestedDominios.</summary>
        Friend Property Irmaos As List(Of DominiosCriteriosAvaliacaoSemestres)

        ''' <summary>The instruments' weights in the period (% of the domain).</summary>
        Public Function SomaPesoPorPeriodo(periodo As Integer) As Decimal
            Return Instrumentos.SelectMany(Function(i) i.Pesos).Where(Function(p) p.Periodo = periodo).Sum(Function(p) p.Peso)
        End Function

        ''' <summary>The period's remainders (% of the domain).</summary>
        Public Function RestoDoPeriodo(periodo As Integer) As Decimal
            Select Case periodo
                Case 1 : Return CDec(RemaningPeriodoUm)
                Case 2 : Return CDec(RemaningPeriodoDoisUm + RemaningPeriodoDoisDois)
                Case 3 : Return CDec(RemaningPeriodoTresUm + RemaningPeriodoTresDois + RemaningPeriodoTresTres)
                Case 4 : Return CDec(RemaningPeriodoQuatroUm + RemaningPeriodoQuatroDois + RemaningPeriodoQuatroTres + RemaningPeriodoQuatroQuatro)
            End Select
            Return 0
        End Function

        Public Function SomaPesoPorPeriodoComResto(periodo As Integer) As Decimal
            Return SomaPesoPorPeriodo(periodo) + RestoDoPeriodo(periodo)
        End Function

        ''' <summary>The period's instruments and remainders fall short of the whole domain (to the hundredth).</summary>
        Public Function SomaPesoPorPeriodoComResto_MenorQue100Percent(periodo As Integer) As Boolean
            Return Math.Round(SomaPesoPorPeriodoComResto(periodo), 2) < 100
        End Function

        ''' <summary>The share of the domain still to give in the period.</summary>
        Public Function RemaningPesoPorPeriodo(periodo As Integer) As Decimal
            Return 100 - SomaPesoPorPeriodoComResto(periodo)
        End Function

        ''' <summary>An instrument's weight as a share of the final grade: 25% of a domain of 40% is 10%.</summary>
        Public Function ConverteValorParaBasePesoDominio(peso As PesoIntrumentoPeridoSemestre) As Decimal
            If peso Is Nothing Then Return 0
            Return peso.Peso * CDec(Me.Peso) / 100
        End Function

        ''' <summary>The period's instruments as a share of the final grade.</summary>
        Public Function SomaPesoPorPeriodoParaBasePesoDominio(periodo As Integer) As Decimal
            Return SomaPesoPorPeriodo(periodo) * CDec(Peso) / 100
        End Function

        ''' <summary>The weights of all the domains of the criteria.</summary>
        Public Function GetPesoTotal() As Double
            Return If(Irmaos, New List(Of DominiosCriteriosAvaliacaoSemestres) From {Me}).Sum(Function(d) d.Peso)
        End Function
    End Class

    ''' <summary>
    ''' An instrument of a domain: an assessment instrument of the school year (CodigoIntrumento, its name), or a
    ''' learning objective typed in (code "0"), with the dates it is used between and its weight per period.
    ''' </summary>
    Public Class InstrumentosCriteriosSemestre
        Public Property Id As Integer
        Public Property CodigoIntrumento As String = "0"
        Public Property Instrumento As String = ""
        Public Property AnoLetivo As Integer
        Public Property DataInico As Date?
        Public Property DataFim As Date?
        Public Property Pesos As New List(Of PesoIntrumentoPeridoSemestre)
    End Class

    ''' <summary>An instrument's weight in a period, as a share of its domain (%).</summary>
    Public Class PesoIntrumentoPeridoSemestre
        Public Property Periodo As Integer
        Public Property Peso As Decimal
    End Class

    ''' <summary>A subject (of a year, a module) of a curriculum that criteria can be copied to.</summary>
    Public Class AnosDisciplinarParaAplicarConfig
        ''' <summary>The course, or the professional course offer.</summary>
        Public Property IDCurso As Integer
        Public Property Curso As String = ""
        Public Property Fk_Ano As Integer
        Public Property Ano As String = ""
        Public Property OrdemAno As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Disciplina As String = ""
        Public Property OrdemDisciplina As Integer
        Public Property Fk_GrupoOpcaoDisciplinar As Integer
        Public Property Fk_TipoDisciplina As Integer
        Public Property FK_Modulo As Integer
        Public Property AplicacaoOrigem As AppItem
    End Class

End Namespace
