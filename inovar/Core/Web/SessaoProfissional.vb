Imports InovarDal
Imports InovarServices.AcessoMenusAlunos

Namespace InovarMais.Core.Web

    Partial Public Class MyMsg
        Public Shared Sub YN(texto As String, titulo As String, sim As Action, nao As Action)
            Pergunta(texto, titulo, sim, nao)
        End Sub
    End Class

    Partial Public Class Utilizador
        ''' <summary>A user with the read-only profile.</summary>
        Public Function E_Consulta() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Consulta)
        End Function

        Public Function E_Contabilidade() As Boolean
            Return Pode(InovarServices.AcessoMenusAlunos.Perfis.Perfil_Contabilidade)
        End Function

        ''' <summary>A professional course director who directs the course of this class in the class's school year.</summary>
        Public Function E_DirectorCursoProfissional(idTurma As Integer) As Boolean
            Return E_DirectorCursoProfissional(False) AndAlso New InovarProfissionalDAL.DAL.TurmaService().VerificaDirectorCursoDaTurma(idTurma, IDProfessor, True)
        End Function
    End Class

    ''' <summary>What the user last chose on the screens, for the reports that other modules print.</summary>
    Partial Public Class SessionReport
        Public Property FK_Disciplina As Integer
        Public Property FK_MatrizCurricular As Integer
        Public Property Reporting_Nome_Disciplina As String
    End Class

    Partial Public Class SessionHelper
        Public Property Report As New SessionReport
    End Class

    ''' <summary>The school as the professional subsystem knows it.</summary>
    Public Class EscolaProfissional
        Public Property CodigoMISI As String
    End Class

    Partial Public Class ApplicationHelper
        Public ReadOnly Property Escola_Profissional As EscolaProfissional
            Get
                Return New EscolaProfissional With {.CodigoMISI = Config_profissional.CodigoMISI}
            End Get
        End Property
    End Class

End Namespace

Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Module General
        Private ReadOnly _ip As New Lazy(Of String)(
            Function()
                Try
                    Dim a = System.Net.Dns.GetHostAddresses(System.Net.Dns.GetHostName()).FirstOrDefault(Function(x) x.AddressFamily = System.Net.Sockets.AddressFamily.InterNetwork)
                    Return If(a Is Nothing, "127.0.0.1", a.ToString())
                Catch ex As System.Net.Sockets.SocketException
                    Return "127.0.0.1"
                End Try
            End Function)

        ''' <summary>
        ''' The address of the user's machine (the program runs on it). The screens ask it of themselves, passing
        ''' themselves again as origem or not.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function GetCallerIP(c As System.Windows.Forms.Control, Optional origem As Object = Nothing) As String
            Return _ip.Value
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Extensions.Collections

    Partial Public Module EnumerableExtensions
        ''' <summary>Whether the list has any item (that passes the test).</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function HasItems(Of T)(lista As IEnumerable(Of T), Optional teste As Func(Of T, Boolean) = Nothing) As Boolean
            Return lista IsNot Nothing AndAlso If(teste Is Nothing, lista.Any(), lista.Any(teste))
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Web

    ''' <summary>Fills lists from tables.</summary>
    Partial Public Class Gui
        ''' <summary>A combo's items: the table's rows, showing one column and valued by another.</summary>
        Public Shared Sub FillCombo(combo As System.Windows.Forms.ListControl, tabela As DataTable, texto As String, valor As String)
            combo.DataSource = Nothing
            combo.DisplayMember = texto
            combo.ValueMember = valor
            combo.DataSource = tabela
        End Sub

        Public Shared Sub FillCombo(coluna As Gizmox.WebGUI.Forms.DataGridViewComboBoxColumn, tabela As DataTable, texto As String, valor As String)
            coluna.DisplayMember = texto
            coluna.ValueMember = valor
            coluna.DataSource = tabela
        End Sub
    End Class

End Namespace

Namespace InovarMais.Core.Extensions.Data

    Public Module DataTableOrdenacao
        ''' <summary>The table's rows sorted by a column.</summary>
        <System.Runtime.CompilerServices.Extension()>
        Public Function Sort(tabela As DataTable, coluna As String, ascendente As Boolean) As DataView
            Return New DataView(tabela, "", coluna & If(ascendente, " ASC", " DESC"), DataViewRowState.CurrentRows)
        End Function
    End Module

End Namespace
