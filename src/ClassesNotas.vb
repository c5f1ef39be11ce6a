''' <summary>A class of grades of the statistics charts: its interval, number, whether positive, its grades and kind of success.</summary>
Public Class ClassesNotas
    Public Enum TipoSucesso
        Insucesso
        Sucesso
        SucessoQualidade
    End Enum

    Public ReadOnly Property Intervalo As String
    Public ReadOnly Property Numero As Integer
    Public ReadOnly Property Positiva As Boolean
    Public ReadOnly Property Notas As String
    Public ReadOnly Property Sucesso As TipoSucesso

    Public Sub New(intervalo As String, numero As Integer, positiva As Boolean, notas As String, sucesso As TipoSucesso)
        Me.Intervalo = intervalo : Me.Numero = numero : Me.Positiva = positiva : Me.Notas = notas : Me.Sucesso = sucesso
    End Sub

    Public Shared Function TipoSucessoFrom(tipo As InovarServices.DALDTOs.ConfiguracaoGraficosTipoSucesso) As TipoSucesso
        Return CType([Enum].Parse(GetType(TipoSucesso), tipo.ToString()), TipoSucesso)
    End Function
End Class
