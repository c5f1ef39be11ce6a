Imports System.Runtime.CompilerServices
Imports InovarDal

Namespace InovarServices.EnsinoBasico.ParametroAvaliacao

    ''' <summary>The kind of a course-wide parameter (ParametroAvaliacao.TipoParametro holds its name).</summary>
    Public Enum TipoParametro
        ''' <summary>
        ''' Nenhum is the first member and so has the value 0; an unset TipoParametro therefore
        ''' reads as Nenhum.
        ''' </summary>
        Nenhum
        Quantitativa
        Qualitativa
    End Enum

    Public Module TipoParametroExtensoes
        <Extension>
        Public Function GetName(tipo As TipoParametro) As String
            ' [Enum].GetName gives the member's own name, so Qualitativa gives "Qualitativa"; a
            ' value that is not a member gives Nothing.
            Return [Enum].GetName(GetType(TipoParametro), tipo)
        End Function
    End Module

    ''' <summary>A course-wide parameter (the "&lt;Global&gt;" row) with the years of study it applies to.</summary>
    Public Class DTOParametroAvaliacao
        Public Property PK_ParametroAvaliacao As Integer
        Public Property FK_Curso As Integer
        Public Property FK_Disciplina As Integer
        Public Property FK_GrupoOpcaoDisciplinar As Integer
        Public Property AnoLectivo As Integer
        Public Property Parametro As String = ""
        Public Property Ordem As Integer
        Public Property TipoParametro As String = ""
        Public Property AppItem As Integer
        ''' <summary>
        ''' Starts as an empty list, so callers can Add years without checking for Nothing.
        ''' </summary>
        Public Property AnosDisponiveis As New List(Of AnoDisponivel)

        ''' <summary>A year of study (IdAno: PK_NomeAnoEscolar; Id: the professional class) and whether it applies.</summary>
        Public Class AnoDisponivel
            Public Property Id As Integer
            Public Property IdAno As Integer
            ''' <summary>
            ''' GravaAnos stores this flag in ParametroAvaliacaoAno.Disponivel, and Anos reads back
            ''' any nonzero stored value as True.
            ''' </summary>
            Public Property Disponivel As Boolean
        End Class
    End Class

End Namespace

