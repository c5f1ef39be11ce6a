' User control that lists a degree course's subjects in a grid and lets users with write access
' change each subject's evaluation type and save it. Calling Load registers it for course-click
' messages on the bus, and React then refills the evaluation-type combo and the grid for the
' clicked course. Each grid row keeps its source record in Tag, which the save handler reads back
' to pair the record's distribution id with the chosen combo value. A dirty-warning helper, wired
' to the save button and grid on the form's Load event, is disabled while the grid is refilled and
' re-enabled afterwards.
Imports InovarMais.Core.Bus
Imports InovarServices.AcessoMenusAlunos
Imports InovarMais.Core.Web.Extensions.UI

Public Class DisciplinasLicenciatura
    Inherits InovarMais.Core.Web.UserControlBase
    Implements IMenuCursos
    Implements IHandle(Of Msg.MenuCursoLicenciatura.ClicouNoCurso)

    ''' <summary>
    '''     Load deste UserControl
    ''' </summary>
    Public Overloads Sub Load(confp As ConfiguracaoDeAcesso) Implements IMenuCursos.Load
        ' Course clicks reach React only once this registration has run.
        Register(Of Msg.MenuCursoLicenciatura.ClicouNoCurso)(Me)
        Me.confp = confp
        ' Without write permission, both buttons are hidden and the grid is read-only.
        btConfigurarAvaliacaoQualitativa.Visible = confp.Gravar
        btGravar.Visible = confp.Gravar
        dg.ReadOnly = Not confp.Gravar
    End Sub

    Private confp As ConfiguracaoDeAcesso

    ''' <summary>
    '''     Implements de Ihandle para fazer acesso via bus
    ''' </summary>
    Public Shadows ReadOnly Property Identity As String Implements IHandle(Of Msg.MenuCursoLicenciatura.ClicouNoCurso).Identity
        Get
            Return MyBase.SessionId
        End Get
    End Property

    Private dirtyWarning As New WarningOnDirty

    ''' <summary>
    '''     Acao a tomar quando um curso é clicado
    ''' </summary>
    Public Overloads Sub React(message As Msg.MenuCursoLicenciatura.ClicouNoCurso) _
        Implements IHandle(Of Msg.MenuCursoLicenciatura.ClicouNoCurso).React
        ' A course key of 0 just clears the grid; any other key refills both the combo and the
        ' grid.
        If message.PK_Curso = 0 Then
            dg.Clear
        Else
            dirtyWarning.SetWarningsToEnableTo(False)
            dirtyWarning.SetOriginalWarningControlTemplate()
            ' The combo is filled before the rows, so each row's TipoAvaliacaoId can match a key
            ' in the combo's data source.
            PreencheComboTipoAvaliacao()
            PreencheDisciplinas(message.PK_Curso)
            dirtyWarning.SetWarningsToEnableTo(True)
        End If
    End Sub

    Private Sub PreencheComboTipoAvaliacao()
        Dim dt As New DataTable
        dt.Columns.Add("FK_TipoAvaliacao", GetType(Integer))
        dt.Columns.Add("Tipo", GetType(String))
        dt.AcceptChanges()
        ' Key 0 is the "no evaluation" entry, so rows whose TipoAvaliacaoId is 0 display this
        ' text.
        dt.Rows.Add(0, "S/ Avaliação")
        dt.AcceptChanges()

        dgtcmbAvaliacao.DataSource = Nothing
        dgtcmbAvaliacao.Items.Add("S/ Avaliação")

        With New InovarServices.GLOBAL_.UtilService
            ' Each fetched type is added twice: as an (id, text) data row and as a plain combo
            ' item.
            For Each tp In .DaListaTipoAvaliacao({2, 5})
                dt.Rows.Add(tp.PK_TipoAvaliacao, tp.Valor)
                dgtcmbAvaliacao.Items.Add(tp.Valor)
            Next
        End With

        dt.AcceptChanges()
        ' The value member is the integer key and the display member is the text, so grid cells
        ' hold ids.
        dgtcmbAvaliacao.SetDataSource(dt, "FK_TipoAvaliacao", "Tipo")
    End Sub

    Private Sub PreencheDisciplinas(cursoId As Integer)
        dg.Clear

        Dim Ser = New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout
        For Each DistribuicaoCurricularLicenciado In Ser.DaListaDisciplinasECargaHorariaLicenciatura(cursoId)
            ' Rows.Add returns the new row's index, which every cell write below uses.
            Dim indx = dg.Rows.Add
            dg(dgtAno.Index, indx).Value = DistribuicaoCurricularLicenciado.Ano
            dg(dgtCarac.Index, indx).Value = DistribuicaoCurricularLicenciado.Caracteristicas
            dg(dgtcmbAvaliacao.Index, indx).Value = DistribuicaoCurricularLicenciado.TipoAvaliacaoId
            dg(dgtDisciplina.Index, indx).Value = DistribuicaoCurricularLicenciado.Disciplina
            dg(dgtHoras.Index, indx).Value = DistribuicaoCurricularLicenciado.CargaHoraria
            dg(dgtSemestre.Index, indx).Value = DistribuicaoCurricularLicenciado.Semestre
            dg(dgtTipo.Index, indx).Value = DistribuicaoCurricularLicenciado.Tipo
            dg(dgtECTS.Index, indx).Value = DistribuicaoCurricularLicenciado.ECTS
            ' btGravar_Click casts this Tag back to read DistribuicaoCurricularId.
            dg.Rows(indx).Tag = DistribuicaoCurricularLicenciado
        Next
    End Sub

    Private Sub btConfigurarAvaliacaoQualitativa_Click(sender As Object, e As EventArgs) _
        Handles btConfigurarAvaliacaoQualitativa.Click
        ' Opens the qualitative evaluation configuration dialog modally with a fixed
        ' education-level key.
        Dim frm As New JConfigurarAvaliacaoQualitativa With {._PKNivelEnsino = 43}
        frm.PopulateForm()
        frm.ShowDialog()
    End Sub

    Private Sub btGravar_Click(sender As Object, e As EventArgs) Handles btGravar.Click
        Dim lst As New List(Of InovarServices.EnsinoBasico.MatrizCurricular.Curso.Service.DistribuicaoCurricular)
        For Each row As Gizmox.WebGUI.Forms.DataGridViewRow In dg.Rows
            ' The cast requires each row's Tag to be the record stored by PreencheDisciplinas.
            Dim ddc = CType(row.Tag, InovarServices.EnsinoBasico.CurriculosServiceNovoLayout.MatrizCurricularLicenciatura)
            lst.Add( _
                New InovarServices.EnsinoBasico.MatrizCurricular.Curso.Service.DistribuicaoCurricular With _
                {
                    .Id = ddc.DistribuicaoCurricularId,
                    .TipoAvaliacaoId = CInteger(row.Cells(dgtcmbAvaliacao.Index).Value)
                })
        Next
        Dim seshHelper = SessionHelper.GetFromSession
        ' The service is built with the session user's name and the caller's IP.
        Dim ser As New InovarServices.EnsinoBasico.MatrizCurricular.Curso.Service(seshHelper.User.Nome,
                                                                                 General.GetCallerIP(Me))
        ser.GravarDistribuicoesCurriculares(lst)
    End Sub

    Private Sub DisciplinasLicenciatura_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' btGravar becomes the warning control, and grid edits mark the control dirty.
        dirtyWarning.SetWarningControl(btGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty(dg)
    End Sub
End Class
