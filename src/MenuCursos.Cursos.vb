Imports InovarServices.AcessoMenusAlunos

' The course screen creates and edits courses (JInsereCurso): "Novo curso" (who may create) and "Editar curso"
' (who may edit) above the course grid; a course saved there refreshes the grid.
Partial Class MenuCursos
    Implements InovarMais.Core.Bus.IHandle(Of Msg.AlteracoesNosCursos)

    Friend WithEvents btNovoCurso As New Gizmox.WebGUI.Forms.Button With {.Text = "Novo curso", .Name = "btNovoCurso", .Width = 110, .Dock = DockStyle.Left}
    Friend WithEvents btEditarCurso As New Gizmox.WebGUI.Forms.Button With {.Text = "Editar curso", .Name = "btEditarCurso", .Width = 110, .Dock = DockStyle.Left}

    Private Sub CriaBotoesCursos()
        Dim barra As New Gizmox.WebGUI.Forms.Panel With {.Dock = DockStyle.Top, .Height = 30, .Padding = New Padding(2)}
        barra.Controls.Add(btEditarCurso)
        barra.Controls.Add(btNovoCurso)
        Controls.Add(barra)
        Bus.Register(Of Msg.AlteracoesNosCursos)(Me)
    End Sub

    Private Sub MostraBotoesCursos(sender As Object, e As EventArgs) Handles MyBase.Load
        If IsInDesignMode Then Return
        Dim direitos = AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(MENU_NAME, NOME_DESCRITIVO)
        btNovoCurso.Visible = direitos.PCriar
        btEditarCurso.Visible = direitos.PEditar
    End Sub

    Private Sub btNovoCurso_Click(sender As Object, e As EventArgs) Handles btNovoCurso.Click
        Dim j As New JInsereCurso
        j.PopulateForm(0, 0, "", 0)
        j.ShowDialog()
    End Sub

    ''' <summary>A regular course is edited by its own name; a professional offer by the class of the professional school year (else its first).</summary>
    Private Sub btEditarCurso_Click(sender As Object, e As EventArgs) Handles btEditarCurso.Click
        Dim c = vm.GetCurso(dgCursos)
        If c Is Nothing Then Return
        Dim j As New JInsereCurso
        If c.IsRegular Then
            j.PopulateForm(c.CursoId, c.NivelEnsinoId, (New InovarServices.EnsinoBasico.CurriculosService).DaCurso(c.CursoId).Nome, 0)
        Else
            Dim anoProf = SessionHelper.GetFromSession().AnoLectivoProfissional.AnoLectivoTexto
            Dim turma = If(c.AnoLetivo2 = anoProf, c.Turma2Id, If(c.AnoLetivo3 = anoProf, c.Turma3Id, c.Turma1Id))
            j.PopulateForm(c.CursoId, c.NivelEnsinoId, c.Nome, turma)
        End If
        j.ShowDialog()
    End Sub

    Public ReadOnly Property Identity As String Implements InovarMais.Core.Bus.IHandle(Of Msg.AlteracoesNosCursos).Identity
        Get
            Return SessionId
        End Get
    End Property

    ''' <summary>A course was created or changed: the grid is filled again.</summary>
    Public Sub React(message As Msg.AlteracoesNosCursos) Implements InovarMais.Core.Bus.IHandle(Of Msg.AlteracoesNosCursos).React
        If Not IsDisposed Then PopulateForm()
    End Sub
End Class
