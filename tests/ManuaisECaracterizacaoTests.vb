Imports EnsinoBasico

Public Class ManuaisECaracterizacaoTests

    Private Function Linhas(dg As System.Windows.Forms.DataGridView) As List(Of String)
        Return dg.Rows.Cast(Of System.Windows.Forms.DataGridViewRow).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
    End Function

    Private Function AbreCaracterizacao() As System.Windows.Forms.Control
        Dim ecra = Mostra(New MenuCursos())
        Separador(ecra, "Caracterização Turma")
        Return Procura(Of GUICaracterizacao.ListarLinhasConfiguracao)(ecra)
    End Function

    <Fact>
    Public Sub CaracterizacaoTurma_LinhasAdicionadasEditadasERemovidasFicamGravadas()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 5, 'Ciências', 'DL 55 - Ciências')")
        Sessao()
        Dim lista = AbreCaracterizacao()
        Dim dg = Procura(Of System.Windows.Forms.DataGridView)(lista)
        For Each texto In {"Alunos com NEE", "Alunos repetentes", "Alunos transferidos"}
            Botao(lista, "Adicionar").PerformClick()
            dg.Rows(dg.Rows.Count - 1).Cells(1).Value = texto
        Next
        Botao(lista, "Gravar").PerformClick()
        dg.Rows(0).Cells(1).Value = "Alunos com necessidades específicas"
        dg.CurrentCell = dg.Rows(1).Cells(1)
        Botao(lista, "Remover").PerformClick()
        dg.CurrentCell = dg.Rows(1).Cells(1)
        Botao(lista, "Subir").PerformClick()
        Botao(lista, "Gravar").PerformClick()

        Dim depois = Procura(Of System.Windows.Forms.DataGridView)(AbreCaracterizacao())
        Assert.Equal({"Alunos transferidos", "Alunos com necessidades específicas"}, Linhas(depois))
    End Sub

    <Fact>
    Public Sub CaracterizacaoTurma_RecusaLinhasEmBranco()
        Ambiente.Novo()
        Sql("INSERT INTO Curso (PK_Curso, FK_Escola, FK_NivelEnsino, Nome, DecretoLei) VALUES (1, 1, 5, 'Ciências', 'DL 55 - Ciências')")
        Sessao()
        Dim lista = AbreCaracterizacao()
        Botao(lista, "Adicionar").PerformClick()
        Botao(lista, "Gravar").PerformClick()
        Assert.Equal("Existem registos em branco.", Responde(Gizmox.WebGUI.Forms.DialogResult.OK))
        Assert.Empty(Linhas(Procura(Of System.Windows.Forms.DataGridView)(AbreCaracterizacao())))
    End Sub

End Class
