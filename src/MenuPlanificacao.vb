' Lists a course's subjects by school year in a grid and loads the content planning of the picked
' subject into the ctrPlanificacao editor. PopulateForm is the entry point: it builds the print
' bar, restores the saved "only visible subjects" preference into the checkbox, fills the grid and
' opens the first row. Grid clicks and checkbox changes offer to save pending edits before
' switching, and bus messages about curricular matrix or distribution changes refill the grid
' while keeping the current row selected. _callBack marks programmatic refreshes, _populated is
' false while the checkbox state is being loaded, and _disciplinaEscolhida holds the subject shown
' in the editor.
Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports InovarDal.DALIDENT
Imports InovarServices
Imports InovarServices.EnsinoBasico.Currículos
Imports InovarServices.Semestres.Criterios
Imports InovarServices.DALDTOs
Imports InovarServices.Components
Imports InovarMais.Core.Web
Imports EnsinoBasico.Msg
Imports EnsinoBasico.InovarAlunos.Currículos
Imports InovarMais.Core

Public Class MenuPlanificacao
    Inherits UserControlBase
    Implements IConfigureAccess
    Implements InovarMais.Core.Bus.IHandle(Of MenuCurso.AlterouMatrizCurricular)
    Implements InovarMais.Core.Bus.IHandle(Of MenuCurso.AlterouDistribuicaoCurricular)

    ''' <summary>
    ''' Grupo and NomeDescritivo together are the key FillPlanificacaoDisciplina uses to fetch this
    ''' window's access configuration.
    ''' </summary>
    Public ReadOnly Property Grupo As String Implements IConfigureAccess.Grupo
        Get
            Return MenuCursos.MENU_NAME
        End Get
    End Property

    Friend Const MENU_NAME As String = "Planificação de conteúdos"

    Public ReadOnly Property NomeDescritivo As String Implements IConfigureAccess.NomeDescritivo
        Get
            Return MENU_NAME
        End Get
    End Property

    ''' <summary>
    ''' Course currently loaded; it starts at 0, so PopulateForm(0) on a fresh control does nothing.
    ''' </summary>
    Private _fkCurso As Integer
    ''' <summary>
    ''' Subject open in the editor; it is Nothing until the first subject is loaded and is used to
    ''' restore the grid selection after a refill.
    ''' </summary>
    Private _disciplinaEscolhida As DTODisciplinasDoAnoDoCurriculo
    ''' <summary>
    ''' False while CarregaEstadoVisibilidadeDisciplinas sets the checkbox, so loading the saved
    ''' state does not fire a save of the preference.
    ''' </summary>
    Private _populated As Boolean
    ''' <summary>
    ''' While True, the checkbox handler ignores changes.
    ''' </summary>
    Private _callBack As Boolean

    Public ReadOnly Property Identity As String Implements Bus.IHandle(Of MenuCurso.AlterouMatrizCurricular).Identity, Bus.IHandle(Of MenuCurso.AlterouDistribuicaoCurricular).Identity
        Get
            Return MyBase.SessionId
        End Get
    End Property

    ''' <summary>
    ''' Only the grid is refilled, with preSelect so the open subject stays highlighted; the editor
    ''' is not reloaded.
    ''' </summary>
    Sub React(ByVal message As MenuCurso.AlterouMatrizCurricular) Implements Bus.IHandle(Of MenuCurso.AlterouMatrizCurricular).React
        _callBack = True
        FillGridAnoDisciplina(True)
        _callBack = False
    End Sub

    Sub React(ByVal message As MenuCurso.AlterouDistribuicaoCurricular) Implements Bus.IHandle(Of MenuCurso.AlterouDistribuicaoCurricular).React

        _callBack = True
        FillGridAnoDisciplina(True)
        _callBack = False
    End Sub

    Public Sub New()

        ' A chamada é exigida pelo Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Bus registration happens only at runtime, never in the designer.
    ''' </summary>
    Private Sub MenuPlanificacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not MyBase.IsInDesignMode Then
            Bus.Register(Of MenuCurso.AlterouMatrizCurricular)(Me)
            Bus.Register(Of MenuCurso.AlterouDistribuicaoCurricular)(Me)
        End If

    End Sub

    ''' <summary>
    ''' Acts only when the course changes, so a repeated call for the same course keeps the
    ''' selection and unsaved edits. The preference is loaded before the grid fill because
    ''' FillGridAnoDisciplina filters on cbxShowOnlyVisible.Checked. For example, switching from
    ''' course 5 to course 7 clears the selection, resets the editor and opens course 7's first row.
    ''' </summary>
    Public Sub PopulateForm(ByVal pkCurso As Integer)

        If (pkCurso <> _fkCurso) Then
            FillRpts()

            Me._fkCurso = pkCurso
            Me._disciplinaEscolhida = Nothing
            _callBack = True
            ctrPlanificacao.Reset()
            CarregaEstadoVisibilidadeDisciplinas()
            FillGridAnoDisciplina(False)

            ' If the filter leaves no rows, the editor stays reset and _disciplinaEscolhida stays
            ' Nothing.
            If (Me.DGAnoDisciplina.Rows.Count > 0) Then
                Dim disciplina = DirectCast(DGAnoDisciplina.Rows(0).Tag, DTODisciplinasDoAnoDoCurriculo)
                FillPlanificacaoDisciplina(disciplina)

            End If
            _callBack = False
        End If

    End Sub
    Private Sub FillRpts()
        Dim lista As New List(Of IAmReportButton)
        lista.AddRange(New IAmReportButton() {
            New EB207(True)
        })
        BarraImpressoesHelper.BuildBarraImpressoes(pnlBarra, lista.ToArray)
    End Sub

    ''' <summary>
    ''' With unsaved changes, Yes saves first and then applies the new filter. A failed save reloads
    ''' the stored preference into the checkbox under _callBack, which undoes the click without
    ''' re-entering this handler. No applies the filter, which repopulates the editor.
    ''' </summary>
    Private Sub cbxShowAll_CheckedChanged(sender As Object, e As EventArgs) Handles cbxShowOnlyVisible.CheckedChanged
        If _populated Then
            If Not _callBack Then
                If ctrPlanificacao.HasChanges Then
                    MyMsg.YN("Pretende gravar as alterações à planificação dos conteúdos programáticos da disciplina?", "Aviso", True,
                         Sub()
                             If ctrPlanificacao.SaveChanges() Then
                                 AlteraVisibilidadeDisciplinas()
                             Else
                                 _callBack = True
                                 CarregaEstadoVisibilidadeDisciplinas()
                                 _callBack = False
                             End If
                         End Sub,
                         AddressOf AlteraVisibilidadeDisciplinas)
                Else
                    AlteraVisibilidadeDisciplinas()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The preference object comes from the checkbox Tag set by
    ''' CarregaEstadoVisibilidadeDisciplinas. The editor is reloaded for the current subject even if
    ''' the new filter hides its row; with no subject open, that step returns at once.
    ''' </summary>
    Private Sub AlteraVisibilidadeDisciplinas()
        Dim soPauta = cbxShowOnlyVisible.Checked
        Dim preferenciasUI = TryCast(cbxShowOnlyVisible.Tag, PreferenciasMostraDisciplinasPauta)
        preferenciasUI.SoDisciplinasPauta = soPauta
        PreferenciasMostraDisciplinasPauta.Save(preferenciasUI)
        FillGridAnoDisciplina(True)
        FillPlanificacaoDisciplina(_disciplinaEscolhida)
    End Sub

    ''' <summary>
    ''' Rows come from the course's subjects for the session's school year, sorted by year and then
    ''' subject order. When the checkbox is checked, subjects not shown on the pauta are skipped.
    ''' Each row's Tag holds its DTO, which the click and selection code read back.
    ''' </summary>
    Private Sub FillGridAnoDisciplina(Optional ByVal preSelect As Boolean = False)

        Dim lista = (New Global.InovarServices.EnsinoBasico.CurriculosService).DaListaDisciplinasPorAnoDoCurriculo(_fkCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro, True, False)


        Me.DGAnoDisciplina.Rows.Clear()
        For Each item In From x As DTODisciplinasDoAnoDoCurriculo In lista
                         Order By x.FK_Ano, x.OrdemDisciplina
            If Not cbxShowOnlyVisible.Checked OrElse item.MostrarNaPauta Then
                Dim ano = (New Global.InovarServices.GLOBAL_.UtilService).DaListaNomeAnoEscolar(New List(Of Integer)({item.FK_Ano})).First.Value
                DGAnoDisciplina.Rows.Add($"{ano.NomeAbreviadoParaTurma}   {item.NomeDisciplina} {item.GrupoOpcaoDisciplinar}", "")

                Me.DGAnoDisciplina.LastRow.Tag = item

                ' A row counts as the open subject only when year, subject key, option group and
                ' name all match.
                If preSelect AndAlso Not IsNothing(_disciplinaEscolhida) AndAlso
                        _disciplinaEscolhida.FK_Ano = item.FK_Ano AndAlso
                        _disciplinaEscolhida.PK_Disciplina = item.PK_Disciplina AndAlso
                        _disciplinaEscolhida.FK_GrupoOpcaoDisciplinar = item.FK_GrupoOpcaoDisciplinar AndAlso
                        _disciplinaEscolhida.NomeDisciplina = item.NomeDisciplina Then
                    Me.DGAnoDisciplina.CurrentCell() = Me.DGAnoDisciplina.LastRow.Cells(0)
                End If


            End If
        Next

    End Sub

    Private Sub SeleccionaDisciplinaGrid(ByVal disciplina As DTODisciplinasDoAnoDoCurriculo)
        For Each var In DGAnoDisciplina.Rows
            Dim row = DirectCast(var, Gizmox.WebGUI.Forms.DataGridViewRow)
            Dim item = DirectCast(row.Tag, DTODisciplinasDoAnoDoCurriculo)
            ' Uses the same four-field match as FillGridAnoDisciplina and selects only the first
            ' matching row; if no row matches, the selection is left unchanged.
            If disciplina.FK_Ano = item.FK_Ano AndAlso
                        disciplina.PK_Disciplina = item.PK_Disciplina AndAlso
                        disciplina.FK_GrupoOpcaoDisciplinar = item.FK_GrupoOpcaoDisciplinar AndAlso
                        disciplina.NomeDisciplina = item.NomeDisciplina Then
                Me.DGAnoDisciplina.CurrentCell() = Me.DGAnoDisciplina.Rows(row.Index).Cells(0)
                Return
            End If
        Next

    End Sub

    Private Sub DGAnoDisciplina_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGAnoDisciplina.CellClick

        If DGAnoDisciplina.SkipCellClick(e) Then Return

        Dim disciplina = DirectCast(DGAnoDisciplina.Rows(e.RowIndex).Tag, DTODisciplinasDoAnoDoCurriculo)

        If ctrPlanificacao.HasChanges Then
            ' A prompt appears only when the clicked row is a different subject; clicking the open
            ' subject while it has edits does nothing.
            If disciplina.FK_Ano <> _disciplinaEscolhida.FK_Ano OrElse
                    disciplina.FK_GrupoOpcaoDisciplinar <> _disciplinaEscolhida.FK_GrupoOpcaoDisciplinar OrElse
                    disciplina.PK_Disciplina <> _disciplinaEscolhida.PK_Disciplina Then
                MyMsg.YN("Pretende gravar as alterações à planificação dos conteúdos programáticos da disciplina?", "Aviso", True,
                         Sub()
                             If ctrPlanificacao.SaveChanges() Then
                                 FillPlanificacaoDisciplina(disciplina)
                             Else
                                 ' After a failed save, the previous subject's row is reselected
                                 ' so the grid matches what the editor still shows.
                                 _callBack = True
                                 SeleccionaDisciplinaGrid(Me._disciplinaEscolhida)
                                 _callBack = False
                             End If
                         End Sub,
                         Sub()
                             FillPlanificacaoDisciplina(disciplina)
                         End Sub)
            End If

        Else
            FillPlanificacaoDisciplina(disciplina)
        End If
    End Sub

    Private Sub FillPlanificacaoDisciplina(disciplina As DTODisciplinasDoAnoDoCurriculo)

        ' A Nothing subject is ignored, which covers AlteraVisibilidadeDisciplinas being called
        ' before any subject was opened.
        If IsNothing(disciplina) Then Return

        Me._disciplinaEscolhida = disciplina
        Me.ctrPlanificacao.Populate(
                AcessoPorJanelaHelper.GetFromAppState.DaConfiguracao(Grupo, NomeDescritivo),
                Me._fkCurso,
                disciplina.FK_Ano,
                disciplina.PK_Disciplina,
                disciplina.FK_GrupoOpcaoDisciplinar,
                disciplina.FK_TipoDisciplina,
                0,
                SessionHelper.GetFromSession.AnoLectivo.Inteiro,
                InovarMais.Core.[Shared].AppItem.Alunos)

    End Sub

    Private Sub CarregaEstadoVisibilidadeDisciplinas()

        ' The preference is read per course, school year and application, then kept on the
        ' checkbox Tag so AlteraVisibilidadeDisciplinas can update and save the same object.
        Dim preferências = PreferenciasMostraDisciplinasPauta.Get(Me._fkCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro, InovarMais.Core.[Shared].AppItem.Alunos)

        _populated = False
        Me.cbxShowOnlyVisible.Tag = preferências
        cbxShowOnlyVisible.Checked = preferências.SoDisciplinasPauta

        _populated = True
    End Sub

End Class
