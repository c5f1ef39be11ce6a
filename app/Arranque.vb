Imports System.Configuration
Imports InovarMais.Core.Web

''' <summary>
''' Sub Main: settings, database (created from the schema when new), school, session, main window.
''' </summary>
Module Arranque
    Sub Main()
        ' The program is Portuguese: dates are typed dd-mm-aaaa and decimals with a comma.
        System.Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-PT")
        Dim cfg = ConfigurationManager.AppSettings
        Dim caminho = cfg("BaseDados")
        If Not IO.Path.IsPathRooted(caminho) Then caminho = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, caminho)
        InovarDal.BaseDados.Caminho = caminho
        ApplicationHelper.Inicia(CInt(cfg("Escola")))
        SessionHelper.Inicia(cfg("Utilizador"), cfg("Perfis").Split(","c), CInt(cfg("AnoLectivo")), CInt(cfg("AnoLectivoProfissional")))

        System.Windows.Forms.Application.EnableVisualStyles()
        System.Windows.Forms.Application.Run(New JanelaPrincipal())
    End Sub
End Module