Namespace InovarServices.DALDTOs

    ''' <summary>A domain (area) of the parameters of a teaching level in a school year.</summary>
    Public Class DTOAreasParametrosCurriculos
        ''' <summary>
        ''' A key of 0 marks a domain that has not been saved yet; GravaAreaParametro inserts it and
        ''' writes the new key back into this property.
        ''' </summary>
        Public Property Pk_AreaParametroCurriculoDisciplina As Integer
        Public Property Codigo As String = ""
        Public Property AbreviaturaArea As String = ""
        Public Property DescricaoArea As String = ""
        Public Property FK_NivelEnsino As Integer
        Public Property AnoLectivo As Integer
        Public Property OrdemArea As Integer
        Public Property AppItem As InovarMais.Core.Shared.AppItem = InovarMais.Core.Shared.AppItem.Disciplina

        ''' <summary>
        ''' Builds a new object from its arguments without reading or changing this instance, so any
        ''' instance can serve to call it.
        ''' </summary>
        Public Function NewDTO(pk As Integer, codigo As String, abreviatura As String, descricao As String, nivelEnsino As Integer, anoLectivo As Integer, ordem As Integer,
                               Optional app As InovarMais.Core.Shared.AppItem = InovarMais.Core.Shared.AppItem.Disciplina) As DTOAreasParametrosCurriculos
            Return New DTOAreasParametrosCurriculos With {.Pk_AreaParametroCurriculoDisciplina = pk, .Codigo = codigo, .AbreviaturaArea = abreviatura, .DescricaoArea = descricao,
                .FK_NivelEnsino = nivelEnsino, .AnoLectivo = anoLectivo, .OrdemArea = ordem, .AppItem = app}
        End Function
    End Class

    ''' <summary>A parameter of a matrix subject (a professional offer's: NumeroOfertaCurso, school year 0).</summary>
    Public Class DTOParametroCurriculoDisciplina
        ''' <summary>
        ''' A key of 0 makes GravaParametrosDisciplinaCurriculo insert the parameter and store the
        ''' new key here; any other key updates the existing row.
        ''' </summary>
        Public Property PK_ParametroCurriculoDisciplina As Integer
        Public Property FK_MatrizCurricular As Integer
        Public Property NumeroOfertaCurso As Integer
        Public Property Parametro As String = ""
        Public Property OrdemParametro As Integer
        ''' <summary>
        ''' DaListaParametrosDisciplinaCurriculo always fills this with "".
        ''' </summary>
        Public Property DescricaoArea As String = ""
        Public Property AnoLectivo_Parametro As Integer
        ''' <summary>
        ''' 0 means no domain: MapeiaDominio returns 0 for it, and ApagaAreaParametro resets
        ''' parameters to it.
        ''' </summary>
        Public Property FK_AreaParametroCurriculoDisciplina As Integer
        Public Property App As InovarMais.Core.Shared.AppItem
        ''' <summary>
        ''' Holds one entry for each year in the list passed to
        ''' DaListaParametrosDisciplinaCurriculo, in that list's order.
        ''' </summary>
        Public Property AnosDisponiveis As New List(Of InovarServices.EnsinoBasico.ParametroAvaliacao.DTOParametroAvaliacao.AnoDisponivel)

        ''' <summary>
        ''' Declaring the constructor with arguments removes the implicit parameterless one, so it
        ''' is declared here explicitly.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' DaListaParametrosDisciplinaCurriculo passes the columns by index in this argument order:
        ''' key, matrix, offer, name, order, domain text, year, domain.
        ''' </summary>
        Public Sub New(pk As Integer, fkMatrizCurricular As Integer, numeroOfertaCurso As Integer, parametro As String, ordem As Integer, descricaoArea As String, anoLectivo As Integer, fkArea As Integer)
            PK_ParametroCurriculoDisciplina = pk
            FK_MatrizCurricular = fkMatrizCurricular
            Me.NumeroOfertaCurso = numeroOfertaCurso
            Me.Parametro = parametro
            OrdemParametro = ordem
            Me.DescricaoArea = descricaoArea
            AnoLectivo_Parametro = anoLectivo
            FK_AreaParametroCurriculoDisciplina = fkArea
        End Sub
    End Class

    ''' <summary>A secondary subject's parameter (by subject, option group and component) in a school year.</summary>
    Public Class DTOParametros
        ''' <summary>
        ''' A key of 0 makes the secondary GravaParametrosDisciplinaCurriculo insert the row and
        ''' store the new key here.
        ''' </summary>
        Public Property Pk_Parametro As Integer
        Public Property Designacao As String = ""
        Public Property Ordem As Integer
        ''' <summary>
        ''' DaParametrosSecundario always passes "" for this and for DescricaoDominio.
        ''' </summary>
        Public Property AbreviaturaDominio As String = ""
        Public Property DescricaoDominio As String = ""
        Public Property AnoLectivo As Integer
        Public Property FK_Disciplina As Integer
        Public Property FK_GrupoOpcaoDisciplinar As Integer
        Public Property FK_TipoDisciplina As Integer
        ''' <summary>
        ''' Saved in the FK_Area column; 0 means no domain.
        ''' </summary>
        Public Property Pk_Dominio As Integer
        ''' <summary>
        ''' One entry for each secondary year, in the order DaListaAnosNivelEnsino returns them;
        ''' only IdAno and Disponivel are set, so Id stays 0.
        ''' </summary>
        Public Property lDisponibilidade As New List(Of InovarServices.EnsinoBasico.ParametroAvaliacao.DTOParametroAvaliacao.AnoDisponivel)

        ''' <summary>
        ''' This class has no parameterless constructor, so every instance is built with all ten
        ''' values.
        ''' </summary>
        Public Sub New(pk As Integer, designacao As String, ordem As Integer, abreviaturaDominio As String, descricaoDominio As String, anoLectivo As Integer,
                       fkDisciplina As Integer, fkGrupo As Integer, fkTipo As Integer, pkDominio As Integer)
            Pk_Parametro = pk
            Me.Designacao = designacao
            Me.Ordem = ordem
            Me.AbreviaturaDominio = abreviaturaDominio
            Me.DescricaoDominio = descricaoDominio
            Me.AnoLectivo = anoLectivo
            FK_Disciplina = fkDisciplina
            FK_GrupoOpcaoDisciplinar = fkGrupo
            FK_TipoDisciplina = fkTipo
            Pk_Dominio = pkDominio
        End Sub
    End Class

    ''' <summary>A professional offer's year of study: its class (IdTurma).</summary>
    Partial Public Class DTONomeAnoEscolar
        ''' <summary>
        ''' DaListaParametrosDisciplinaCurriculo copies this value into AnoDisponivel.Id.
        ''' </summary>
        Public Property IdTurma As Integer
    End Class

End Namespace

Namespace InovarDal.DALENSINOBASICO

    Partial Public Class MatrizCurricular
        Public Sub New()
        End Sub

        ''' <summary>The matrix subject by its key (a new one when it isn't there).</summary>
        Public Sub New(pk As Integer)
            ' When no row has the key, the constructor returns early and every field keeps its
            ' default value, so Fk_Disciplina, for example, reads 0.
            Dim dt = BaseDados.Consulta("SELECT " & Colunas & " FROM MatrizCurricular WHERE PK_MatrizCurricular = @p0", pk)
            If dt.Rows.Count = 0 Then Return
            Dim m = DaLinha(dt.Rows(0))
            ' A constructor cannot replace Me, so each field of the object read from the row is
            ' copied across one by one.
            Pk_MatrizCurricular = m.Pk_MatrizCurricular : Fk_Curso = m.Fk_Curso : Fk_Disciplina = m.Fk_Disciplina : Fk_GrupoOpcaoDisciplinar = m.Fk_GrupoOpcaoDisciplinar
            Ordem = m.Ordem : Activo = m.Activo : Categoria = m.Categoria : SubCategoria = m.SubCategoria : CargaHorariaTotal = m.CargaHorariaTotal
        End Sub
    End Class

    Partial Public Class Curso
        Public Sub New()
        End Sub

        ''' <summary>The course by its key (a new one when it isn't there).</summary>
        Public Sub New(pk As Integer)
            Dim c = Le(pk, 0)
            ' The fields are copied one by one from the object obtained, because a constructor
            ' cannot replace Me.
            Pk_Curso = c.Pk_Curso : Fk_Escola = c.Fk_Escola : Fk_NivelEnsino = c.Fk_NivelEnsino : Nome = c.Nome : DecretoLei = c.DecretoLei
            Codigo_Interno = c.Codigo_Interno : AnoLectivoInicio = c.AnoLectivoInicio : AnoLectivoFim = c.AnoLectivoFim : CursoOficial = c.CursoOficial : Activo = c.Activo
        End Sub
    End Class

    Partial Public Class CorrespondenciaTipoDisciplinasSecundario
        Public Class Columns
            Public Const Fk_MatrizCurricular As String = "FK_MatrizCurricular"
        End Class

        Public Sub New()
        End Sub

        ''' <summary>The row whose column (Columns.*) has the value (a component 0 when there is none).</summary>
        Public Sub New(coluna As String, valor As Integer)
            ' The lookup filters on FK_MatrizCurricular with valor, and only the first row
            ' returned is used.
            Dim dt = BaseDados.Consulta("SELECT FK_MatrizCurricular, FK_TipoDisciplina FROM CorrespondenciaTipoDisciplinasSecundario WHERE FK_MatrizCurricular = @p0", valor)
            ' With no row, both fields stay 0; DaListaIDsDisciplina then reports component 0.
            If dt.Rows.Count = 0 Then Return
            Fk_MatrizCurricular = Int(dt.Rows(0)(0))
            Fk_TipoDisciplina = Int(dt.Rows(0)(1))
        End Sub
    End Class

End Namespace

Namespace InovarProfissionalDAL.DALDTOs
    ''' <summary>The subject's place in its course's list (the list comes in this order).</summary>
    Partial Public Class DTODisciplinasCurso
        Public Property Ordem As Integer
    End Class
End Namespace
