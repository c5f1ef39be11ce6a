' Shows the disciplines of a course in a grid and announces on the message bus which discipline
' the user picks. The control subscribes to two course-click messages and one curriculum-change
' message, and each of them rebuilds the grid. The rebuild always puts a "<Global>" entry first,
' then loads disciplines from the course service for InovarProfissional or from the curriculum
' service otherwise. It then selects the first row. A row selection publishes
' DisciplinaDoCursoClicada. When the parent has locked row changes, the user is asked first, and
' answering no reselects the previously confirmed row, which is kept in DG.Tag.
Imports InovarMais.Core.Bus
Imports System.Data.Sql
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Forms
Imports System.Linq
Imports Utils
Imports InovarServices
Imports InovarServices.EnsinoBasico
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DALDTOs
Imports InovarServices.DALDTOs
Imports InovarMais.Core.Shared
Imports InovarProfissionalDAL.DAL
Imports System.Collections.Generic
Imports System.ComponentModel

Public Class DisciplinasDoCurso
    Inherits UserControlBase
    Implements IHandle(Of EnsinoBasico.Msg.MenuCurso.ClicouNoCurso)
    Implements IHandle(Of EnsinoBasico.Msg.MenuCursoProfissional.ClicouNoCurso)

    Implements IHandle(Of EnsinoBasico.Msg.MenuCurso.AlterouMatrizCurricular)


    Private _pkCurso As Integer
    Private _app As AppItem

    'Variavel com id da turma
    Private _idTurma1 As Integer
    Private _idTurma2 As Integer
    Private _idTurma3 As Integer

    ''' <summary>
    ''' Set only by the InovarProfissional message and compared against 2017 to decide whether names
    ''' get the " (Não Oficial)" suffix.
    ''' </summary>
    Dim _anoInicialCurso As Int32

    'PBI - Grupos de Opção Disciplinar
    Private _CanIClickOnDGRow As Boolean = True
    ''' <summary>
    ''' Question text shown in the yes/no prompt when _CanIClickOnDGRow is False.
    ''' </summary>
    Private _WarningIfOtherRowIsClicked As String

    ''' <summary>
    ''' Sentinel discipline key for the "&lt;Global&gt;" row; ContinueWithRowSelection compares
    ''' against it to set the global flag of the published message.
    ''' </summary>
    Private Const DISCIPLINA_GLOBAL_ID As Integer = -9999
    Private Const DISCIPLINA_GLOBAL As String = "<Global>"

    Public Sub New()
        InitializeComponent()
    End Sub


#Region "PUBLIC PROPERTIES"
    <Browsable(False)> _
    Public WriteOnly Property CanIClickOnDGRow As Boolean
        Set(value As Boolean)
            _CanIClickOnDGRow = value
        End Set
    End Property

    <Browsable(False)> _
    Public WriteOnly Property WarningIfOtherRowIsClicked As String
        Set(value As String)
            _WarningIfOtherRowIsClicked = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' All three subscriptions report the same identity, the session id.
    ''' </summary>
    Public ReadOnly Property Identity As String Implements IHandle(Of EnsinoBasico.Msg.MenuCurso.ClicouNoCurso).Identity, IHandle(Of EnsinoBasico.Msg.MenuCursoProfissional.ClicouNoCurso).Identity, IHandle(Of EnsinoBasico.Msg.MenuCurso.AlterouMatrizCurricular).Identity
        Get
            Return Me.SessionId
        End Get
    End Property

    Private Sub DisciplinasDoCurso_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Subscriptions start on Load, so no React runs before the control is loaded.
        Bus.Register(Of EnsinoBasico.Msg.MenuCurso.ClicouNoCurso)(Me)
        Bus.Register(Of EnsinoBasico.Msg.MenuCursoProfissional.ClicouNoCurso)(Me)
        Bus.Register(Of EnsinoBasico.Msg.MenuCurso.AlterouMatrizCurricular)(Me)
        SetAutoWidth()
    End Sub

    ''' <summary>
    ''' Only the course and app are updated here; the turma ids and starting year keep earlier
    ''' values, but the curriculum branch of PreencherDG does not read them.
    ''' </summary>
    Public Sub React(ByVal message As EnsinoBasico.Msg.MenuCurso.ClicouNoCurso) Implements IHandle(Of EnsinoBasico.Msg.MenuCurso.ClicouNoCurso).React
        Me._pkCurso = message.PK_Curso
        Me._app = AppItem.InovarConfig
        PreencherDG()
    End Sub

    Public Sub React(ByVal message As EnsinoBasico.Msg.MenuCursoProfissional.ClicouNoCurso) Implements IHandle(Of EnsinoBasico.Msg.MenuCursoProfissional.ClicouNoCurso).React
        Me._app = AppItem.InovarProfissional
        Me._pkCurso = message.PK_Curso
        Me._idTurma1 = message.PK_Turma1
        Me._idTurma2 = message.PK_Turma2
        Me._idTurma3 = message.PK_Turma3
        Me._anoInicialCurso = message.AnoLectivo
        PreencherDG()
    End Sub

    ''' <summary>
    ''' Rebuilds with the course and app already stored by an earlier click message.
    ''' </summary>
    Public Sub React(ByVal message As Msg.MenuCurso.AlterouMatrizCurricular) Implements IHandle(Of Msg.MenuCurso.AlterouMatrizCurricular).React
        PreencherDG()
    End Sub

    Private Sub PreencherDG()
        ' Clears any lock so that the automatic selection at the end of the rebuild publishes
        ' without prompting.
        _CanIClickOnDGRow = True
        DG.Clear()

        Call AdicionaDisciplinaGlobal()

        Dim ListDisciplinas As New List(Of DTODisciplinasDoCurriculo)
        If _app = AppItem.InovarProfissional Then
            Dim ListCurso = New CursoService().PreencheDisciplinasCursoDisponivel(_idTurma1, _idTurma2, _idTurma3)
            For Each pos As DTODisciplinasCurso In ListCurso
                ' Disciplines with zero total hours are left out of the grid.
                If pos.HorasTotal <> 0 Then

                    Dim idDisciplina As Integer = pos.Fk_Disciplina

                    'EXCEÇÃO DOS NÃO OFICIAIS
                    If UCase(pos.NomeExtenso) = "EDUCAÇÃO MORAL E RELIGIOSA" AndAlso _anoInicialCurso >= 2017 Then
                        ' For example, when the course started in 2017 or later and the list has
                        ' "Educação Moral e Religiosa" plus a different discipline with internal
                        ' code "1", this entry is shown as "Educação Moral e Religiosa (Não
                        ' Oficial)". The four blocks below follow the same pattern with codes "2"
                        ' to "5".
                        If ListCurso.Exists(Function(x) x._CodigoInternoDisciplina = "1" AndAlso x.Fk_Disciplina <> idDisciplina) Then
                            pos.NomeExtenso += " (Não Oficial)"
                        End If
                    End If

                    If UCase(pos.NomeExtenso) = "CIDADANIA E DESENVOLVIMENTO" AndAlso _anoInicialCurso >= 2017 Then
                        If ListCurso.Exists(Function(x) x._CodigoInternoDisciplina = "2" AndAlso x.Fk_Disciplina <> idDisciplina) Then
                            pos.NomeExtenso += " (Não Oficial)"
                        End If
                    End If

                    If UCase(pos.NomeExtenso) = UCase("Português Língua Não Materna") AndAlso _anoInicialCurso >= 2017 Then
                        If ListCurso.Exists(Function(x) x._CodigoInternoDisciplina = "3" AndAlso x.Fk_Disciplina <> idDisciplina) Then
                            pos.NomeExtenso += " (Não Oficial)"
                        End If
                    End If

                    If UCase(pos.NomeExtenso) = UCase("Língua Gestual Portuguesa") AndAlso _anoInicialCurso >= 2017 Then
                        If ListCurso.Exists(Function(x) x._CodigoInternoDisciplina = "4" AndAlso x.Fk_Disciplina <> idDisciplina) Then
                            pos.NomeExtenso += " (Não Oficial)"
                        End If
                    End If

                    If UCase(pos.NomeExtenso) = UCase("Língua Portuguesa Escrita como Segunda Língua") AndAlso _anoInicialCurso >= 2017 Then
                        If ListCurso.Exists(Function(x) x._CodigoInternoDisciplina = "5" AndAlso x.Fk_Disciplina <> idDisciplina) Then
                            pos.NomeExtenso += " (Não Oficial)"
                        End If
                    End If

                    ' Converts the service row into the same DTO type that the curriculum service
                    ' returns, so the loop below handles both sources alike.
                    ListDisciplinas.Add(New DTODisciplinasDoCurriculo(pos.IDMatrizCurricular, pos.NomeExtenso, True, "", "", "", pos.Fk_Disciplina, 0, pos.Ordem, False))

                End If
            Next
        Else
            ' The non-professional path reads the curriculum of the course by its key, with no
            ' name adjustments.
            ListDisciplinas = (New CurriculosService).DaListaDisciplinasDoCurriculo(_pkCurso)
        End If

        ' Only active entries are shown. The grid text is the display name, and the full DTO goes
        ' into the row Tag.
        For Each pos As DTODisciplinasDoCurriculo In ListDisciplinas
            If pos.Activo Then
                Dim nomeDisc As String = pos.NomeDisciplina
                If pos.FK_GrupoOpcaoDisciplinar > 0 Then
                    ' For example, "Matemática" in option group "A" is shown as "Matemática (A)".
                    nomeDisc += " (" & pos.GrupoOpcaoDisciplinar & ")"
                End If
                DG.Rows.Add(nomeDisc)
                DG.LastRow.Tag = pos
            End If
        Next

        If DG.Rows.Count > 0 Then
             ' Calls the index overload directly, bypassing SkipCellClick, so row 0 (the
             ' "<Global>" row) is announced after each rebuild.
             DG_CellClick(0)
        End If

    End Sub

    Private Sub AdicionaDisciplinaGlobal()
        ' Matrix key 0 and the sentinel discipline key mark this row as not belonging to any
        ' curriculum entry.
        Dim disc As New DTODisciplinasDoCurriculo(0, DISCIPLINA_GLOBAL, True, "", "", "", DISCIPLINA_GLOBAL_ID, 0, 0, False)
        DG.Rows.Add(disc.NomeDisciplina)
        DG.LastRow.Tag = disc
    End Sub

    Private Sub DG_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DG.CellBeginEdit

    End Sub

    Private Sub DG_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellClick

        ' Clicks that the grid's SkipCellClick rejects are ignored.
        If DG.SkipCellClick(e) Then Return

        DG_CellClick(e.RowIndex)

    End Sub

    Private Sub DG_CellClick(rowIndex As Int32)
        ' When locked, the choice is deferred to the yes/no dialog. Yes continues with the clicked
        ' row, and no restores the row last stored in DG.Tag.
        If Not _CanIClickOnDGRow Then
            'Uh oh, perguntemos ao utilizador antes deixar continuar com o click numa row diferente.
            Dim _OldRowIndex As Integer = Utils.CInteger(Me.DG.Tag)
            MyMsg.YN(_WarningIfOtherRowIsClicked, AddressOf ContinueWithRowSelection, rowIndex, AddressOf ForceRowSelectedOnUI, _OldRowIndex)
            Return
        End If

        ContinueWithRowSelection(rowIndex)
    End Sub

    Private Sub ForceRowSelectedOnUI(ByVal rowIndex As Int32)
        ' Indices outside the grid leave the selection untouched.
        If rowIndex.IsBetween(0, Me.DG.Rows.Count) Then
            For Each r As DataGridViewRow In Me.DG.Rows
                ' Selects only the restored row and deselects every other row.
                r.Selected = (r.Index = rowIndex)
            Next
        End If
    End Sub

    Private Sub ContinueWithRowSelection(ByVal rowIndex As Int32)
        ' The Tag set in PreencherDG or AdicionaDisciplinaGlobal supplies the keys for the
        ' message.
        Dim pos As DTODisciplinasDoCurriculo = Me.DG.Rows(rowIndex).Tag
        Bus.Publish(New Msg.DisciplinaDoCursoClicada(Me.SessionId, pos.Pk_MatrizCurricular, pos.PK_Disciplina, pos.PK_Disciplina = DISCIPLINA_GLOBAL_ID, pos.FK_GrupoOpcaoDisciplinar, Me._pkCurso))

        ' Stored after publishing so that a declined later click can return to this row.
        Me.DG.Tag = rowIndex
    End Sub
    Public Sub SetAutoWidth()
        ' The discipline column fills whatever width the empty column leaves.
        dgtDisciplina.Width = Width - dgtEmpty.Width
    End Sub

End Class
