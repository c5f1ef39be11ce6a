' View models for a window that creates, picks or edits a UFCD (or UC) inside one area and
' reference, in four modes that share one base class. The window calls DaUFCD to look a code up,
' and the result is kept in _dto. Save then runs the mode's DaBadData checks, the mode's DoSave,
' and finally OnSave with _dto. Every step reads and replaces that same _dto, so whatever the last
' lookup, creation or edit left there is what validation checks and what the caller receives.
Imports EnsinoBasico.ViewModels
Imports Gizmox.WebGUI.Common.Resources
Imports InovarServices
Imports InovarServices.GLOBAL_.Profissional
Imports Sumarios = InovarServices.GLOBAL_.Helpers.Sumarios
Imports InovarMais.Core.Web
Imports InovarMais.Core
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarProfissionalDAL.DAL
Imports System.Runtime.CompilerServices

Namespace ViewModels
Public MustInherit Class JCriarUFCDProfissionalVM_Common
    Implements IJCriarUFCDProfissionalVM

#Region "Internal Attributes"
    ''' <summary>
    ''' Area and reference codes of the plan being worked on. They fill in new rows and are compared
    ''' against when ForcarDaMesmaArea is on.
    ''' </summary>
    Protected Friend _CodigoArea As String = ""
    Protected Friend _CodigoReferencia As String = ""
    Protected Friend _Area As String = "", _Referencial As String = ""
    ''' <summary>
    ''' Current UFCD shared by lookup, validation, saving and the OnSave callback. A _PKUFCD of 0
    ''' marks a row that is not stored yet.
    ''' </summary>
    Protected Friend _dto As DTOLinhaUFCD = Nothing
    Protected Friend SUfcd As New CursoUFCDService
    Protected Friend sCurso As New ProfissionalCursoService
#End Region

#Region "Interface Overrides"
    ''' <summary>
    ''' Backing values for the interface's read-only properties. The base constructor sets defaults
    ''' and each mode's constructor overwrites them afterwards.
    ''' </summary>
    Protected Friend Property _Titulo As String
    Protected Friend Property _TextoAlerta As String
    Protected Friend Property _PodeEditar As Boolean
    Protected Friend Property _ForcarDaMesmaArea As Boolean

    ''' <summary>
    ''' Called with _dto only after DoSave returns a valid result. It is skipped when nothing is
    ''' assigned.
    ''' </summary>
    Public Property OnSave As Action(Of DTOLinhaUFCD) Implements IJCriarUFCDProfissionalVM.OnSave


    Public ReadOnly Property TituloJanela As String Implements IJCriarUFCDProfissionalVM.TituloJanela
        Get
            Return _Titulo
        End Get
    End Property

    Public ReadOnly Property TextoAlerta As String Implements IJCriarUFCDProfissionalVM.TextoAlerta
        Get
            Return _TextoAlerta
        End Get
    End Property

    Public ReadOnly Property PodeEditar As Boolean Implements IJCriarUFCDProfissionalVM.PodeEditar
        Get
            Return _PodeEditar
        End Get
    End Property

    Public ReadOnly Property ForcarDaMesmaArea As Boolean Implements IJCriarUFCDProfissionalVM.ForcarDaMesmaArea
        Get
            Return _ForcarDaMesmaArea
        End Get
    End Property

#End Region


#Region "constructors"
    Public Sub New(ByVal CodigoArea As String, ByVal CodigoReferencia As String, ByVal Area As String, Referencial As String)

        _CodigoArea = CodigoArea
        _CodigoReferencia = CodigoReferencia

        _Area = Area
        _Referencial = Referencial
        _Titulo = "UFCD"
        _TextoAlerta = ""

        _PodeEditar = True
        _ForcarDaMesmaArea = False
    End Sub
#End Region

