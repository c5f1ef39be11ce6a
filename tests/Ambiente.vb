<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module Ambiente
    ''' <summary>
    ''' The GDI+ objects (fonts, graphics) that await finalization are finalized before the runtime shuts down, not
    ''' while it does.
    ''' </summary>
    Sub New()
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                            GC.Collect()
                                                            GC.WaitForPendingFinalizers()
                                                        End Sub
    End Sub

    ''' <summary>A new temporary database and the school; what the previous test left open is closed.</summary>
    Public Sub Novo()
        FechaTudo()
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

Public Module Procurar
    ''' <summary>The first control of type T inside c (depth first) that satisfies the condition.</summary>
    Public Function Procura(Of T As System.Windows.Forms.Control)(c As System.Windows.Forms.Control, Optional condicao As Func(Of T, Boolean) = Nothing) As T
        For Each filho As System.Windows.Forms.Control In c.Controls
            If TypeOf filho Is T AndAlso (condicao Is Nothing OrElse condicao(DirectCast(filho, T))) Then Return DirectCast(filho, T)
            Dim r = Procura(filho, condicao)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function

    Public Function Botao(c As System.Windows.Forms.Control, texto As String) As System.Windows.Forms.Button
        Return Procura(Of System.Windows.Forms.Button)(c, Function(b) b.Text = texto)
    End Function

    ''' <summary>The last open message box, pressed with the answer given (Yes by default); its text is returned.</summary>
    Public Function Responde(Optional resposta As Gizmox.WebGUI.Forms.DialogResult = Gizmox.WebGUI.Forms.DialogResult.Yes) As String
        Dim caixa = System.Windows.Forms.Application.OpenForms.OfType(Of Gizmox.WebGUI.Forms.MessageBoxForm)().Last()
        caixa.Press(resposta)
        Return caixa.Message
    End Function

    ''' <summary>Brings the course screen's tab with this text to the front.</summary>
    Public Sub Separador(ecra As EnsinoBasico.MenuCursos, texto As String)
        ecra.tabSeparadores.SelectedTab = ecra.tabSeparadores.TabPages.Cast(Of System.Windows.Forms.TabPage).Single(Function(p) p.Text = texto)
        System.Windows.Forms.Application.DoEvents()
    End Sub
End Module
