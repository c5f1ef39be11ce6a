Namespace InovarMais.Core.Extensions.Data

    Public Module DataTableEstrutura
        ''' <summary>Gives an empty table the columns Key (a number) and Value (its text).</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetStructure(tabela As DataTable)
            tabela.SetStructure(Of Integer, String)()
        End Sub

        ''' <summary>Gives an empty table the columns Key and Value of these types.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Sub SetStructure(Of TChave, TValor)(tabela As DataTable)
            tabela.Columns.Add("Key", GetType(TChave))
            tabela.Columns.Add("Value", GetType(TValor))
        End Sub
    End Module

End Namespace
