Imports InovarMais.Core.Bus
Imports InovarServices.EnsinoBasico

''' <summary>
''' "+ Nova Categoria" of the "Apoios" tab: the name of a new category of difficulties of the subject (idDisciplina) of the
''' course (idCurso) in the session's school year. The tab is told of it by Msg.CriarNovaCategoriaDificuldade.
''' </summary>
Public Class JInserirCategoriaDificuldade
    Inherits InovarMais.Core.Web.FormBase

    Public Property idCurso As Integer
    Public Property idDisciplina As Integer

    Friend WithEvents txtCategoria As New Gizmox.WebGUI.Forms.TextBox With {.Name = "txtCategoria", .Location = New Point(12, 34), .Size = New Size(360, 22), .MaxLength = 200}
    Friend WithEvents btnSave As New Gizmox.WebGUI.Forms.Button With {.Name = "btnSave", .Text = "G", .Location = New Point(349, 64), .Size = New Size(23, 25)}
    Private ReadOnly lblCategoria As New Gizmox.WebGUI.Forms.Label With {.Text = "Categoria", .Location = New Point(12, 12), .AutoSize = True}

    Public Sub New()
        Text = "Nova categoria de dificuldades"
        ClientSize = New Size(384, 100)
        Controls.Add(lblCategoria)
        Controls.Add(txtCategoria)
        Controls.Add(btnSave)
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim nome = Trim(txtCategoria.Text)
        If nome = "" Then
            MyMsg.W("Existem registos em branco.")
            Return
        End If
        Dim sessao = SessionHelper.GetFromSession()
        Dim id = New ApoiosService().CriaCategoria(idCurso, idDisciplina, sessao.AnoLectivo.Inteiro, nome, sessao.User.Nome, General.GetCallerIP(Me))
        If id = 0 Then
            MyMsg.W("Já existe uma categoria com esta designação.")
            Return
        End If
        Bus.Publish(New Msg.CriarNovaCategoriaDificuldade(SessionId, id, nome))
        Close()
    End Sub
End Class
