''' <summary>The main window: hosts the module's course screen.</summary>
Public Class JanelaPrincipal
    Inherits Gizmox.WebGUI.Forms.Form

    Public Sub New()
        Dim sh = InovarMais.Core.Web.SessionHelper.GetFromSession()
        Text = EnsinoBasico.MenuCursos.MENU_NAME & " - " & sh.AnoLectivo.Texto & " - " & sh.User.Nome
        Size = New System.Drawing.Size(1280, 720)
        Controls.Add(New EnsinoBasico.MenuCursos With {.Dock = System.Windows.Forms.DockStyle.Fill})
    End Sub
End Class
