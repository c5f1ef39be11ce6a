' Copies categories and difficulties from one curricular matrix to chosen disciplines of another
' course. The form builds a ReplicaDificuldadesVM from the source matrix and fills the course
' combo from it. It reloads the discipline grid whenever the course changes, and ticking a row
' adds or removes that discipline in the VM's selection. The VM holds all the state: source
' course, discipline and school year are fixed at construction, and destination course and
' discipline lists are set later. SetCursoDestino must run before the grid is filled or
' disciplines are added, because both read the list it loads.
Imports InovarDal
Imports InovarServices.CategoriasDificuldadesApoioHelper
Imports InovarServices.EnsinoBasico

Public Class JReplicaDificuldades

    Private dirtyWarning As New WarningOnDirty()
    Private vm As ReplicaDificuldadesVM

    Private Sub JReplicaParametros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarning.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarning.SetWarningControl(btGuardar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(Me)
    End Sub

    Public Overloads Sub Populate(pkMatriz As Integer)
        ' Warnings are switched off while the combo and grid are filled by code, so programmatic
        ' changes are not taken as user edits, then switched back on.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        vm = New ReplicaDificuldadesVM(pkMatriz)

        PreencheCursos()

        dirtyWarning.SetWarningsToEnableTo(True)
        dirtyWarning.SetOriginalWarningControlTemplate()
    End Sub

    Private Sub PreencheCursos()
        cmbCurso.SetDataSource(vm.GetCursosDestino(), "Key", "Value")
        ' The selection is cleared before the handler is attached so binding does not load
        ' disciplines; wiring it only afterwards lets setting the origin course below trigger the
        ' first grid load.
        cmbCurso.SelectedIndex = -1

        AddHandler cmbCurso.SelectedValueChanged, AddressOf PreencheDisciplinas

        'Seleciona o Curso de onde se está vindo
        cmbCurso.SelectedValue = vm.GetCursoOrigem
    End Sub

    Private Sub PreencheDisciplinas(sender As Object, e As EventArgs)
        PreencheDisciplinas()
    End Sub

    Private Sub PreencheDisciplinas()
        vm.SetCursoDestino(CInt(cmbCurso.SelectedValue))
        ' A new course means new discipline rows that start unticked, so earlier ticks are
        ' discarded to keep the selection in step with the grid.
        vm.ResetListaDisciplinas()

        DG.Clear()
        For Each kvp In vm.GetDisciplinasParaGrelha
            DG.Rows.Add(False, kvp.Value)
            ' The row Tag keeps the matrix id that DG_CellValueChanged reads back to add or remove
            ' the discipline.
            DG.LastRow.Tag = kvp.Key
        Next
    End Sub

    Private Sub DG_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellValueChanged
        If DG.SkipCellClick(e) Then Return

        ' Only the checkbox column changes the selection; a tick adds the row's matrix and an
        ' untick removes it.
        If e.ColumnIndex = ckb.Index Then
            Dim ckbValue = CBool(DG.Rows(e.RowIndex).Cells(ckb.Index).Value)
            Dim idMatriz = CInt(DG.Rows(e.RowIndex).Tag)

            If ckbValue Then
                vm.AddDisciplina(idMatriz)
            Else
                vm.RemoveDisciplina(idMatriz)
            End If
        End If
    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click
        MyMsg.W(vm.Save)

        ' Edit mode is cleared after the result message is shown, which resets the unsaved-changes
        ' warning.
        dirtyWarning.IsInEditMode = False
    End Sub
End Class

Public Class ReplicaDificuldadesVM
    Private myAppSession As ApplicationHelper
    Private myS As SessionHelper

    Private anoLetivo As Integer
    Private fkMatriz As Integer
    Private fkCurso As Integer
    Private fkCursoDestino As Integer
    Private fkDisciplina As Integer

    ''' <summary>
    ''' All disciplines of the destination course, loaded by SetCursoDestino; the list below is the
    ''' ticked subset that Save sends.
    ''' </summary>
    Private lDisciplinas As New List(Of ReplicacaoService.DisciplinaApoio)
    Private lDisciplinasParaReplicar As New List(Of ReplicacaoService.DisciplinaApoio)

    Public Sub New(idMatriz As Integer)
        myAppSession = ApplicationHelper.GetFromApplication
        myS = SessionHelper.GetFromSession

        Dim oMatriz As New DALENSINOBASICO.MatrizCurricular(idMatriz)
        Dim oCurso As New DALENSINOBASICO.Curso(oMatriz.Fk_Curso)
        Dim oCorrispondeciaTipoDisc As New DALENSINOBASICO.CorrespondenciaTipoDisciplinasSecundario(DALENSINOBASICO.CorrespondenciaTipoDisciplinasSecundario.Columns.Fk_MatrizCurricular, idMatriz)

        Me.fkCurso = oCurso.Pk_Curso
        Me.fkMatriz = idMatriz
        Me.fkDisciplina = oMatriz.Fk_Disciplina
        Me.anoLetivo = myS.AnoLectivo.Inteiro
    End Sub

    Public Function GetCursoOrigem() As Integer
        Return fkCurso
    End Function

    Public Sub SetCursoDestino(idCurso As Integer)
        fkCursoDestino = idCurso

        lDisciplinas = ReplicacaoService.GetDisciplinas(idCurso)
    End Sub

    Public Function GetCursosDestino() As DataTable
        Dim oCService As New CurriculosServiceNovoLayout
        Dim l = oCService.DaListaNivelEnsinoECursos(myAppSession.Escola.ID, True, myAppSession.Escola.Acores, True, Me.anoLetivo)
        Dim dTipoCEF = oCService.DaListaTiposCEFs

        Dim dt As New DataTable()
        dt.SetStructure()
        For Each dto In l
            ' Profij courses are left out of the destination list.
            If dto.Profij Then Continue For

            'Acertar o Nome
            Dim nomeCurso = dto.Nome
            If Not dto.CEF AndAlso Not dto.Vocacional Then nomeCurso = dto.DecretoLei
            Dim theCourse As String = nomeCurso
            If dTipoCEF.ContainsKey(dto.FK_NivelEnsino) Then theCourse += " (" & dTipoCEF(dto.FK_NivelEnsino) & ")"

            ' CEF and vocational courses also show their year span with the end year plus one,
            ' e.g. start 2019 and end 2020 give (2019/2021).
            If dto.CEF OrElse dto.Vocacional Then theCourse += " (" & dto.AnoLectivoInicio & "/" & dto.AnoLectivoFim + 1 & ")"

            ' For level 39 the plain course name replaces both suffixes built above.
            If dto.FK_NivelEnsino = 39 Then
                nomeCurso = dto.Nome
                theCourse = dto.Nome
            End If

            dt.Rows.Add(dto.PK_Curso, theCourse)
        Next

        Return dt
    End Function

    Public Function GetDisciplinasParaGrelha() As Dictionary(Of Integer, String)
        Dim dRet As New Dictionary(Of Integer, String)

        For Each d In lDisciplinas.Select(Function(x) New With {x.idMatriz, x.disciplina, x.idGrupo, x.idTipo}).Distinct
            ' The source matrix itself is not offered as a target.
            If d.idMatriz <> fkMatriz Then
                Dim nomeDisciplina = d.disciplina

                Select Case d.idGrupo
                    Case 21
                        nomeDisciplina &= " (LE)"
                    Case 22
                        nomeDisciplina &= " (LE 1)"
                    Case 24
                        nomeDisciplina &= " (LE 2)"
                    Case 25
                        nomeDisciplina &= " (LE I)"
                    Case 26
                        nomeDisciplina &= " (LE II)"
                    Case 43
                        nomeDisciplina &= " (LE III)"
                    Case 23
                End Select


                ' Index assignment rather than Add means a repeated matrix id keeps the last name
                ' instead of throwing.
                dRet(d.idMatriz) = nomeDisciplina
            End If
        Next

        Return dRet
    End Function

    Public Sub AddDisciplina(idMatriz As Integer)
        lDisciplinasParaReplicar.Add(lDisciplinas.Find(Function(x) x.idMatriz = idMatriz))
    End Sub

    Public Sub RemoveDisciplina(idMatriz As Integer)
        ' Remove takes out the element Find returns for that id, the same one AddDisciplina stored
        ' while the list is unchanged.
        lDisciplinasParaReplicar.Remove(lDisciplinas.Find(Function(x) x.idMatriz = idMatriz))
    End Sub

    Public Sub ResetListaDisciplinas()
        lDisciplinasParaReplicar.Clear()
    End Sub

    Public Function Save() As String
        Dim ret As String

        ' Zero means no destination course was set; the checks run in order, so a missing course
        ' is reported before an empty selection.
        If Me.fkCursoDestino = 0 Then
            ret = "Não selecionou um curso."
        ElseIf lDisciplinasParaReplicar.Count = 0 Then
            ret = "Não selecionou nenhuma disciplina."
        Else
            'Replicar as Dificuldades
            ReplicacaoService.SaveCategoriasEDificultadesEntreDisciplinas(fkDisciplina, fkCurso, fkCursoDestino, anoLetivo, myS.User.Nome, lDisciplinasParaReplicar)

            ' Existing category and difficulty combinations are skipped by the service, so the
            ' user is warned instead of told everything was copied.
            ret = "Tenha em atenção que caso já exista uma combinação (de categoria e dificuldade), essas categorias e dificuldades serão ignoradas."
        End If

        Return ret
    End Function
End Class
