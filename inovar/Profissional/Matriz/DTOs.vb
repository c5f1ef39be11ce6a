Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>A subject of a course offer's matrix with its hours in each of the three classes.</summary>
    Public Class DTODisciplinasCurso
        Public Property IDMatrizCurricular As Integer
        Public Property Fk_Disciplina As Integer
        Public Property NomeExtenso As String
        Public Property _CodigoInternoDisciplina As String
        Public Property HorasFixas As Double
        Public Property Horas1Ano As Double
        Public Property Horas2Ano As Double
        Public Property Horas3Ano As Double
        Public Property HorasTotal As Double
    End Class

    ''' <summary>
    ''' A module of a subject in the three classes of an offer: the order, hours and lesson periods of each year's
    ''' class, and the key of its row there (0 where that class has none).
    ''' </summary>
    Public Class DTOModulosDisciplina
        Public Property FK_ModuloCurricular As Integer
        Public Property Numero As Integer
        Public Property Codigo As String
        Public Property Designacao As String
        Public Property Precedencias As Integer?
        Public Property CargaHoraria As Double
        Public Property Ordem1Ano As Integer
        Public Property Horas1Ano As Double
        Public Property Ordem2Ano As Integer
        Public Property Horas2Ano As Double
        Public Property Ordem3Ano As Integer
        Public Property Horas3Ano As Double
        Public Property HorasTotal As Double
        Public Property PK_DistribuicaoModulo1 As Integer
        Public Property PK_DistribuicaoModulo2 As Integer
        Public Property PK_DistribuicaoModulo3 As Integer
        Public Property _Tempos1Ano As Double
        Public Property _Tempos2Ano As Double
        Public Property _Tempos3Ano As Double
        Public Property _AnoLetivoInicioModulo As Integer
        Public Property _AnoLetivoFimModulo As Integer
        Public Property _UsarParaMediaDisciplina As Boolean

        Public Sub New(fkModuloCurricular As Integer, numero As Integer, codigo As String, designacao As String, precedencias As Integer?,
                       cargaHoraria As Double, ordem1Ano As Integer, horas1Ano As Double, ordem2Ano As Integer, horas2Ano As Double,
                       ordem3Ano As Integer, horas3Ano As Double, horasTotal As Double,
                       pkDistribuicaoModulo1 As Integer, pkDistribuicaoModulo2 As Integer, pkDistribuicaoModulo3 As Integer,
                       tempos1Ano As Double, tempos2Ano As Double, tempos3Ano As Double,
                       anoLetivoInicioModulo As Integer, anoLetivoFimModulo As Integer, usarParaMediaDisciplina As Boolean)
            FK_ModuloCurricular = fkModuloCurricular : Me.Numero = numero : Me.Codigo = codigo : Me.Designacao = designacao
            Me.Precedencias = precedencias : Me.CargaHoraria = cargaHoraria
            Me.Ordem1Ano = ordem1Ano : Me.Horas1Ano = horas1Ano : Me.Ordem2Ano = ordem2Ano : Me.Horas2Ano = horas2Ano
            Me.Ordem3Ano = ordem3Ano : Me.Horas3Ano = horas3Ano : Me.HorasTotal = horasTotal
            PK_DistribuicaoModulo1 = pkDistribuicaoModulo1 : PK_DistribuicaoModulo2 = pkDistribuicaoModulo2 : PK_DistribuicaoModulo3 = pkDistribuicaoModulo3
            Me._Tempos1Ano = tempos1Ano : Me._Tempos2Ano = tempos2Ano : Me._Tempos3Ano = tempos3Ano
            Me._AnoLetivoInicioModulo = anoLetivoInicioModulo : Me._AnoLetivoFimModulo = anoLetivoFimModulo
            Me._UsarParaMediaDisciplina = usarParaMediaDisciplina
        End Sub
    End Class

    ''' <summary>
    ''' A UFCD (or UC) of the catalogue; in a course's configuration also whether the subject uses it, its module there,
    ''' whether students were graded or lessons summarised on it, and the subjects where it has hours.
    ''' </summary>
    Public Class DTOLinhaUFCD
        Public Property _PKUFCD As Integer
        Public Property _FKModuloCurricular As Integer
        Public Property _CodigoUFCD As String
        Public Property _UFCD As String
        Public Property _CargaHorariaUnidade As Double
        Public Property _CodigoReferencia As String
        Public Property _CodigoArea As String
        Public Property _Area As String
        Public Property _Referencial As String
        Public Property _Nivel As String
        Public Property _NivelQNQ As String
        Public Property _ComponenteFormacao As String
        Public Property _Versao As String
        Public Property _EmUso As Boolean
        Public Property _TemMatriculaAssociadaOuSumario As Boolean
        Public Property _Ordem As Integer
        Public Property _UfcdCriadaManualmente As Boolean
        Public Property _MatrizCurricularComHoras As List(Of Integer)
        Public Property _DoTipoUC As Boolean
        Public Property _PontosCredito As Double

        Public Sub New(pkUFCD As Integer, fkModuloCurricular As Integer, codigoUFCD As String, ufcd As String, cargaHorariaUnidade As Double,
                       codigoReferencia As String, codigoArea As String, area As String, referencial As String,
                       nivel As String, nivelQNQ As String, componenteFormacao As String, versao As String,
                       emUso As Boolean, temMatriculaAssociadaOuSumario As Boolean, ordem As Integer, ufcdCriadaManualmente As Boolean,
                       matrizCurricularComHoras As List(Of Integer), doTipoUC As Boolean, pontosCredito As Double)
            Me._PKUFCD = pkUFCD : Me._FKModuloCurricular = fkModuloCurricular : Me._CodigoUFCD = codigoUFCD : Me._UFCD = ufcd
            Me._CargaHorariaUnidade = cargaHorariaUnidade : Me._CodigoReferencia = codigoReferencia : Me._CodigoArea = codigoArea
            Me._Area = area : Me._Referencial = referencial : Me._Nivel = nivel : Me._NivelQNQ = nivelQNQ
            Me._ComponenteFormacao = componenteFormacao : Me._Versao = versao : Me._EmUso = emUso
            Me._TemMatriculaAssociadaOuSumario = temMatriculaAssociadaOuSumario : Me._Ordem = ordem
            Me._UfcdCriadaManualmente = ufcdCriadaManualmente : Me._MatrizCurricularComHoras = matrizCurricularComHoras
            Me._DoTipoUC = doTipoUC : Me._PontosCredito = pontosCredito
        End Sub
    End Class

    ''' <summary>
    ''' A technological subject of a Dec.-Lei 91/2013 course as the school configures it: the name, abbreviation and
    ''' hours it gives it ("" while not configured) and the UFCD it may use.
    ''' </summary>
    Public Class DTOConfigCursoDisciplinaUFCD
        Public Property _FKMatrizCurricular As Integer
        Public Property _NomeDisciplina As String
        Public Property _NomeNovaDisciplina As String = ""
        Public Property _AbreviaturaNovaDisciplina As String = ""
        Public Property _CargaHoraria As Double
        Public Property _ListaUFCDS As New List(Of DTOLinhaUFCD)
    End Class

    ''' <summary>
    ''' The weights in the FCT grade of a class's FCT subject: its three work-placement modules (one per year; 0 where
    ''' there is none) and one weight shared by its UFCD.
    ''' </summary>
    Public Class DTOModuloFCTPeso
        Public Property _FKOfertaCurricular As Integer
        Public Property _FKModuloAno1 As Integer
        Public Property _FKModuloAno2 As Integer
        Public Property _FKModuloAno3 As Integer
        Public Property _PesoFCTAno1 As Double
        Public Property _PesoFCTAno2 As Double
        Public Property _PesoFCTAno3 As Double
        Public Property _PesoUFCD As Double
        Public Property _UsaConfiguracaoPorPeso As Boolean
    End Class

    ''' <summary>A module and, when it has an extension, the extension's key and cycle start.</summary>
    Public Class DTOModuloExtensao
        Public Property _PKModuloExtensao As Integer
        Public Property _FKModulo As Integer
        Public Property _CodigoModulo As String
        Public Property _NomeModulo As String
        Public Property _AnoLetivoInicio As Integer
    End Class

    Public Class DTODisciplina
        Public Property _PKDisciplina As Integer
        Public Property _NomeDisciplina As String
        Public Property _SiglaDisciplina As String
    End Class

End Namespace