#Region "Logica Valida para os 3 modos"


    Function DaUFCD(CodigoUFCD As String, dtoJaEscolhido As DTOLinhaUFCD, DoTipoUC As Boolean) As DTOLinhaUFCD Implements IJCriarUFCDProfissionalVM.DaUFCD
        ' Starts from an empty row carrying only this window's reference and area with PK 0, so a
        ' failed lookup still leaves a non-null _dto that validation will flag.
        _dto = New DTOLinhaUFCD(0, 0, "", "", 0, _CodigoReferencia, _CodigoArea, "", "", "", "", "", "", False, False, 0, False, New List(Of Int32), DoTipoUC, 0)
        If Trim(CodigoUFCD) <> "" Then
            Dim Ufcds = sCurso.GetUFCDs(CodigoUFCD, DoTipoUC)
            If Ufcds.HasItems Then

                If Me.ForcarDaMesmaArea Then
                    ' A row counts as "same area" only if both its area code and its reference
                    ' code equal this window's.
                    Dim DaMesmaAreaEReferencial As Func(Of DTOLinhaUFCD, Boolean) = Function(x) x._CodigoArea = _CodigoArea AndAlso x._CodigoReferencia = _CodigoReferencia

                    If Ufcds.HasItems(DaMesmaAreaEReferencial) Then
                        _dto = Ufcds.FirstOrDefault(DaMesmaAreaEReferencial)
                    Else ' não existe da mesma área para reaproveitar
                        Dim tmp = Ufcds.FirstOrDefault
                        _dto._CargaHorariaUnidade = tmp._CargaHorariaUnidade
                        _dto._CodigoUFCD = tmp._CodigoUFCD
                        _dto._UFCD = tmp._UFCD
                    End If
                Else ' posso usar qq uma que exista
                    _dto = Ufcds.FirstOrDefault
                End If

            End If
        Else
            ' With a blank code the caller's row is adopted as is. CriaUFCD uses this to make the
            ' row it just created current.
            If dtoJaEscolhido IsNot Nothing Then
                _dto = dtoJaEscolhido
            End If
        End If
        Return _dto
    End Function

    ''' <summary>
    ''' Returns message → flag pairs where True means an error. The caller keeps only the True
    ''' entries. The hours check applies only to UFCDs, so for a UC any CargaHoraria passes.
    ''' </summary>
    Public Overridable Function DaBadData(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean) As Dictionary(Of String, Boolean) Implements IJCriarUFCDProfissionalVM.DaBadData

        Dim BadData = New Dictionary(Of String, Boolean)
        BadData("Código " + If(DoTipoUC, "UC", "UFCD") + " inválido") = String.IsNullOrWhiteSpace(CodigoUFCD)
        BadData("Descrição " + If(DoTipoUC, "UC", "UFCD") + " inválida") = String.IsNullOrWhiteSpace(DescricaoUFCD)
        If DoTipoUC = False Then
            ' Blank text and text that converts to 0 both fail, e.g. "" or "0".
            BadData("Carga Horária inválida") = String.IsNullOrWhiteSpace(CargaHoraria) OrElse Utils.CDouble(CargaHoraria) = 0
        End If
        Return BadData
    End Function

    Protected Friend Function DaBadData_Criacao(badData As Dictionary(Of String, Boolean), CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean) As Dictionary(Of String, Boolean)
        ' The database checks run only when the basic field checks all passed. The same dictionary
        ' is filled in and returned.
        If Not badData.Values.Any(Function(x) x) Then
            badData("Já existe uma " + If(DoTipoUC, "UC", "UFCD") + " com este código") = SUfcd.CheckUFCDsExistem(CodigoUFCD, _CodigoReferencia, _CodigoArea, "Nível 4")
            ' The property match is tested only when the code is not already taken, so at most one
            ' of the two "already exists" messages is flagged.
            badData("Já existe uma " + If(DoTipoUC, "UC", "UFCD") + " com estas propriedades") = Not badData("Já existe uma " + If(DoTipoUC, "UC", "UFCD") + " com este código") AndAlso SUfcd.CheckUFCDsExistem(CodigoUFCD, DescricaoUFCD, _CodigoReferencia, _CodigoArea, "Nível 4")
        End If
        Return badData
    End Function

    Protected Friend Function DaBadData_Escolha(badData As Dictionary(Of String, Boolean), CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DotipoUC As Boolean) As Dictionary(Of String, Boolean)
        If Not badData.Values.Any(Function(x) x) Then
            ' Reads _dto as it currently stands and does not load it. Nothing, an unsaved row (PK
            ' 0), or a row from another area or reference while the area is forced all count as
            ' invalid.
            badData(If(DotipoUC, "UC", "UFCD") + " Inválida") = _dto Is Nothing OrElse _dto._PKUFCD = 0 OrElse (Me.ForcarDaMesmaArea AndAlso (_dto._CodigoArea <> _CodigoArea OrElse _dto._CodigoReferencia <> _CodigoReferencia))
        End If
        Return badData
    End Function
