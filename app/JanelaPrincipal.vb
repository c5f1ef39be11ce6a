''' <summary>The main window: hosts the module's course screen, and opens the professional courses' planning.</summary>
Public Class JanelaPrincipal
    Inherits Gizmox.WebGUI.Forms.Form

    Public Const PLANIFICACAO_PROFISSIONAL As String = "Planificação dos cursos profissionais"

    Public Sub New()
        Dim sh = InovarMais.Core.Web.SessionHelper.GetFromSession()
        Text = EnsinoBasico.MenuCursos.MENU_NAME & " - " & sh.AnoLectivo.Texto & " - " & sh.User.Nome
        Size = New System.Drawing.Size(1280, 720)
        ' As the toolkit's screens fill the browser window, the main window fills the screen.
        WindowState = System.Windows.Forms.FormWindowState.Maximized
        Controls.Add(New EnsinoBasico.MenuCursos With {.Dock = System.Windows.Forms.DockStyle.Fill})
        Dim menu As New System.Windows.Forms.MenuStrip
        menu.Items.Add(PLANIFICACAO_PROFISSIONAL, Nothing, Sub() AbrePlanificacaoCursoProfissional())
        Controls.Add(menu)
        MainMenuStrip = menu
    End Sub

    ''' <summary>The professional courses' planning in its own window, for the session's professional school year.</summary>
    Public Shared Function AbrePlanificacaoCursoProfissional() As Gizmox.WebGUI.Forms.Form
        Dim ano = InovarMais.Core.Web.SessionHelper.GetFromSession().AnoLectivoProfissional
        Dim ecra As New EnsinoBasico.MenuPlanificacaoCursoProfissional With {.Dock = System.Windows.Forms.DockStyle.Fill}
        Dim janela As New Gizmox.WebGUI.Forms.Form With {.Text = PLANIFICACAO_PROFISSIONAL & " - " & ano.AnoLectivoTexto, .Size = New System.Drawing.Size(1280, 720)}
        janela.Controls.Add(ecra)
        ecra.PopulateForm(ano.AnoLectivoInteiro, ano.AnoLectivoTexto)
        janela.Show()
        Return janela
    End Function
End Class
