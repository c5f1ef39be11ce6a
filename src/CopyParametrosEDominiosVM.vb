' A view model for copying parameter and domain records (rParametroEDominio) from an origin course
' to a destination course. The constructor builds the school-year list. GetCursos fills the course
' pickers. SetCursoOrigem loads the origin records into lDisciplinas, and the AddParam and
' RemoveParam overloads build the selection in lToCopy. Save checks the selection and passes it to
' CopyParametrosEDominiosService. SetAno must come before SetCursoOrigem, because the
' non-profissional load reads anoLetivo. The destination year comes from the session instead.
Imports System.Web
Imports InovarMais.Core.Extensions.Data
Imports Inovar_DAL
Imports InovarMais.Core
Imports InovarPedagogico
Imports InovarServices
Imports InovarServices.DALDTOs
Imports InovarServices.EnsinoBasico.CopyParametrosEDominiosService
Imports InovarServices.EnsinoBasico
Imports Gizmox.WebGUI.Common.Resources
Public Class CopyParametrosEDominiosVM

   Private myAppSession As ApplicationHelper
   ''' <summary>
   ''' Rows are (year, text) pairs, and a 0 placeholder row is always first.
   ''' </summary>
   Private dtAno As DataTable
   Private anoLetivo As Integer
   Private idCursoOrigem As Integer
   Private idCursoDestino As Integer
   Private _app As InovarMais.Core.Shared.AppItem = InovarMais.Core.Shared.AppItem.EnsinoBasico
   Private _usaProfissional As Boolean
   Private _numeroOfertaCursoOrigem As Integer
   Private _numeroOfertaCursoDestino As Integer

   ''' <summary>
   ''' Holds Nothing until SetCursoOrigem runs, so the lookup and selection methods depend on that
   ''' call first.
   ''' </summary>
   Private lDisciplinas As List(Of rParametroEDominio)
   ''' <summary>
   ''' Selected records are held as deep clones. They are matched by IdMatrizCurricular, Parametro,
   ''' DescricaoArea and App.
   ''' </summary>
   Private lToCopy As New List(Of rParametroEDominio)

   Public Sub New()
      Me.New(InovarMais.Core.Shared.AppItem.EnsinoBasico)
   End Sub
   Public Sub New(app As InovarMais.Core.Shared.AppItem)
      _app = app
      myAppSession = ApplicationHelper.GetFromApplication
      Dim listaAnos As New List(Of DTOAnoLectivoSimples)
      ' Years are loaded from the profissional DAL only when the app is Profissional and the
      ' TemProfissional setting is on. Otherwise a Profissional view model gets only the
      ' placeholder row.
      If _app = InovarMais.Core.Shared.AppItem.Profissional Then

         _usaProfissional = ApplicationHelper.GetFromApplication.Config.TemProfissional
         If _usaProfissional Then
            For Each rw As DataRow In (New InovarProfissionalDAL.DAL.AnoLectivoService).DaListaAnosLectivos(myAppSession.Escola.ID).Tables(0).Rows
               listaAnos.Add(New DTOAnoLectivoSimples(rw.Try(InovarProfissionalDAL.DAL.AnoLectivo.Columns.Ano, 0), rw.Try(InovarProfissionalDAL.DAL.AnoLectivo.Columns.AnoLectivoX, "")))
            Next
         End If

      Else
         For Each al In (New InovarServices.EnsinoBasico.AnoLectivoService).DaListaAnoLectivoParaMenu(myAppSession.Escola.ID)
            listaAnos.Add(New DTOAnoLectivoSimples(al.AnoLetivo, al.AnoLetivoTexto))
         Next
      End If
      dtAno = New DataTable

      dtAno.SetStructure()
      dtAno.Rows.Add(0, "<Ano Letivo>")

      If listaAnos.Any Then
         ' Grouping collapses duplicate years into one row, keeping the text of the first entry.
         ' For example, two entries for 2023 give a single 2023 row.
         For Each kvp In listaAnos.OrderByDescending(Function(x) x.AnoLetivo).GroupBy(Function(x) x.AnoLetivo).ToDictionary(Function(x) x.Key, Function(y) y.First.AnoLetivoTexto)
            dtAno.Rows.Add(kvp.Key, kvp.Value)
         Next
      End If

   End Sub
   Public Function GetAnosLetivos() As DataTable
      Return dtAno
   End Function

   Public Sub SetAno(ano As Integer)
      anoLetivo = ano
   End Sub

   Public Function GetCursos(cursosDeDestino As Boolean) As DataTable
      Dim anoLectivo As Integer = 0

      Dim dt As New DataTable

      dt.SetStructure()
      ' The third column carries the course offering number, which is 0 for placeholders and
      ' non-profissional courses.
      dt.Columns.Add("NumeroOfertaCurso", GetType(Integer))
      dt.AcceptChanges()
      Dim SH As SessionHelper = SessionHelper.GetFromSession()
      If cursosDeDestino Then
         ' Destination courses are listed for the session's current year. Origin courses use the
         ' year stored by SetAno.
         anoLectivo = If(_usaProfissional, SH.AnoLectivoProfissional.AnoLectivoInteiro, SH.AnoLectivo.Inteiro)

         dt.Rows.Add(0, "<Curso destino>", 0)
      Else
         anoLectivo = anoLetivo
         dt.Rows.Add(0, "<Curso origem>", 0)

      End If


      If _app = InovarMais.Core.Shared.AppItem.Profissional AndAlso _usaProfissional Then
         Dim l = MenuCursosVM.GetCursosProfissional(True, anoLectivo)
         For Each c In l
            dt.Rows.Add(c.CursoId, c.Nome & " (" & c.AnoInicioAnoTermo & ") » " & c.Turma, c.OfertaCurso)
         Next
      Else
         Dim cs = New InovarServices.EnsinoBasico.CurriculosServiceNovoLayout()
         Dim cursos = cs.DaListaNivelEnsinoECursos(myAppSession.Escola.ID, True, myAppSession.Escola.Acores, True, anoLectivo)
         Dim tipoCEFs = cs.DaListaTiposCEFs()
         For Each crs In cursos
            ' Profij courses are never offered.
            If Not crs.Profij Then
               Dim cursoNome = crs.Nome
               ' Regular courses are shown by DecretoLei, while CEF and vocational courses keep
               ' Nome.
               If Not crs.CEF AndAlso Not crs.Vocacional Then
                  cursoNome = crs.DecretoLei
               End If
               Dim formattedCursoName = cursoNome
               If tipoCEFs.ContainsKey(crs.FK_NivelEnsino) Then
                  formattedCursoName &= " (" & tipoCEFs(crs.FK_NivelEnsino) & ")"
               End If
               'anos letivos apenas para os cursos CEF e ProfissionalizanteVocacional 
               If crs.CEF OrElse crs.Vocacional Then
                  ' The + binds before &, so the end year is incremented first. For example,
                  ' AnoLectivoInicio 2020 and AnoLectivoFim 2021 give " (2020/2022)".
                  formattedCursoName &= " (" & crs.AnoLectivoInicio & "/" & crs.AnoLectivoFim + 1 & ")"
               End If
               ' Level 39 discards every suffix added above and shows only Nome.
               If crs.FK_NivelEnsino = 39 Then
                  cursoNome = crs.Nome
                  formattedCursoName = crs.Nome
               End If
               dt.Rows.Add(crs.PK_Curso, formattedCursoName, 0)
            End If
         Next
      End If


      Return dt
   End Function

   Public Sub SetCursoOrigem(idCurso As Integer, numeroOfertaCurso As Integer)
      idCursoOrigem = idCurso
      _numeroOfertaCursoOrigem = numeroOfertaCurso
      ' The placeholder id 0 clears the records, so nothing from a previous origin remains
      ' listable.
      If idCurso = 0 Then
         lDisciplinas = New List(Of rParametroEDominio)
      Else
         If _app = InovarMais.Core.Shared.AppItem.Profissional AndAlso _usaProfissional Then
            ' Profissional records are fetched by offering number. The others are fetched by year
            ' and course id.
            lDisciplinas = InovarServices.EnsinoBasico.CopyParametrosEDominiosService.GetAllDataProfissional(_numeroOfertaCursoOrigem)
         Else
            lDisciplinas = CopyParametrosEDominiosService.GetAllData(anoLetivo, idCursoOrigem)
         End If
      End If
   End Sub

   ''' <summary>
   ''' Only stores the ids, and nothing is loaded for the destination.
   ''' </summary>
   Public Sub SetCursoDestino(idCurso As Integer, numeroOfertaCurso As Integer)
      idCursoDestino = idCurso
      _numeroOfertaCursoDestino = numeroOfertaCurso

   End Sub

   Public Function GetDisciplinasDoCurso() As Dictionary(Of Integer, String)
      Dim ret As New Dictionary(Of Integer, String)

      ' Every record of the origin course is projected, whatever its App. The later methods filter
      ' by _app.
      Dim lD = lDisciplinas.Select(Function(d) New With {.IdMatrizCurricular = d.IdMatrizCurricular, .Disciplina = d.Disciplina, .IdGrupoOpcaoDisciplinar = d.IdGrupoOpcaoDisciplinar, .IdTipo = d.IdTipo}).Distinct
      For Each d In lD.OrderBy(Function(x) x.Disciplina)
         Dim disciplina = d.Disciplina
         ' A foreign-language label is appended for group ids 21, 22, 24, 25, 26 and 43. Id 23 and
         ' any other id leave the name as it is.
         Select Case d.IdGrupoOpcaoDisciplinar
            Case 21
               disciplina &= " (LE)"
            Case 22
               disciplina &= " (LE 1)"
            Case 24
               disciplina &= " (LE 2)"
            Case 25
               disciplina &= " (LE I)"
            Case 26
               disciplina &= " (LE II)"
            Case 43
               disciplina &= " (LE III)"
            Case 23
         End Select
         ' Assigning by index keeps one entry per matrix id. A later name in the sort order
         ' replaces an earlier one for the same id.
         ret(d.IdMatrizCurricular) = disciplina
      Next

      Return ret
   End Function

   Public Function GetParametrosEDominio(idMatriz As Integer) As List(Of rParametroEDominio)
      Return lDisciplinas.FindAll(Function(x) x.IdMatrizCurricular = idMatriz AndAlso x.App = _app).ToList
   End Function


   ''' <summary>
   ''' Each record of the matrix is added only if an equal key is not yet selected, so calling this
   ''' twice adds nothing new.
   ''' </summary>
   Public Sub AddParam(idMatriz As Integer)
      Dim ld = lDisciplinas.FindAll(Function(x) x.IdMatrizCurricular = idMatriz AndAlso x.App = _app)
      For Each i In ld
         If lToCopy.Find(Function(x) x.IdMatrizCurricular = i.IdMatrizCurricular AndAlso x.Parametro = i.Parametro AndAlso x.DescricaoArea = i.DescricaoArea AndAlso x.App = _app) Is Nothing Then
            lToCopy.Add(i.DeepClone)
         End If
      Next
   End Sub
   ''' <summary>
   ''' This overload skips the duplicate check that the matrix overload does.
   ''' </summary>
   Public Sub AddParam(i As rParametroEDominio)
      lToCopy.Add(i.DeepClone)
   End Sub
   ''' <summary>
   ''' Removes every selected record of the matrix for the current app.
   ''' </summary>
   Public Sub RemoveParam(idMatriz As Integer)
      lToCopy.RemoveAll(Function(x) x.IdMatrizCurricular = idMatriz AndAlso x.App = _app)
   End Sub

   Public Sub RemoveParam(i As rParametroEDominio)
      ' Only the first selected record with the same key is removed.
      Dim param = lToCopy.Find(Function(x) x.IdMatrizCurricular = i.IdMatrizCurricular AndAlso x.Parametro = i.Parametro AndAlso x.DescricaoArea = i.DescricaoArea AndAlso x.App = _app)
      lToCopy.Remove(param)
   End Sub

   ''' <summary>
   ''' Compares how many records the matrix has with how many are selected. For example, 3 available
   ''' and 3 selected gives True, and 3 and 2 gives False.
   ''' </summary>
   Public Function AllChecked(idMatriz As Integer) As Boolean
      Dim totalMatriz = lDisciplinas.FindAll(Function(x) x.IdMatrizCurricular = idMatriz AndAlso x.App = _app)
      Dim aAdicionar = lToCopy.FindAll(Function(x) x.IdMatrizCurricular = idMatriz AndAlso x.App = _app)
      ' An empty matrix with no selection reports False rather than checked.
      If totalMatriz.Count = 0 AndAlso aAdicionar.Count = 0 Then
         Return False
      Else
         Return totalMatriz.Count = aAdicionar.Count
      End If
   End Function

   ''' <summary>
   ''' Uses the same four-field key as AddParam and RemoveParam.
   ''' </summary>
   Public Function ParametroCheck(i As rParametroEDominio) As Boolean
      Return lToCopy.Find(Function(x) x.IdMatrizCurricular = i.IdMatrizCurricular AndAlso x.Parametro = i.Parametro AndAlso x.DescricaoArea = i.DescricaoArea AndAlso x.App = _app) IsNot Nothing
   End Function

   ''' <summary>
   ''' Returns the validation messages without saving when something is missing. Otherwise it saves
   ''' and returns a notice, so callers only see the outcome as text.
   ''' </summary>
   Public Function Save() As String
      Dim ret As String = ""
      If idCursoOrigem = 0 Then ret &= "Não selecionou um curso de origem." & vbNewLine
      If idCursoDestino = 0 Then ret &= "Não selecionou um curso de destino." & vbNewLine
      If lToCopy.Count = 0 Then ret &= "Não selecionou qualquer parâmetro." & vbNewLine
      If ret <> "" Then
         Return ret
      End If

      ret = "Tenha em atenção que:" & vbNewLine & "- caso não exista a disciplina no curso destino (disciplina, língua estrangeira e componente) esses parâmetros e domínios serão ignorados"


      ' Branches on _usaProfissional alone. The profissional save also needs the origin and
      ' destination offering numbers. Both saves take the current year and user from the session.
      If _usaProfissional Then
         InovarServices.EnsinoBasico.CopyParametrosEDominiosService.SaveDominiosEParametrosProfissional(_numeroOfertaCursoOrigem, idCursoDestino, _numeroOfertaCursoDestino, SessionHelper.GetFromSession.AnoLectivoProfissional.AnoLectivoInteiro, lToCopy, SessionHelper.GetFromSession.User.Nome)
         ret &= "."
      Else

         InovarServices.EnsinoBasico.CopyParametrosEDominiosService.SaveDominiosEParametros(idCursoDestino, SessionHelper.GetFromSession.AnoLectivo.Inteiro, lToCopy, SessionHelper.GetFromSession.User.Nome)
         ' Closes the shared notice with a further point that only applies to this path.
         ret &= ";" & vbNewLine & "- não são copiados parâmetros para disciplinas com o mesmo nome mas que tenham componente diferente (ex: Português do ensino básico e Português da componente geral do ensino secundário)."
      End If


      Return ret
   End Function
End Class
