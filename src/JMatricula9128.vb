' Loads a student's enrolment for the session's school year and a given class id, shows one grid
' row per discipline, and lets the user set X, CC or M flags and choose a class for each
' discipline before saving. Populate stores the class id and a callback and can pre-fill the
' process number. Any change to that number loads the student's name and calls PreencheInfo, which
' rebuilds the offer lists, the column visibility and the rows. Each row's Tag holds its
' DisciplinaDTO, so cell clicks, value changes and the class picker edit the DTOs inside the
' enrolment object held in matricula. Saving validates that object, writes it, closes the form and
' then runs the stored callback.
Imports InovarAlunos.Commons
Imports InovarAlunos.EmbeddedResources
Imports InovarDal
Imports InovarDal.DataAcessFactorys
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Style

Public Class JMatricula9128
    ''' <summary>
    ''' Run only after a successful save, and only once the form has been closed and disposed.
    ''' </summary>
    Private savedAction As Action
    ''' <summary>
    ''' Class id handed to GetMatricula each time the grid is rebuilt; it must be set before the
    ''' process number text changes.
    ''' </summary>
    Private myIdTurma As Integer
    ''' <summary>
    ''' Enrolment object rebuilt by PreencheInfo. Its Disciplinas items are the row Tags, so grid
    ''' edits change this object directly, and btGuardar_Click saves it as a whole.
    ''' </summary>
    Private matricula As InovarServices.EnsinoSecundario.Cursos9128.MatriculaDTO

    ''' <summary>
    ''' Basically overload for when we dont know processo
    ''' </summary>
    Public Sub Populate(savedAct As Action, idTurma As Integer)
        ' Passing 0 leaves txtProcesso as it is, because only a positive number is written to it.
        Populate(savedAct, idTurma, 0)
    End Sub

    ''' <summary>
    ''' The class id and callback are stored before the text is set, because setting the text can
    ''' start a load that reads myIdTurma.
    ''' </summary>
    Public Sub Populate(savedAct As Action, idTurma As Integer, processo As Integer)
        'Turma do aluno que esta a ser ativado
        Me.myIdTurma = idTurma
        Me.savedAction = savedAct

        ' Setting the text raises TextChanged, which loads the student and fills the grid during
        ' this call.
        If processo > 0 Then txtProcesso.Text = CStr(processo)

        Styler.ForceApply(Me)
    End Sub

    Private Sub txtProcesso_TextChanged(sender As Object, e As EventArgs) Handles txtProcesso.TextChanged
        ' The grid is cleared on every edit, so emptying the box leaves an empty grid and loads
        ' nothing.
        DG.Clear()

        If Not String.IsNullOrEmpty(txtProcesso.Text) Then
            Dim n As Integer
            ' Non-numeric text is wiped. Setting it to "" raises TextChanged again, and that
            ' second pass only clears the grid because the text is then empty. For example, "12a"
            ' becomes "".
            If Integer.TryParse(txtProcesso.Text, n) = False Then txtProcesso.Text = "" : Exit Sub

            'Ir buscar o aluno
            Dim a = (New InovarServices.GLOBAL_.AlunoService) _
                .DaDadosAluno(CInt(txtProcesso.Text))
            lblNome.Text = a.Nome

            PreencheInfo()
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the whole grid from the service. It also serves as the reload callback given to
    ''' JConfigDistribuicao.
    ''' </summary>
    Private Sub PreencheInfo()

        DG.Clear()

        ' Detached while rows are filled, so that setting cell values does not run
        ' DG_CellValueChanged and overwrite the DTO flags. It is attached again at the end.
        RemoveHandler DG.CellValueChanged, AddressOf DG_CellValueChanged

        ' The text has already passed the integer check in TextChanged, so CInt here gets a valid
        ' number.
        matricula = InovarServices.EnsinoSecundario.Cursos9128.GetMatricula(CInt(txtProcesso.Text), SessionHelper.GetFromSession.AnoLectivo.Inteiro, myIdTurma)

        'Preenchimento das dropdown listas
        If matricula.Disciplinas.Any(Function(x) x.GetAnoAMatricular = 14) Then
            lOfertas10 = InovarServices.EnsinoSecundario.Cursos9128.GetTurmas(SessionHelper.GetFromSession.AnoLectivo.Inteiro, 14)
        End If
        If matricula.Disciplinas.Any(Function(x) x.GetAnoAMatricular = 15) Then
            lOfertas11 = InovarServices.EnsinoSecundario.Cursos9128.GetTurmas(SessionHelper.GetFromSession.AnoLectivo.Inteiro, 15)
        End If
        If matricula.Disciplinas.Any(Function(x) x.GetAnoAMatricular = 16) Then
            lOfertas12 = InovarServices.EnsinoSecundario.Cursos9128.GetTurmas(SessionHelper.GetFromSession.AnoLectivo.Inteiro, 16)
        End If

        ' Every later-year column group is made visible first and then hidden by enrolment year,
        ' so a reload with a different year starts from a fully visible grid. With 14, the 11 and
        ' 12 blocks are hidden except dgtSpacer11. With 15, only the 12 block is hidden, and its
        ' spacer stays visible.
        dgtX11.Visible = True
        dgtMelhoria11.Visible = True
        dgtCC11.Visible = True
        dgtTurma11.Visible = True
        dgtSpacer11.Visible = True

        dgtX12.Visible = True
        dgtMelhoria12.Visible = True
        dgtCC12.Visible = True
        dgtTurma12.Visible = True
        dgtSpacer12.Visible = True

        If matricula.AnoAMatricular = 14 Then
            dgtX11.Visible = False
            dgtMelhoria11.Visible = False
            dgtCC11.Visible = False
            dgtTurma11.Visible = False

            dgtX12.Visible = False
            dgtMelhoria12.Visible = False
            dgtCC12.Visible = False
            dgtTurma12.Visible = False
            dgtSpacer12.Visible = False
        End If

        If matricula.AnoAMatricular = 15 Then
            dgtX12.Visible = False
            dgtMelhoria12.Visible = False
            dgtCC12.Visible = False
            dgtTurma12.Visible = False
        End If

        ' Each row holds the component, the name plus group, the habilitation values and a spacer.
        ' After those come three blocks of spacer, X, M, CC and Turma for the years 14, 15 and 16,
        ' in that order. Only the block that matches the discipline's year carries the DTO's flags
        ' and class name; the others get False and "". This order must match the grid's column
        ' order.
        For Each d In matricula.Disciplinas
            Dim rowData As New List(Of Object)
            rowData.Add(d.GetComponente)
            rowData.Add(d.Disciplina.NomeExtenso & d.GetGrupo)
            rowData.AddRange(d.GetValuesHabilitacoesForGrid)
            rowData.Add(Nothing) 'Spacer
            Dim ano As Integer = d.GetAnoAMatricular(matricula.AnoAMatricular)
            If ano = 14 Then
                rowData.Add("") 'Spacer
                'EXTRAS DEFAULT
                rowData.Add(d.X)
                rowData.Add(d.M)
                rowData.Add(d.CC)

                ' A new Turma has no stored class, so the cell is empty. Otherwise the class name
                ' is looked up by id in that year's offer list, giving "" when it is not offered.
                If d.Turma.IsNew Then
                    rowData.Add("")
                Else
                    Dim h = lOfertas10.FirstOrDefault(Function(x) x.IdTurma = d.Turma.Pk_Turma)
                    rowData.Add(If(h Is Nothing, "", h.Turma))
                End If

                rowData.Add("") 'Spacer
                rowData.Add(False) 'X
                rowData.Add(False) 'M
                rowData.Add(False) 'CC
                rowData.Add("") 'Turma

                rowData.Add("") 'Spacer
                rowData.Add(False) 'X
                rowData.Add(False) 'M
                rowData.Add(False) 'CC
                rowData.Add("") 'Turma
            End If
            If ano = 15 Then
                rowData.Add("") 'Spacer

                rowData.Add(False) 'X
                rowData.Add(False) 'M
                rowData.Add(False) 'CC
                rowData.Add("") 'Turma

                rowData.Add("") 'Spacer
                'EXTRAS DEFAULT
                rowData.Add(d.X)
                rowData.Add(d.M)
                rowData.Add(d.CC)
                If d.Turma.IsNew Then
                    rowData.Add("")
                Else
                    Dim h = lOfertas11.FirstOrDefault(Function(x) x.IdTurma = d.Turma.Pk_Turma)
                    rowData.Add(If(h Is Nothing, "", h.Turma))
                End If


                rowData.Add("") 'Spacer
                rowData.Add(False) 'X
                rowData.Add(False) 'M
                rowData.Add(False) 'CC
                rowData.Add("") 'Turma
            End If
            If ano = 16 Then
                rowData.Add("") 'Spacer

                rowData.Add(False) 'X
                rowData.Add(False) 'M
                rowData.Add(False) 'CC
                rowData.Add("") 'Turma

                rowData.Add("") 'Spacer
                rowData.Add(False) 'X
                rowData.Add(False) 'M
                rowData.Add(False) 'CC
                rowData.Add("") 'Turma

                rowData.Add("") 'Spacer
                'EXTRAS DEFAULT

                rowData.Add(d.X)
                rowData.Add(d.M)
                rowData.Add(d.CC)
                If d.Turma.IsNew Then
                    rowData.Add("")
                Else
                    Dim h = lOfertas12.FirstOrDefault(Function(x) x.IdTurma = d.Turma.Pk_Turma)
                    rowData.Add(If(h Is Nothing, "", h.Turma))
                End If
            End If

            ' ManageEnabling needs the index that Add returns to reach the new row.
            Dim index As Integer = DG.Rows.Add(rowData.ToArray)
            ManageEnabling(d, index)

            'Se tiver uma positiva considera-se ja mechido
            If d.H IsNot Nothing AndAlso Not d.H.IsNew Then
                DG.Rows(index).Cells(dgtComponente.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgtDisciplina.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgt10.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgt11.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgt12.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgtExame.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgtCIF.Index).Style.ForeColor = Color.Green
                DG.Rows(index).Cells(dgtFinal.Index).Style.ForeColor = Color.Green

                DG.Rows(index).Cells(dgtConfig.Index).Value = MyResources.GetIcon(MyResourcesIcons.check_map_G16x16)
            End If

            ' The click handler, the value-change handler and ManageEnabling's callers reach the
            ' DTO through this Tag.
            DG.Rows(index).Tag = d
        Next
        ' Titles follow the Turma column visibility. dgtTurma10 is never hidden here, so its title
        ' keeps the visibility set at design time.
        lblTitulo10.Visible = dgtTurma10.Visible
        lblTitulo11.Visible = dgtTurma11.Visible
        lblTitulo12.Visible = dgtTurma12.Visible

        AddHandler DG.CellValueChanged, AddressOf DG_CellValueChanged
    End Sub
    ''' <summary>
    ''' Every flag cell starts read-only. Only a discipline with an OfertaCurricular gets the block
    ''' for its own year unlocked and tinted. If GetNotaHab returns a grade for that year, only M is
    ''' editable; if it returns "", X and CC are editable and M stays locked.
    ''' </summary>
    Private Sub ManageEnabling(d As InovarServices.EnsinoSecundario.Cursos9128.MatriculaDTO.DisciplinaDTO, rowIndex As Integer)
        Dim r = DG.Rows(rowIndex)

        r.Cells(dgtX10.Index).ReadOnly = True
        r.Cells(dgtMelhoria10.Index).ReadOnly = True
        r.Cells(dgtCC10.Index).ReadOnly = True

        r.Cells(dgtX11.Index).ReadOnly = True
        r.Cells(dgtMelhoria11.Index).ReadOnly = True
        r.Cells(dgtCC11.Index).ReadOnly = True

        r.Cells(dgtX12.Index).ReadOnly = True
        r.Cells(dgtMelhoria12.Index).ReadOnly = True
        r.Cells(dgtCC12.Index).ReadOnly = True

        Dim ano As Integer = d.GetAnoAMatricular(matricula.AnoAMatricular)
        Dim notEditable As Boolean = If(Not d.L.IsNew, d.L.Fk_SituacaoMatricula.IsIn(1, 8), True)

        If d.OfertaCurricular IsNot Nothing Then
            'R=Editavel e tem nota
            If ano = 14 Then

                r.Cells(dgtX10.Index).ReadOnly = Not String.IsNullOrEmpty(d.GetNotaHab(ano))
                r.Cells(dgtMelhoria10.Index).ReadOnly = String.IsNullOrEmpty(d.GetNotaHab(ano))
                r.Cells(dgtCC10.Index).ReadOnly = Not String.IsNullOrEmpty(d.GetNotaHab(ano))

                ' The Turma cell is tinted too. Its value is changed through the picker opened on
                ' click, not by editing the cell.
                r.Cells(dgtX10.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtMelhoria10.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtCC10.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtTurma10.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")

            End If
            If ano = 15 Then

                r.Cells(dgtX11.Index).ReadOnly = Not String.IsNullOrEmpty(d.GetNotaHab(ano))
                r.Cells(dgtMelhoria11.Index).ReadOnly = String.IsNullOrEmpty(d.GetNotaHab(ano))
                r.Cells(dgtCC11.Index).ReadOnly = Not String.IsNullOrEmpty(d.GetNotaHab(ano))

                r.Cells(dgtX11.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtMelhoria11.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtCC11.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtTurma11.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")

            End If
            If ano = 16 Then

                r.Cells(dgtX12.Index).ReadOnly = Not String.IsNullOrEmpty(d.GetNotaHab(ano))
                r.Cells(dgtMelhoria12.Index).ReadOnly = String.IsNullOrEmpty(d.GetNotaHab(ano))
                r.Cells(dgtCC12.Index).ReadOnly = Not String.IsNullOrEmpty(d.GetNotaHab(ano))

                r.Cells(dgtX12.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtMelhoria12.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtCC12.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")
                r.Cells(dgtTurma12.Index).Style.BackColor = Drawing.ColorTranslator.FromHtml("#c1f3ff")

            End If
        End If
    End Sub

    ''' <summary>
    ''' Set by the click and value-change handlers. RecebeTurmaEscolhida writes the picked class
    ''' into it, so it must still be the clicked row's DTO when the picker returns.
    ''' </summary>
    Private currentDisciplina As InovarServices.EnsinoSecundario.Cursos9128.MatriculaDTO.DisciplinaDTO

    ''' <summary>
    ''' Per-year offer lists filled by PreencheInfo. They are used both to show class names and to
    ''' build the picker's choices.
    ''' </summary>
    Private lOfertas10 As List(Of InovarServices.EnsinoSecundario.Cursos9128.OfertaTurmaDTO)
    Private lOfertas11 As List(Of InovarServices.EnsinoSecundario.Cursos9128.OfertaTurmaDTO)
    Private lOfertas12 As List(Of InovarServices.EnsinoSecundario.Cursos9128.OfertaTurmaDTO)

    Private Sub DG_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DG.CellClick
        If DG.SkipCellClick(e) Then Exit Sub

        Dim currentMatDisc As InovarServices.EnsinoSecundario.Cursos9128.MatriculaDTO.DisciplinaDTO = DG.Rows(e.RowIndex).Tag
        ' Disciplines without a curricular offer ignore clicks, and currentDisciplina keeps its
        ' previous value.
        If currentMatDisc.OfertaCurricular Is Nothing Then Return

        currentDisciplina = currentMatDisc

        ' The config column opens the distribution dialog only when an H record exists. The dialog
        ' receives PreencheInfo so that the grid can be fully reloaded after a change.
        If e.ColumnIndex = dgtConfig.Index AndAlso currentMatDisc.H IsNot Nothing Then
            Dim D = HabSecundarioDistribuicaoFactory.GetByIdHabilitacaoSecundarioNotas(currentMatDisc.H.Pk_HabilitacoesSecundarioNotas)
            If D IsNot Nothing Then
                Using j As New JConfigDistribuicao
                    j.Populate(D, AddressOf PreencheInfo)
                    j.ShowDialog()
                End Using
            End If
        Else
            Dim turmasDisponiveis As List(Of Tuple(Of Integer, String)) = Nothing

            ' The picker is offered only when the clicked Turma column matches the discipline's
            ' year block. Offers are filtered by the discipline, option group and type from the
            ' DTO and turned into (IdOC, class name) pairs.
            If e.ColumnIndex = dgtTurma10.Index And currentMatDisc.GetAnoAMatricular = 14 Then
                turmasDisponiveis = lOfertas10.FindAll(Function(x) x.IdDisciplina = currentMatDisc.Matriz.Fk_Disciplina AndAlso x.IdGrupo = currentMatDisc.Matriz.Fk_GrupoOpcaoDisciplinar AndAlso x.IdTipo = currentMatDisc.IdTipo).Select(Function(x) Tuple.Create(x.IdOC, x.Turma)).ToList
            End If
            If e.ColumnIndex = dgtTurma11.Index And currentMatDisc.GetAnoAMatricular = 15 Then
                turmasDisponiveis = lOfertas11.FindAll(Function(x) x.IdDisciplina = currentMatDisc.Matriz.Fk_Disciplina AndAlso x.IdGrupo = currentMatDisc.Matriz.Fk_GrupoOpcaoDisciplinar AndAlso x.IdTipo = currentMatDisc.IdTipo).Select(Function(x) Tuple.Create(x.IdOC, x.Turma)).ToList
            End If
            If e.ColumnIndex = dgtTurma12.Index And currentMatDisc.GetAnoAMatricular = 16 Then
                turmasDisponiveis = lOfertas12.FindAll(Function(x) x.IdDisciplina = currentMatDisc.Matriz.Fk_Disciplina AndAlso x.IdGrupo = currentMatDisc.Matriz.Fk_GrupoOpcaoDisciplinar AndAlso x.IdTipo = currentMatDisc.IdTipo).Select(Function(x) Tuple.Create(x.IdOC, x.Turma)).ToList
            End If

            ' Nothing means the click was not on a matching Turma column, so nothing happens. An
            ' empty list shows a warning instead of the picker.
            If turmasDisponiveis IsNot Nothing Then
                If turmasDisponiveis.Any = False Then
                    MyMsg.W("Não existem nenhuma turma para esta disciplina.") : Exit Sub
                End If

                Using j As New JDisciplinaPicker
                    ' The picker passes the chosen pair to RecebeTurmaEscolhida.
                    j.Populate("Escolher turma", turmasDisponiveis, AddressOf RecebeTurmaEscolhida)
                    j.ShowPopup()
                End Using
            End If
        End If

    End Sub
    ''' <summary>
    ''' Stores the chosen offer id in the DTO and shows the class name in the current row's Turma
    ''' cell for the DTO's year block. It relies on DG.CurrentRow still being the clicked row.
    ''' </summary>
    Private Sub RecebeTurmaEscolhida(sel As Tuple(Of Integer, String))
        currentDisciplina.SetNewTurma(sel.Item1)
        Select Case currentDisciplina.GetAnoAMatricular
            Case 14 : DG.CurrentRow.Cells(dgtTurma10.Index).Value = sel.Item2
            Case 15 : DG.CurrentRow.Cells(dgtTurma11.Index).Value = sel.Item2
            Case 16 : DG.CurrentRow.Cells(dgtTurma12.Index).Value = sel.Item2
        End Select
    End Sub

    ''' <summary>
    ''' Attached only by PreencheInfo rather than through Handles, so it runs only after the grid
    ''' has been filled.
    ''' </summary>
    Private Sub DG_CellValueChanged(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs)
        If DG.SkipCellClick(e) Then Exit Sub

        ' Detached because clearing the other flag cells below would re-enter this handler. For
        ' example, ticking X10 sets CC10 to False; a re-entry on CC10 would then set d.CC to False
        ' and also reset d.X to False.
        RemoveHandler DG.CellValueChanged, AddressOf DG_CellValueChanged

        Dim d = DirectCast(DG.Rows(e.RowIndex).Tag, InovarServices.EnsinoSecundario.Cursos9128.MatriculaDTO.DisciplinaDTO)
        currentDisciplina = d

        ' X, CC and M are exclusive in the grid. Ticking one clears the other two in all three
        ' year blocks. The ticked flag is written to the DTO and the other two are cleared there.
        If e.ColumnIndex.IsIn(dgtX10.Index, dgtX11.Index, dgtX12.Index) Then
            ' CBool takes the cell's new state, so unticking stores False and leaves all three
            ' flags False for this discipline.
            d.X = CBool(DG.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            d.CC = False
            d.M = False
            DG.Rows(e.RowIndex).Cells(dgtCC10.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtCC11.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtCC12.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtMelhoria10.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtMelhoria11.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtMelhoria12.Index).Value = False
        End If

        If e.ColumnIndex.IsIn(dgtCC10.Index, dgtCC11.Index, dgtCC12.Index) Then
            d.CC = CBool(DG.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            d.X = False
            d.M = False
            DG.Rows(e.RowIndex).Cells(dgtX10.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtX11.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtX12.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtMelhoria10.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtMelhoria11.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtMelhoria12.Index).Value = False
        End If

        If e.ColumnIndex.IsIn(dgtMelhoria10.Index, dgtMelhoria11.Index, dgtMelhoria12.Index) Then
            d.M = CBool(DG.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
            d.X = False
            d.CC = False
            DG.Rows(e.RowIndex).Cells(dgtX10.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtX11.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtX12.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtCC10.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtCC11.Index).Value = False
            DG.Rows(e.RowIndex).Cells(dgtCC12.Index).Value = False
        End If

        AddHandler DG.CellValueChanged, AddressOf DG_CellValueChanged
    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click

        ' Saves under the session user's name only when validation passes. The form is closed and
        ' disposed before savedAction runs.
        If Not BadData() Then
            matricula.Save(SessionHelper.GetFromSession.User.Nome)

            Me.Close()
            Me.Dispose()
            savedAction.Invoke()
        End If

    End Sub

    ''' <summary>
    ''' Collects messages in a list and shows them in one warning joined by newlines, returning True
    ''' when any exist. For example, if every row has X, CC and M unticked, a warning appears and
    ''' nothing is saved.
    ''' </summary>
    Private Function BadData() As Boolean
        Dim msg As New List(Of String)

        If matricula.Disciplinas.All(Function(x) x.X = False AndAlso x.CC = False AndAlso x.M = False) Then msg.Add("Tem que escolher pelo menos uma disciplina para matricular.")

        If msg.Any Then MyMsg.W(String.Join(Environment.NewLine, msg)) : Return True

        Return False
    End Function

End Class
