Imports InovarMais.Core.Shared

Namespace InovarServices.DALDTOs

    ''' <summary>
    ''' An item of a subject's content plan (PlanificacaoConteudos): its place (course, year of study, subject, option
    ''' group, subject type, module, school year, application), order number, content, sub-content and lessons.
    ''' </summary>
    Public Class DTOPlanificacaoConteudos
        Public Property PK_PlanificacaoConteudos As Integer
        Public Property FK_Curso As Integer
        Public Property FK_Ano As Integer
        Public Property FK_Disciplina As Integer
        Public Property FK_GrupoOpcaoDisciplinar As Integer
        Public Property FK_TipoDisciplina As Integer
        Public Property FK_Modulo As Integer
        Public Property AnoLectivo As Integer
        Public Property AplicacaoOrigem As AppItem
        Public Property NumeroOrdem As Integer
        Public Property Conteudo As String = ""
        Public Property SubConteudo As String = ""
        Public Property TotalSumarios As Integer
        Public Property UsarNosSumarios As Boolean

        Public Sub New()
        End Sub

        Public Sub New(pkPlanificacaoConteudos As Integer, fkCurso As Integer, fkAno As Integer, fkDisciplina As Integer, fkGrupoOpcaoDisciplinar As Integer,
                       fkTipoDisciplina As Integer, fkModulo As Integer, anoLectivo As Integer, aplicacaoOrigem As AppItem, numeroOrdem As Integer,
                       conteudo As String, subConteudo As String, totalSumarios As Integer, usarNosSumarios As Boolean)
            Me.PK_PlanificacaoConteudos = pkPlanificacaoConteudos : Me.FK_Curso = fkCurso : Me.FK_Ano = fkAno : Me.FK_Disciplina = fkDisciplina
            Me.FK_GrupoOpcaoDisciplinar = fkGrupoOpcaoDisciplinar : Me.FK_TipoDisciplina = fkTipoDisciplina : Me.FK_Modulo = fkModulo
            Me.AnoLectivo = anoLectivo : Me.AplicacaoOrigem = aplicacaoOrigem : Me.NumeroOrdem = numeroOrdem
            Me.Conteudo = If(conteudo, "") : Me.SubConteudo = If(subConteudo, "") : Me.TotalSumarios = totalSumarios : Me.UsarNosSumarios = usarNosSumarios
        End Sub

        ''' <summary>The content with its sub-content, as two items are told apart (case and outer spaces aside).</summary>
        Public Function GetConteudoSubConteudo() As String
            Return If(Conteudo, "").Trim().ToLower() & vbTab & If(SubConteudo, "").Trim().ToLower()
        End Function

        ''' <summary>The spreadsheet's columns (export and import), as the screen's grid heads them.</summary>
        Public Shared Function ToExcelHeaders() As String()
            Return {"Ordem", "Conteúdo programático", "Sub-conteúdo programático", "Tempos letivos (sumários)"}
        End Function

        ''' <summary>The item as a spreadsheet row, in the order of ToExcelHeaders.</summary>
        Public Function ToExcelRow() As Object()
            Return {NumeroOrdem, Conteudo, SubConteudo, TotalSumarios}
        End Function
    End Class

    ''' <summary>A subject of a course's matrix in one of its years of study (a row of the content-plan screen).</summary>
    Public Class DTODisciplinasDoAnoDoCurriculo
        Public Property Pk_MatrizCurricular As Integer
        ''' <summary>The year of study (NomeAnoEscolar).</summary>
        Public Property FK_Ano As Integer
        Public Property PK_Disciplina As Integer
        Public Property NomeDisciplina As String = ""
        Public Property FK_GrupoOpcaoDisciplinar As Integer
        Public Property GrupoOpcaoDisciplinar As String = ""
        Public Property FK_TipoDisciplina As Integer
        Public Property OrdemDisciplina As Integer
        ''' <summary>The subject is shown on the grade sheet (MatrizCurricular.MostraDisciplinaNaPauta).</summary>
        Public Property MostrarNaPauta As Boolean
    End Class

End Namespace
