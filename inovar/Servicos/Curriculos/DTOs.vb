Namespace InovarServices.DALDTOs

    Partial Public Class DTOCursos
        Public Property SaidaProfissional As String = ""
        Public Property CursoComUC As Boolean
        Public Property Profissionalizante As Boolean
        Public Property Uneca As Boolean
        Public Property TipoCEF As String = ""
        Public Property NumeroAnos As Integer

        ''' <summary>A course that is not active (Activo = 0).</summary>
        Public ReadOnly Property Desactivado As Boolean
            Get
                ' Computed on each read rather than stored, so it always mirrors Activo and never
                ' needs to be kept in step when Activo changes.
                Return Not Activo
            End Get
        End Property

        ''' <summary>
        ''' Kept because declaring any Sub New removes the implicit parameterless one, and object
        ''' initialisers such as New DTOCursos With {...} need it to compile.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Every value is set from its argument. designacao only matters when nome is Nothing.
        ''' </summary>
        Public Sub New(pkCurso As Integer, nome As String, designacao As String, decretoLei As String, fkNivelEnsino As Integer, designacaoNivelEnsino As String,
                       saidaProfissional As String, activo As Boolean, tipoCEF As String, fkDirectorCurso As Integer, cef As Boolean, vocacional As Boolean,
                       anoLectivoInicio As Integer, anoLectivoFim As Integer, numeroAnos As Integer, codigoInterno As Integer, cursoComUC As Boolean, cursoOficial As Boolean)
            ' If(nome, designacao) falls back only on Nothing, not on an empty string. For
            ' example, nome Nothing and designacao "Química" give Nome "Química", while nome ""
            ' stays "".
            Me.PK_Curso = pkCurso : Me.Nome = If(nome, designacao) : Me.DecretoLei = decretoLei : Me.FK_NivelEnsino = fkNivelEnsino
            ' SaidaProfissional and TipoCEF take the argument as passed, so a Nothing argument
            ' replaces their empty-string defaults with Nothing.
            Me.DesignacaoNivelEnsino = designacaoNivelEnsino : Me.SaidaProfissional = saidaProfissional : Me.Activo = activo : Me.TipoCEF = tipoCEF
            Me.FK_DirectorCurso = fkDirectorCurso : Me.CEF = cef : Me.Vocacional = vocacional : Me.AnoLectivoInicio = anoLectivoInicio
            Me.AnoLectivoFim = anoLectivoFim : Me.NumeroAnos = numeroAnos : Me.Codigo_Interno = codigoInterno : Me.CursoComUC = cursoComUC : Me.CursoOficial = cursoOficial
        End Sub
    End Class

    ''' <summary>A subject (Disciplina).</summary>
    Public Class DTODisciplinas
        Public Property PK_Disciplina As Integer
        Public Property NomeExtenso As String = ""
        Public Property NomeReduzido As String = ""
        Public Property Sigla As String = ""
        Public Property Oficial As Boolean

        ''' <summary>
        ''' An instance method that builds and returns a separate object and leaves the instance it
        ''' is called on unchanged. A caller therefore needs some DTODisciplinas to reach it.
        ''' </summary>
        Public Function NewDTO(pkDisciplina As Integer, nomeExtenso As String, nomeReduzido As String, sigla As String, oficial As Boolean) As DTODisciplinas
            ' The strings are stored as given, so Nothing arguments override the empty-string
            ' defaults of the three name properties.
            Return New DTODisciplinas With {.PK_Disciplina = pkDisciplina, .NomeExtenso = nomeExtenso, .NomeReduzido = nomeReduzido, .Sigla = sigla, .Oficial = oficial}
        End Function
    End Class

    ''' <summary>A subject of a course's matrix with its settings there.</summary>
    Public Class DTODisciplinasDoCurriculo
        Public Property Pk_MatrizCurricular As Integer
        Public Property NomeDisciplina As String
        Public Property Activo As Boolean
        Public Property NomeReduzido As String
        Public Property Sigla As String
        Public Property GrupoOpcaoDisciplinar As String
        Public Property PK_Disciplina As Integer
        Public Property FK_GrupoOpcaoDisciplinar As Integer
        Public Property OrdemDisciplina As Integer
        Public Property AEC As Boolean

        ''' <summary>
        ''' The only constructor, so instances cannot be built with a bare New
        ''' DTODisciplinasDoCurriculo With {...}. Every field must come through these ten arguments.
        ''' </summary>
        Public Sub New(pkMatrizCurricular As Integer, nomeDisciplina As String, activo As Boolean, nomeReduzido As String, sigla As String, grupoOpcaoDisciplinar As String,
                       pkDisciplina As Integer, fkGrupoOpcaoDisciplinar As Integer, ordemDisciplina As Integer, aec As Boolean)
            Me.Pk_MatrizCurricular = pkMatrizCurricular : Me.NomeDisciplina = nomeDisciplina : Me.Activo = activo : Me.NomeReduzido = nomeReduzido
            Me.Sigla = sigla : Me.GrupoOpcaoDisciplinar = grupoOpcaoDisciplinar : Me.PK_Disciplina = pkDisciplina
            Me.FK_GrupoOpcaoDisciplinar = fkGrupoOpcaoDisciplinar : Me.OrdemDisciplina = ordemDisciplina : Me.AEC = aec
        End Sub
    End Class

    ''' <summary>A subject of a CEF course with its hours in the course's (up to) two years and its total.</summary>
    Public Class DTODisciplinasTurmasCEF
        Public Property Pk_MatrizCurricular As Integer
        Public Property Fk_Disciplina As Integer
        Public Property Fk_GrupoOpcaoDisciplinar As Integer
        Public Property NomeExtenso As String
        Public Property MostraDisciplinaNaPauta As Boolean
        Public Property MostraEmRegistosAvaliacao As Boolean
        Public Property Ordem As Integer
        Public Property FK_TipoAvaliacao As Integer
        Public Property Pk_DistribuicaoCurricular1Ano As Integer
        Public Property Pk_DistribuicaoCurricular2Ano As Integer
        Public Property CargaHoraria1Ano As Double
        Public Property CargaHoraria2Ano As Double
        ''' <summary>
        ''' A plain stored value, independent of CargaHoraria1Ano and CargaHoraria2Ano. Nothing here
        ''' sums them, so whoever fills the object decides whether it matches.
        ''' </summary>
        Public Property CargaHorariaTotal As Double
    End Class

    ''' <summary>A subject that may be added to a curriculum.</summary>
    Public Class DTODisciplinasTurma
        Public Property PK_Disciplina As Integer
        Public Property Disciplina As String
    End Class

    ''' <summary>A grade of a scale (a qualitative grade, an alínea): its value (abbreviation) and description.</summary>
    Public Class DTOTipoAvaliacao
        Public Property PK_TipoAvaliacao As Integer
        Public Property Valor As String
        Public Property Descricao As String
        Public Property NotaPositiva As Boolean
        Public Property Ordem As Integer
        Public Property Activo As Boolean

        ''' <summary>
        ''' The only constructor, so every instance must be given all six values up front.
        ''' </summary>
        Public Sub New(pkTipoAvaliacao As Integer, valor As String, descricao As String, notaPositiva As Boolean, ordem As Integer, activo As Boolean)
            Me.PK_TipoAvaliacao = pkTipoAvaliacao : Me.Valor = valor : Me.Descricao = descricao : Me.NotaPositiva = notaPositiva : Me.Ordem = ordem : Me.Activo = activo
        End Sub
    End Class

    Public Class DTONiveisEnsino
        Public Property PK_NivelEnsino As Integer
        Public Property Designacao As String
    End Class

    ''' <summary>A year of study of a teaching level.</summary>
    Public Class DTONomeAnoEscolar
        Public Property PK_NomeAnoEscolar As Integer
        Public Property FK_NivelEnsino As Integer
        Public Property Ano As Integer
        Public Property Designacao As String
        Public Property NomeAbreviadoParaTurma As String
    End Class

    ''' <summary>A training unit of the catalogue (a UFCD, or a UC).</summary>
    Public Class DTOUFCD
        Public Property Codigo As String
        Public Property Nome As String
        Public Property CargaHorariaUnidade As Double
        Public Property PontosDeCredito As Double
        Public Property Uc As Boolean

        Public ReadOnly Property NomeParaListagem As String
            Get
                ' The & operator turns Nothing into an empty string and formats the Double with
                ' the current culture. For example, Codigo "A1", Nome "Higiene" and 25 give "A1 -
                ' Higiene (25h)". A value of 12.5 gives "12,5h" under a comma-decimal culture.
                Return Codigo & " - " & Nome & " (" & CargaHorariaUnidade & "h)"
            End Get
        End Property
    End Class

End Namespace
