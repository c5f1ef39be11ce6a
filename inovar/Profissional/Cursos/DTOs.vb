' What the course-creation dialogs (issue 3: JInsereCursoProfissional and the UFCD dialogs it opens) call of the
' professional layer, kept minimal: to be aligned with the professional courses' own model.

Namespace InovarProfissionalDAL.DALDTOs

    ''' <summary>A training unit (UFCD, or UC) of the professional referentials, as a course's subject uses it.</summary>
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
        Public Property _NivelQNQ As String
        Public Property _NivelQEQ As String
        Public Property _Componente As String
        Public Property _Observacoes As String
        Public Property _EmUso As Boolean
        Public Property _TemMatriculaAssociadaOuSumario As Boolean
        Public Property _Ordem As Integer
        Public Property _UfcdCriadaManualmente As Boolean
        ''' <summary>The matrix subjects in which the unit has hours.</summary>
        Public Property _MatrizCurricularComHoras As List(Of Integer)
        Public Property _DoTipoUC As Boolean
        Public Property _PontosCredito As Double

        Public Sub New(pkUFCD As Integer, fkModuloCurricular As Integer, codigoUFCD As String, ufcd As String, cargaHorariaUnidade As Double, codigoReferencia As String,
                       codigoArea As String, area As String, referencial As String, nivelQNQ As String, nivelQEQ As String, componente As String, observacoes As String,
                       emUso As Boolean, temMatriculaAssociadaOuSumario As Boolean, ordem As Integer, ufcdCriadaManualmente As Boolean,
                       matrizCurricularComHoras As List(Of Integer), doTipoUC As Boolean, pontosCredito As Double)
            _PKUFCD = pkUFCD : _FKModuloCurricular = fkModuloCurricular : _CodigoUFCD = codigoUFCD : _UFCD = ufcd : _CargaHorariaUnidade = cargaHorariaUnidade
            _CodigoReferencia = codigoReferencia : _CodigoArea = codigoArea : _Area = area : _Referencial = referencial : _NivelQNQ = nivelQNQ : _NivelQEQ = nivelQEQ
            _Componente = componente : _Observacoes = observacoes : _EmUso = emUso : _TemMatriculaAssociadaOuSumario = temMatriculaAssociadaOuSumario : _Ordem = ordem
            _UfcdCriadaManualmente = ufcdCriadaManualmente : _MatrizCurricularComHoras = If(matrizCurricularComHoras, New List(Of Integer)) : _DoTipoUC = doTipoUC
            _PontosCredito = pontosCredito
        End Sub
    End Class

    ''' <summary>A subject of a Dec.-Lei 91/2013 course being configured: its new name, abbreviation, hours and units.</summary>
    Public Class DTOConfigCursoDisciplinaUFCD
        Public Property _FKMatrizCurricular As Integer
        Public Property _FKDisciplina As Integer
        Public Property _NomeDisciplina As String = ""
        Public Property _NomeNovaDisciplina As String = ""
        Public Property _AbreviaturaNovaDisciplina As String = ""
        Public Property _CargaHoraria As String = ""
        Public Property _ListaUFCDS As New List(Of DTOLinhaUFCD)
    End Class

End Namespace
