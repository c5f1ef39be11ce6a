Imports InovarDal

Namespace InovarServices

    ''' <summary>
    ''' The school's performance levels (níveis de desempenho) of the competences criteria: each names the grades (0 to
    ''' 20, from Inicio to Fim) it stands for, and whether it is a pass.
    ''' </summary>
    Public Class NiveisDesempenhoService

        Public Class NivelDesempenho
            Public Property Id As Integer
            Public Property Nivel As String = ""
            ''' <summary>The grades the level stands for; Fim below Inicio: none chosen yet.</summary>
            Public Property Inicio As Integer
            Public Property Fim As Integer = -1
            Public Property Positivo As Boolean

            ''' <summary>The grades as shown: "[10-13]" (nothing when none were chosen).</summary>
            Public Function Valores() As String
                Return If(Fim < Inicio, "", "[" & Inicio & "-" & Fim & "]")
            End Function
        End Class

        Private Shared Function Escola() As Integer
            Return InovarMais.Core.Web.ApplicationHelper.GetFromApplication().Escola.ID
        End Function

        Public Shared Function [Get]() As List(Of NivelDesempenho)
            Return BaseDados.Consulta("SELECT PK_NivelDesempenho, Nivel, Inicio, Fim, Positivo FROM NivelDesempenho WHERE FK_Escola = @p0 ORDER BY Ordem, PK_NivelDesempenho", Escola()).
                Rows.Cast(Of DataRow).Select(Function(r) New NivelDesempenho With {
                    .Id = CInt(r(0)), .Nivel = CStr(r(1)), .Inicio = CInt(r(2)), .Fim = CInt(r(3)), .Positivo = CBool(r(4))}).ToList()
        End Function

        ''' <summary>The school's levels become these, in this order: the levels left out are removed.</summary>
        Public Shared Sub Save(niveis As List(Of NivelDesempenho))
            Dim escola = NiveisDesempenhoService.Escola()
            Dim manter = niveis.Where(Function(x) x.Id <> 0).Select(Function(x) x.Id).ToList()
            For Each id In [Get]().Select(Function(x) x.Id).Where(Function(x) Not manter.Contains(x))
                BaseDados.Executa("DELETE FROM NivelDesempenho WHERE PK_NivelDesempenho = @p0", id)
            Next
            For ordem = 0 To niveis.Count - 1
                Dim n = niveis(ordem)
                If n.Id = 0 Then
                    n.Id = BaseDados.Insere("INSERT INTO NivelDesempenho (FK_Escola, Nivel, Inicio, Fim, Positivo, Ordem) VALUES (@p0, @p1, @p2, @p3, @p4, @p5)",
                                            escola, If(n.Nivel, ""), n.Inicio, n.Fim, n.Positivo, ordem)
                Else
                    BaseDados.Executa("UPDATE NivelDesempenho SET Nivel = @p1, Inicio = @p2, Fim = @p3, Positivo = @p4, Ordem = @p5 WHERE PK_NivelDesempenho = @p0",
                                      n.Id, If(n.Nivel, ""), n.Inicio, n.Fim, n.Positivo, ordem)
                End If
            Next
        End Sub

    End Class

End Namespace
