Imports InovarMais.Core.Extensions.Data
Imports System.Runtime.CompilerServices

Namespace InovarMais.Core.Web

    ''' <summary>The program's settings (the start's App.config).</summary>
    Public Module Definicoes
        ''' <summary>Whether the school is one of a singular case, named in the setting "CasosSingulares" (comma-separated).</summary>
        Public Function CasoSingular(nome As String) As Boolean
            Dim casos = If(System.Configuration.ConfigurationManager.AppSettings("CasosSingulares"), "")
            Return casos.Split(","c).Any(Function(c) String.Equals(c.Trim(), nome, StringComparison.OrdinalIgnoreCase))
        End Function
    End Module

    Partial Public Class Utilizador
        ''' <summary>A coordinator of the professional courses.</summary>
        Public Function E_CoordenadorProfissinal() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_CoordenadorProfissional)
        End Function
    End Class

End Namespace

Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Module General
        ''' <summary>A table of the given columns: name, type, name, type, ...</summary>
        Public Function BuildDataTable(ParamArray colunas As Object()) As DataTable
            Dim dt As New DataTable
            For i = 0 To colunas.Length - 2 Step 2
                dt.Columns.Add(CStr(colunas(i)), DirectCast(colunas(i + 1), Type))
            Next
            Return dt
        End Function
    End Module

    Partial Public Module DataGridViewExtensions
        ''' <summary>Takes the row out of its grid.</summary>
        <Extension()>
        Public Sub Remove(linha As System.Windows.Forms.DataGridViewRow)
            linha.DataGridView?.Rows.Remove(linha)
        End Sub

        ''' <summary>The Tag of the current row.</summary>
        <Extension()>
        Public Function CurrentTag(Of T)(dg As System.Windows.Forms.DataGridView) As T
            Return CurrentTag(Of T)(dg, -1)
        End Function
    End Module

    ''' <summary>Helpers of the screens' tables and grids, called by the class's name.</summary>
    Public Class UiExtensions
        ''' <summary>Removes every row.</summary>
        Public Shared Sub Clear(dg As System.Windows.Forms.DataGridView)
            DataGridViewExtensions.Clear(dg)
        End Sub

        Public Shared Function LastRow(dg As System.Windows.Forms.DataGridView) As System.Windows.Forms.DataGridViewRow
            Return DataGridViewExtensions.LastRow(dg)
        End Function

        ''' <summary>Gives the table the Key (number) and Value (text) columns that combos bind to.</summary>
        Public Shared Sub SetStructure(dt As DataTable)
            dt.SetStructure()
        End Sub

        ''' <summary>The image column shows the edit icon.</summary>
        Public Shared Sub SetBtEditTemplate(coluna As Gizmox.WebGUI.Forms.DataGridViewImageColumn)
            coluna.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.EditGrid)
        End Sub
    End Class

End Namespace
