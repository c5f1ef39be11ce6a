' Shows a course's name and its ordinance text for a class, lets only certain roles edit the
' ordinance, and saves it, raising Closed afterwards. _idTurma must be set before PopulateForm and
' Save are called, since both look up the ordinance by class and course.
Imports InovarMais.Core.Web.Extensions.UI

Public Class JEditarPortariaCursoProfissional : Inherits Gizmox.WebGUI.Forms.UserControl : Implements JInsereCurso.I

    Private pCursoId As Integer = 0
    Public _idTurma As Integer = 0

    Public Event Closed() Implements JInsereCurso.I.Closed


    Public Sub PopulateForm(nivelEnsinoId As Integer, cursoId As Integer, nome As String) Implements JInsereCurso.I.PopulateForm
        pCursoId = cursoId

        Dim sCurso = New InovarProfissionalDAL.DAL.CursoService
        txtCurso.Text = sCurso.GetNomeCurso(pCursoId)
        txtPortaria.Text = sCurso.DaPortariaCursoPelaTurma(_idTurma, pCursoId)


        Dim oSessaoDirector As Utilizador = SessionHelper.GetFromSession().User
        Dim iEditar As Boolean = True
        ' iEditar is always True, so the field is disabled only when the user has none of the
        ' three roles.
        If iEditar <> oSessaoDirector.E_INOVAR _
            AndAlso iEditar <> oSessaoDirector.E_Administrador _
            AndAlso iEditar <> oSessaoDirector.E_CoordenadorProfissinal Then
            '' Um Coordenador SO pode aceder a funcionalidade se for Profissional
            txtPortaria.Enabled = False
        End If

    End Sub

    Public Sub Save() Implements JInsereCurso.I.Save
        Dim sCurso = New InovarProfissionalDAL.DAL.CursoService
        sCurso.UpdatePortariaCurso(pCursoId, _idTurma, txtPortaria.Text, General.GetCallerIP(Me), ConstroiNomeUtilizadorParaLOGS(General.GetCallerIP(Me)))

        RaiseEvent Closed()
    End Sub

End Class
