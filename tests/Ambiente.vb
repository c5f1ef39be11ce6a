<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ambiente
    ''' <summary>A new temporary database and the school.</summary>
    Public Sub Novo()
        BaseDados.Caminho = IO.Path.Combine(IO.Path.GetTempPath(), "inovar-teste-" & Guid.NewGuid().ToString("N") & ".db")
        ApplicationHelper.Inicia(1)
    End Sub

    ''' <summary>Starts the session (school year 2026/2027) of a user with the given profiles.</summary>
    Public Sub Sessao(Optional perfis As String = "Administrador", Optional utilizador As String = "admin")
        SessionHelper.Inicia(utilizador, perfis.Split(","c), 2026, 2026)
    End Sub

    Public Sub Sql(texto As String, ParamArray valores As Object())
        BaseDados.Executa(texto, valores)
    End Sub

    ''' <summary>Enrols n new students in a class.</summary>
    Public Sub Matricula(idTurma As Integer, n As Integer)
        For i = 1 To n
            Dim idAluno = BaseDados.Insere("INSERT INTO Aluno (Nome) VALUES (@p0)", "Aluno " & i)
            Sql("INSERT INTO Matricula (FK_Aluno, FK_Turma) VALUES (@p0, @p1)", idAluno, idTurma)
        Next
    End Sub

    ''' <summary>Shows a control on a form, so that its Load runs.</summary>
    Public Function Mostra(Of T As System.Windows.Forms.Control)(c As T) As T
        Dim f As New System.Windows.Forms.Form With {.Size = New System.Drawing.Size(1200, 700)}
        c.Dock = System.Windows.Forms.DockStyle.Fill
        f.Controls.Add(c)
        f.Show()
        System.Windows.Forms.Application.DoEvents()
        Return c
    End Function
End Module
