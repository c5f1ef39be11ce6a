' Contract for a view model that looks up, checks and saves DTOLinhaUFCD entries, and exposes the
' window's state as read-only properties.
Imports System.ComponentModel
Imports InovarProfissionalDAL.DALDTOs
Imports InovarServices

Namespace ViewModels
' Interface para a ViewModel de janela de criar/editar UFCDs (profissional)
Public Interface IJCriarUFCDProfissionalVM
  Property OnSave As Action(Of DTOLinhaUFCD)
  Function DaUFCD(ByVal CodigoUFCD As String, ByVal dtoJaEscolhido As DTOLinhaUFCD, ByVal DoTipoUC As Boolean) As DTOLinhaUFCD
  ''' <summary>
  ''' Returns a map of boolean flags keyed by string, taking the same raw text fields that Save
  ''' takes.
  ''' </summary>
  Function DaBadData(ByVal CodigoUFCD As String, ByVal DescricaoUFCD As String, ByVal CargaHoraria As String,
                     ByVal DoTipoUC As Boolean) As Dictionary(Of String, Boolean)
  ''' <summary>
  ''' CargaHoraria arrives as raw text, while PontosDeCredito is already a Double.
  ''' </summary>
  Function Save(ByVal CodigoUFCD As String, ByVal DescricaoUFCD As String, ByVal CargaHoraria As String,
                ByVal DoTipoUC As Boolean, ByVal PontosDeCredito As Double) As ValidationResult
  ReadOnly Property TextoAlerta As String
  ReadOnly Property ForcarDaMesmaArea As Boolean
  ReadOnly Property PodeEditar As Boolean
  ReadOnly Property TituloJanela As String

End Interface
End Namespace
