' A dialog for choosing which subjects a student sits a 12th-year exam in, with an option to
' ignore exams altogether. PopulateForm must run before the form is shown. It fills the grid from
' the caller's list, keeps each item in its row's Tag and loads the stored IgnorarExames flag. The
' OK handler writes the ticks back into those same items and checks the choice. It then saves the
' flag and the exams, recalculates the student's marks and hands the list to the refresh callback.
' The dirty-warning helper is wired to the OK button on Load.
Imports InovarDal.DALENSINOBASICO
Imports InovarDal.DALIDENT
Imports InovarServices.EnsinoSecundario
Imports Gizmox.WebGUI.Forms
Imports InovarMais.Core.Web.Extensions.UI
Public Class JConfigExame9128
    Inherits InovarMais.Core.Web.FormBase

    Dim sSecundario As New SecundarioService
    Dim dirtyWarning As New WarningOnDirty
    ''' <summary>
    ''' Set by PopulateForm and read later by btnOK_Click to save the flag and to find the
    ''' enrolment.
    ''' </summary>
    Dim idAluno, idHab As Integer
    Dim actionRefresh As Action(Of List(Of HabilitacoesSecundarioNota))

    ''' <summary>
    ''' Set only when the main class is from 2023 or later, otherwise it stays 0 and GuardaExames
    ''' receives 0.
    ''' </summary>
    Dim anoLetivo As Integer

    Sub PopulateForm(ByVal lista As List(Of HabilitacoesSecundarioNota), pkCurso As Integer, pkAluno As Integer, pkHabilitacoes As Integer, actRefresh As Action(Of List(Of HabilitacoesSecundarioNota)))
        DGExames.Clear()
        actionRefresh = actRefresh

        idHab = pkHabilitacoes
        idAluno = pkAluno

        Dim matriculaService As New InovarServices.EnsinoSecundario.MatriculaServiceNew
        Dim turmaPrincipal = matriculaService.DaTurmaPrincipalDoAlunoAnoLectivo(pkAluno, SessionHelper.GetFromSession().AnoLectivo.Inteiro)

        ' Warnings are switched off while the grid is filled, so these changes don't count as user
        ' edits, and switched back on at the end.
        dirtyWarning.SetWarningsToEnableTo(False)

        dirtyWarning.SetOriginalWarningControlTemplate()

        ' If there is no main class or its year is before 2023, the grid stays empty, and OK then
        ' finds 0 chosen exams.
        If turmaPrincipal IsNot Nothing AndAlso turmaPrincipal.AnoLectivo >= 2023 Then

            anoLetivo = turmaPrincipal.AnoLectivo


            For Each item In lista

                ' Ids 185 and type 37 add an optional row, while the other four ids are ticked and
                ' locked below.
                If item.Fk_Disciplina = 168 OrElse item.Fk_Disciplina = 185 OrElse item.Fk_Disciplina = 379 OrElse item.Fk_Disciplina = 1019 OrElse item.Fk_Disciplina = 1022 _
                OrElse item.Fk_TipoDisciplina.IsIn(37) Then
                    DGExames.Rows.Add(item.NomeDisciplina, item.Exame12Ano)
                    ' The Tag holds the caller's own object, so OK changes the items in the
                    ' caller's list.
                    DGExames.LastRow.Tag = item
                    If item.Fk_Disciplina = 168 OrElse item.Fk_Disciplina = 379 OrElse
                        item.Fk_Disciplina = 1019 OrElse item.Fk_Disciplina = 1022 Then
                        'exame obrigatório
                        DGExames.LastRow.Cells(Me.dgtTemExame.Index).Value = True
                        DGExames.LastRow.Cells(Me.dgtTemExame.Index).ReadOnly = True
                    End If

                End If

            Next
        End If

        Dim mHab = New InovarDal.DALIDENT.HabilitacoesSecundario(idHab)
        ckbIgnorarExames.Checked = mHab.IgnorarExames

        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Dim lista As New List(Of HabilitacoesSecundarioNota)
        For Each row As DataGridViewRow In DGExames.Rows

            Dim mTag = CType(row.Tag, HabilitacoesSecundarioNota)

            ' Only the 12th-year flag survives, because the 11th-year one is always cleared.
            mTag.Exame11Ano = False
            mTag.Exame12Ano = Utils.CBoolean(row.Cells(dgtTemExame.Name).Value)
            lista.Add(mTag)

        Next

        If Not ckbIgnorarExames.Checked Then
            ' The locked ids are excluded, so ticking 185 and one type-37 subject gives 2 and
            ' passes, while ticking only one gives 1 and is refused.
            If lista.FindAll(Function(x) (x.Exame11Ano Or x.Exame12Ano) _
                             And x.Fk_Disciplina <> 168 And x.Fk_Disciplina <> 379 And
                             x.Fk_Disciplina <> 1019 And x.Fk_Disciplina <> 1022).Count <> 2 Then
                MyMsg.W("Para alem de português deve escolher outras duas disciplinas.")
                Exit Sub
            End If
        End If

        Dim mHab As New InovarDal.DALIDENT.HabilitacoesSecundario(idHab)
        mHab.IgnorarExames = ckbIgnorarExames.Checked
        mHab.Save()

        Cursos9128.GuardaExames(lista, anoLetivo)
        ' Looks up the student's class and enrolment for the session year, and only the first row
        ' is used.
        Dim dtTurma = DB.Select("DISTINCT " & Turma.Columns.Pk_Turma, Matricula.Columns.Pk_Matricula).From(Matricula.Schema).
        InnerJoin(Turma.Pk_TurmaColumn, Matricula.Fk_TurmaColumn).Where(Turma.Columns.AnoLectivo).IsEqualTo(SessionHelper.GetFromSession().AnoLectivo.Inteiro).And(Matricula.Columns.Fk_Aluno).IsEqualTo(idAluno).ExecuteDataSet.Tables(0)

        If dtTurma.Rows.Count > 0 Then ' Quando o estado da matricula é inativa n tem turma ativa
            Dim mSec As New InovarServices.AvaliacaoSecundario
            mSec.CalculaEGuardaNotasMatricula(CInt(dtTurma.Rows(0)(Matricula.Columns.Pk_Matricula)),
                                              CInt(dtTurma.Rows(0)(Turma.Columns.Pk_Turma)),
                                              SessionHelper.GetFromSession().User.Nome, Me.GetCallerIP())
        End If
        Me.Close()
        Me.Dispose()
        ' The callback runs after Close and Dispose, and it receives the edited items.
        actionRefresh.Invoke(lista)
    End Sub

    Private Sub JConfigExame_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningControl(btnOK, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub
End Class
