Imports System.Runtime.CompilerServices

Namespace InovarMais.Core.Web

    ''' <summary>Lenient conversions of what screens hold (empty or not a number is 0), input rules and log names.</summary>
    Public Module Utils
        Public Function CDouble(valor As Object) As Double
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return 0
            Dim d As Double
            Dim texto = CStr(valor).Trim()
            If Double.TryParse(texto, Globalization.NumberStyles.Any, Globalization.CultureInfo.CurrentCulture, d) Then Return d
            If Double.TryParse(texto.Replace(",", "."), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, d) Then Return d
            Return 0
        End Function

        Public Function CInteger(valor As Object) As Integer
            Return CInt(Math.Round(CDouble(valor)))
        End Function

        Public Function CString(valor As Object) As String
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return ""
            Return CStr(valor)
        End Function

        Public Function CBoolean(valor As Object) As Boolean
            If valor Is Nothing OrElse TypeOf valor Is DBNull Then Return False
            Dim b As Boolean
            If Boolean.TryParse(CStr(valor), b) Then Return b
            Return CDouble(valor) <> 0
        End Function

        ''' <summary>Digits only (at least one).</summary>
        Public Function PositiveInteger() As Gizmox.WebGUI.Forms.TextBoxValidation
            Return New Gizmox.WebGUI.Forms.TextBoxValidation("^[0-9]*$")
        End Function

        ''' <summary>A number with decimals (comma or point), or nothing.</summary>
        Public Function PositiveDecimalVazio() As Gizmox.WebGUI.Forms.TextBoxValidation
            Return New Gizmox.WebGUI.Forms.TextBoxValidation("^[0-9]*([.,][0-9]*)?$")
        End Function

        ''' <summary>Shows, in one warning, the messages (the keys) of the checks that failed; true when one did.</summary>
        Public Function BadDataOn(verificacoes As Dictionary(Of String, Boolean)) As Boolean
            Dim erros = verificacoes.Where(Function(v) v.Value).Select(Function(v) v.Key).ToList()
            If erros.Count = 0 Then Return False
            MyMsg.W(String.Join(Environment.NewLine, erros))
            Return True
        End Function

        ''' <summary>Digits only, or nothing.</summary>
        Public Function PositiveIntegerComVazios() As Gizmox.WebGUI.Forms.TextBoxValidation
            Return New Gizmox.WebGUI.Forms.TextBoxValidation("^[0-9]*$")
        End Function

        ''' <summary>The signed-in user's name as the logs record it, with the machine he works from.</summary>
        Public Function ConstroiNomeUtilizadorParaLOGS(Optional ip As String = Nothing) As String
            Dim u = SessionHelper.GetFromSession().User
            Return u.Nome & " (" & u.Username & ") @ " & If(ip, Extensions.UI.General.CallerIP())
        End Function
    End Module

End Namespace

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
        ''' <summary>The address of the machine the user works from (this desktop program runs on it).</summary>
        <Extension()>
        Public Function GetCallerIP(c As System.Windows.Forms.Control) As String
            Return CallerIP()
        End Function

        Friend Function CallerIP() As String
            Try
                Dim ip = Net.Dns.GetHostAddresses(Net.Dns.GetHostName()).FirstOrDefault(Function(a) a.AddressFamily = Net.Sockets.AddressFamily.InterNetwork)
                If ip IsNot Nothing Then Return ip.ToString()
            Catch ex As Net.Sockets.SocketException
            End Try
            Return Net.IPAddress.Loopback.ToString()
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

    ''' <summary>Helpers of the screens' tables and grids.</summary>
    Public Module UiExtensions
        ''' <summary>Gives the table the Key (number) and Value (text) columns that combos bind to.</summary>
        <Extension()>
        Public Sub SetStructure(dt As DataTable)
            SetStructure(Of Integer, String)(dt)
        End Sub

        <Extension()>
        Public Sub SetStructure(Of TChave, TValor)(dt As DataTable)
            dt.Columns.Add("Key", GetType(TChave))
            dt.Columns.Add("Value", GetType(TValor))
        End Sub

        ''' <summary>A table of the given columns: name, type, name, type, ...</summary>
        Public Function BuildDataTable(ParamArray colunas As Object()) As DataTable
            Dim dt As New DataTable
            For i = 0 To colunas.Length - 2 Step 2
                dt.Columns.Add(CStr(colunas(i)), DirectCast(colunas(i + 1), Type))
            Next
            Return dt
        End Function

        ''' <summary>The image column shows the edit icon.</summary>
        Public Sub SetBtEditTemplate(coluna As Gizmox.WebGUI.Forms.DataGridViewImageColumn)
            coluna.Image = InovarAlunos.EmbeddedResources.MyResources.GetIcon(InovarAlunos.EmbeddedResources.MyResourcesIcons.EditGrid)
        End Sub
    End Module

End Namespace
