''' <summary>Puts a print bar with these reports' buttons into a panel.</summary>
Public NotInheritable Class BarraImpressoesHelper

    Public Shared Sub BuildBarraImpressoes(painel As Panel, relatorios As IAmReportButton())
        Dim barra = painel.Controls.OfType(Of BarraImpressoesBasico).FirstOrDefault()
        If barra Is Nothing Then
            barra = New BarraImpressoesBasico With {.Dock = DockStyle.Fill}
            painel.Controls.Add(barra)
        End If
        barra.MostraRelatorios(relatorios)
    End Sub

End Class