#End Region

#Region "Logica Conforme o modo de Operação"
    Function Save(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult Implements IJCriarUFCDProfissionalVM.Save

        ' Validation must come before DoSave: in the combined mode DaBadData also decides, through
        ' _CriarUFCD, whether DoSave will create the row.
        Dim errs = InovarServices.GLOBAL_.Helpers.Sumarios.Utils.BadDataResult(DaBadData(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC))
        If errs.Any Then ' entao sair
            Return ValidationResult.NotValidResult(String.Join(Environment.NewLine, errs))
        Else
            Dim Rs = DoSave(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC, PontosDeCredito)
            If Rs.IsValid Then
                If Me.OnSave IsNot Nothing Then
                    Me.OnSave.Invoke(_dto)
                End If
            End If
            Return Rs
        End If
    End Function

    Protected Friend MustOverride Function DoSave(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult

    Protected Friend Function CriaUFCD(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult

        ' New rows are always stored with level "Nível 4" and type "Tecnológica", using this
        ' window's area, reference and names.
        Dim UfcdNeoCriada = New DTOLinhaUFCD(0, 0, CodigoUFCD, DescricaoUFCD, Utils.CDouble(CargaHoraria), _CodigoReferencia, _CodigoArea, _Area, _Referencial,
                                                  "Nível 4", "Nível 4", "Tecnológica", "", False, False, 0, True, New List(Of Int32), DoTipoUC, PontosDeCredito)

        ' The key returned by the service replaces the 0 placeholder. DaUFCD with a blank code
        ' then makes this row the current _dto.
        UfcdNeoCriada._PKUFCD = SUfcd.CreateUFCDManual(UfcdNeoCriada, Utils.ConstroiNomeUtilizadorParaLOGS())
        DaUFCD("", UfcdNeoCriada, DoTipoUC)

        Return ValidationResult.ValidResult
    End Function

    Protected Friend Function EscolheUFCD(CodigoUFCD As String, DoTipoUC As Boolean) As ValidationResult
        ' Reloads only when _dto does not already hold this code in an acceptable area. A row just
        ' created by CriaUFCD matches, so it is kept rather than looked up again.
        If Not VerificaSeDtoEValido(CodigoUFCD) Then
            DaUFCD(CodigoUFCD, Nothing, DoTipoUC)
        End If
        If _dto._PKUFCD = 0 Then
            Return ValidationResult.NotValidResult("UFCD inválida")
        End If

        Return ValidationResult.ValidResult
    End Function

    Protected Friend Function VerificaSeDtoEValido(CodigoUFCD As String) As Boolean
        ' True only when _dto exists, has exactly this code and, if the area is forced, belongs to
        ' this area and reference.
        Return _dto IsNot Nothing AndAlso _dto._CodigoUFCD = CodigoUFCD AndAlso (Not Me.ForcarDaMesmaArea OrElse (_dto._CodigoArea = _CodigoArea AndAlso _dto._CodigoReferencia = _CodigoReferencia))
    End Function


#End Region

End Class

' CRIAÇÂO DE UFCD
''' <summary>
''' View deve mostrar codigo editavel + Campos para introduzir uma nova UFCD.
''' </summary>
Public Class JCriarUFCDProfissionalVM_ModoCriacao : Inherits JCriarUFCDProfissionalVM_Common

    Sub New(ByVal CodigoArea As String, ByVal CodigoReferencia As String, ByVal Area As String, Referencial As String)
        MyBase.New(CodigoArea, CodigoReferencia, Area, Referencial)
        _Titulo = "Criar UFCD"
        _PodeEditar = True
    End Sub

    ''' <summary>
    ''' Creation mode adds the "already exists" checks on top of the base field checks.
    ''' </summary>
    Public Overrides Function DaBadData(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean) As Dictionary(Of String, Boolean)
        Dim BadData = MyBase.DaBadData(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)
        DaBadData_Criacao(BadData, CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)

        Return BadData
    End Function


    Protected Friend Overrides Function DoSave(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult
        Return CriaUFCD(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC, PontosDeCredito)
    End Function

End Class

' ESCOLHER UFCD - PARA FCT
''' <summary>
''' UFCD não passivel de Alterar. só escolha. Por ex.: pra cabimentar na FCT deve encontrar UFCD existente e nao.
''' Dever ir ao encontra a UFCD existente. Portanto: escolher UFCD d eum Plano de efeito Profissional
''' </summary>
Public Class JCriarUFCDProfissionalVM_ModoEscolherParaFCT : Inherits JCriarUFCDProfissionalVM_Common

    Sub New(ByVal CodigoArea As String, ByVal CodigoReferencia As String, ByVal Area As String, Referencial As String, EscolherDaMesmaArea As Boolean)
        MyBase.New(CodigoArea, CodigoReferencia, Area, Referencial)
        _Titulo = "Atribuir UFCD"
        ' Picking mode shows the code as read-only. EscolherDaMesmaArea decides whether only rows
        ' from this window's area and reference are accepted.
        _PodeEditar = False
        _ForcarDaMesmaArea = EscolherDaMesmaArea
    End Sub

    Public Overrides Function DaBadData(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean) As Dictionary(Of String, Boolean)
        Dim BadData = MyBase.DaBadData(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)
        ' Relies on _dto having been loaded by an earlier DaUFCD call from the window. If nothing
        ' was looked up, the pick is reported invalid.
        DaBadData_Escolha(BadData, CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)

        Return BadData
    End Function

    Protected Friend Overrides Function DoSave(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult
        ' Always looks up with DoTipoUC False, whatever the caller passed.
        Return EscolheUFCD(CodigoUFCD, False)
    End Function

End Class

' ESCOLHER ou Criar UFCD PARA CURSOS PERSONALIZADOS
Public Class JCriarUFCDProfissionalVM_ModoCriarEEscolher
    Inherits JCriarUFCDProfissionalVM_Common

    ''' <summary>
    ''' Set during validation and read by DoSave. True means no acceptable existing row was found,
    ''' so saving must create one first.
    ''' </summary>
    Private _CriarUFCD As Boolean

    Sub New(ByVal CodigoArea As String, ByVal CodigoReferencia As String, ByVal Area As String, Referencial As String, TituloJanela As String, EscolherDaMesmaArea As Boolean)
        MyBase.New(CodigoArea, CodigoReferencia, Area, Referencial)
        _Titulo = TituloJanela
        _PodeEditar = True
        _ForcarDaMesmaArea = EscolherDaMesmaArea
        _CriarUFCD = False
    End Sub

    Public Overrides Function DaBadData(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean) As Dictionary(Of String, Boolean)
        Dim BaseBadData = MyBase.DaBadData(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)
        ' Reset on every validation, so a stale decision from an earlier attempt never reaches
        ' DoSave.
        _CriarUFCD = False

        ' codigo inválido ou desc ou carga é sempre crítico
        If BaseBadData.Values.Any(Function(x) x) Then
            Return BaseBadData
        End If

        ' copiado da escolha. Pois se, nao escolher, sera criar a UFCD.
        If Not VerificaSeDtoEValido(CodigoUFCD) Then
            ' Loads the row for this code so the pick check below sees the current code and not an
            ' older lookup.
            DaUFCD(CodigoUFCD, Nothing, DoTipoUC)
        End If

        Dim BadDataEscolha = DaBadData_Escolha(New Dictionary(Of String, Boolean), CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)
        If BadDataEscolha.Values.Any(Function(x) x) Then
            ' se nao existe para escolher, entao verificar se é  possivel criar
            _CriarUFCD = True
            ' A fresh dictionary is used, so the pick error is dropped and only the creation
            ' conflicts are reported to the user.
            Return DaBadData_Criacao(New Dictionary(Of String, Boolean), CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC)

        End If

        Return BadDataEscolha
    End Function

    Protected Friend Overrides Function DoSave(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult

        Dim RsCria = ValidationResult.ValidResult
        If _CriarUFCD Then
            ' Creation makes the new row current, so the EscolheUFCD call below accepts it without
            ' another lookup.
            RsCria = CriaUFCD(CodigoUFCD, DescricaoUFCD, CargaHoraria, DoTipoUC, PontosDeCredito)
        End If

        If RsCria.IsValid = False Then
            Return RsCria
        End If
        Dim RsEscolher = EscolheUFCD(CodigoUFCD, DoTipoUC)
        Return RsEscolher

    End Function

End Class


Public Class JCriarUFCDProfissionalVM_ModoEdicao : Inherits JCriarUFCDProfissionalVM_Common
    Sub New(ByVal CodigoArea As String, ByVal CodigoReferencia As String, ByVal Area As String, Referencial As String, dtoEditar As DTOLinhaUFCD)
        MyBase.New(CodigoArea, CodigoReferencia, Area, Referencial)
        ' Edit mode starts from the row being edited, so DoSave can work without any lookup.
        _Titulo = "Editar UFCD"
        _PodeEditar = True
        _dto = dtoEditar
        _TextoAlerta = "Alerta: confirmar a correta inserção de dados neste quadro, pois qualquer alteração futura terá efeitos retroativos em todos os registos."
    End Sub

    ''' <summary>
    ''' The code is not checked because it is not edited here. Unlike the base checks, the hours
    ''' must be valid for a UC as well.
    ''' </summary>
    Public Overrides Function DaBadData(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean) As Dictionary(Of String, Boolean)

        Dim tipo As String = If(DoTipoUC, "UC", "UFCD")
        Dim BadData = New Dictionary(Of String, Boolean)
        BadData("Descrição " + tipo + " inválida") = String.IsNullOrWhiteSpace(DescricaoUFCD)
        BadData("Carga Horária inválida") = String.IsNullOrWhiteSpace(CargaHoraria) OrElse Utils.CDouble(CargaHoraria) = 0
        Return BadData
    End Function


    Protected Friend Overrides Function DoSave(CodigoUFCD As String, DescricaoUFCD As String, CargaHoraria As String, DoTipoUC As Boolean, PontosDeCredito As Double) As ValidationResult
        ' foi idealizado que não há Codigo quando está editavel. Aqui nao usa-se o parametro CodigoUFCD.
        If _dto Is Nothing OrElse _dto._PKUFCD = 0 Then
            Return ValidationResult.NotValidResult("UFCD inválida")
        End If

        ' Updates only description, hours and credit points, by primary key. Code, area and
        ' reference stay unchanged.
        SUfcd.UpdateUFCDManual(_dto._PKUFCD, DescricaoUFCD, Utils.CDouble(CargaHoraria), PontosDeCredito, Utils.ConstroiNomeUtilizadorParaLOGS())

        ' _dto is updated in place after the stored update, so OnSave receives the edited values.
        _dto._UFCD = DescricaoUFCD
        _dto._CargaHorariaUnidade = Utils.CDouble(CargaHoraria)
        _dto._PontosCredito = PontosDeCredito

        Return ValidationResult.ValidResult
    End Function
End Class

End Namespace
