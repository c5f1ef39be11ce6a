Imports System.Runtime.CompilerServices
Imports SWF = System.Windows.Forms

Namespace InovarMais.Core.Web.Extensions.UI

    Partial Public Module General
        ''' <summary>The address of the machine the user works on (this program runs on it): its first IPv4 address.</summary>
        <Extension()>
        Public Function GetCallerIP(c As SWF.Control) As String
            Dim ip = Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces().Where(Function(n) n.OperationalStatus = Net.NetworkInformation.OperationalStatus.Up) _
                .SelectMany(Function(n) n.GetIPProperties().UnicastAddresses).Select(Function(u) u.Address) _
                .FirstOrDefault(Function(a) a.AddressFamily = Net.Sockets.AddressFamily.InterNetwork AndAlso Not Net.IPAddress.IsLoopback(a))
            Return If(ip, Net.IPAddress.Loopback).ToString()
        End Function
    End Module

End Namespace

Namespace InovarMais.Core.Web.Style
    Public Module StyleExtensions
        ''' <summary>Applies the control's skin (Styler.ForceApply).</summary>
        <Extension()>
        Public Sub ForceApply(c As SWF.Control)
            Styler.ForceApply(c)
        End Sub
    End Module
End Namespace
