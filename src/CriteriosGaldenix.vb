' Edits a course's evaluation criteria on three tabs: domain weights per school year, the selected
' subject's parameter weights per school year, and the qualitative mention scale. PopulateForm
' must run before anything else, because it sets the course and school years that later handlers
' read. It loads the years, which become one column each in the domain and parameter grids, builds
' those grids and fills every tab. Each grid row's Tag holds the criteria object it shows; dialog
' callbacks update both the cell and that object, and the save buttons send every row's Tag object
' to its service. One WarningOnDirty per tab flags unsaved edits.
Imports Gizmox.WebGUI.Forms
Imports InovarServices
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Extensions.Collections
Imports InovarMais.Core.Web.Extensions

Public Class CriteriosGaldenix : Inherits InovarMais.Core.Web.UserControlBase

    Sub New()

        ' Chamada necessária ao Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Course set by PopulateForm and read by every later load, save and new-row callback.
    ''' </summary>
    Dim idCurso As Integer
    ''' <summary>
    ''' School years of the course; their count and order fix the year columns of the domain and
    ''' parameter grids, and each column's Tag is the matching year.
    ''' </summary>
    Dim anos As New List(Of GestaoCriteriosEspeciaisHelper.AnoEscolar)
    ''' <summary>
    ''' Education level of the course, passed to the domain and parameter editors and to the domain
    ''' delete check.
    ''' </summary>
    Dim idNivelDeEnsino As Integer
    ''' <summary>
    ''' One dirty tracker per tab (domains, parameters, mentions); Load ties each one to its save
    ''' button and tab page.
    ''' </summary>
    Dim dirtyWarningDominios As New WarningOnDirty
    Dim dirtyWarningParametros As New WarningOnDirty
    Dim dirtyWarningMencoes As New WarningOnDirty
    ''' <summary>
    ''' Subject whose parameters are shown; Nothing until a subject row is selected, and adding a
    ''' parameter is ignored while it is Nothing.
    ''' </summary>
    Dim disciplinaClicada As DALDTOs.DTODisciplinasDoCurriculo

    ''' <summary>
    ''' Column names used by the click handlers to recognise the delete-image column of each grid.
    ''' </summary>
    Private Const nomeDaColunaApagarDominios = "dgtApagarDominio"
    Private Const nomeDaColunaApagarParametros = "dgtApagarParametros"

    ''' <summary>
    ''' {0} receives a line break and {1} the comma-joined subdomains, so the list is shown on its
    ''' own line below the text.
    ''' </summary>
    Const MsgGrupos = "Foram detetados os seguintes subdomínios: {0} {1}."

    ''' <summary>
    ''' Warnings are disabled while the grids are rebuilt and filled, so filling does not mark the
    ''' tabs as dirty, and are enabled again only after all three fills.
    ''' </summary>
    Sub PopulateForm(ByVal idCurso As Integer)
        Dim srv As New InovarServices.EnsinoBasico.CurriculosService

        Me.idNivelDeEnsino = srv.DaIDNivelEnsinoPeloCurso(idCurso)
        dirtyWarningDominios.SetWarningsToEnableTo(False)
        dirtyWarningDominios.SetOriginalWarningControlTemplate()
        dirtyWarningParametros.SetWarningsToEnableTo(False)
        dirtyWarningParametros.SetOriginalWarningControlTemplate()
        dirtyWarningMencoes.SetWarningsToEnableTo(False)
        dirtyWarningMencoes.SetOriginalWarningControlTemplate()
        Me.idCurso = idCurso
        ' The years must be loaded before ConstroiGridDisciplinas, because they decide the year
        ' columns the Fill methods write into.
        anos = GestaoCriteriosEspeciaisHelper.DaListaAnosDoCurso(idCurso)
        ConstroiGridDisciplinas()
        ' FillDisciplinas also fills the parameter grid for the first subject, so the parameter
        ' columns must already exist.
        FillDisciplinas()
        FillDominios()
        FillQualitativas()
        dirtyWarningDominios.SetWarningsToEnableTo(True)
        dirtyWarningParametros.SetWarningsToEnableTo(True)
        dirtyWarningMencoes.SetWarningsToEnableTo(True)
    End Sub

    ''' <summary>
    ''' The delete column gets a fixed name so DGParametros_CellClick can tell a delete click from a
    ''' weight click.
    ''' </summary>
    Private Function CriaColunaApagarParametros() As DataGridViewImageColumn
        Dim tmp As New DataGridViewImageColumn
        tmp.Name = nomeDaColunaApagarParametros 'Criamos um nome unico
        tmp.HeaderText = " "
        tmp.Width = 20
        tmp.SetBtDeleteTemplate(False)
        Return tmp
    End Function
    Private Function CriaColunaApagarDominios() As DataGridViewImageColumn
        Dim tmp As New DataGridViewImageColumn
        tmp.Name = nomeDaColunaApagarDominios 'Criamos um nome unico
        tmp.HeaderText = " "
        tmp.Width = 20
        tmp.SetBtDeleteTemplate(False)
        Return tmp
    End Function
    ''' <summary>
    ''' A size of 0 makes the column fill the remaining width; otherwise it is fixed. The tag, when
    ''' given, lets handlers map a column back to its school year.
    ''' </summary>
    Private Sub CriaColuna(grelha As DataGridView, titulo As String, size As Integer, tag As Object)
        Dim tmp As New DataGridViewTextBoxColumn
        tmp.HeaderText = titulo
        If size = 0 Then
            tmp.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Else
            tmp.Width = size
        End If

        tmp.ReadOnly = True
        If tag IsNot Nothing Then tmp.Tag = tag
        grelha.Columns.Add(tmp)

    End Sub

    ''' <summary>
    ''' Both weight grids share one layout: name column, one 60-wide column per year tagged with the
    ''' year, the delete-image column, then an untagged 18-wide blank column.
    ''' </summary>
    Private Sub ConstroiGridDisciplinas()
        DGDominios.Columns.Clear()
        DGDominios.Rows.Clear()
        DGParametros.Columns.Clear()
        DGParametros.Rows.Clear()

        ' With 3 years the year block is 3*60+38 = 218, which leaves a 782-wide domain column and
        ' a 592-wide parameter column.
        Dim tamanhoAnos = anos.Count * 60 + 38

        Dim tamanhoDominios = 1000 - tamanhoAnos

        Dim tamanhoParametros = 810 - tamanhoAnos

        CriaColuna(DGParametros, "Parâmetros", tamanhoParametros, Nothing)
        CriaColuna(DGDominios, "Domínios", tamanhoDominios, Nothing)

        Dim larguraTotal As Integer = 0
        For Each ano In anos
            CriaColuna(DGParametros, ano.Nome, 60, ano)
            CriaColuna(DGDominios, ano.Nome, 60, ano)
            larguraTotal += 60
        Next


        DGDominios.Columns.Add(CriaColunaApagarDominios)
        DGParametros.Columns.Add(CriaColunaApagarParametros)

        CriaColuna(DGParametros, "", 18, Nothing)
        CriaColuna(DGDominios, "", 18, Nothing)

        ' The labels above the year columns get the summed year width, for example 180 with three
        ' years.
        Label1.Width = larguraTotal
        Label2.Width = larguraTotal

    End Sub

    ''' <summary>
    ''' Only active subjects are listed; each row's Tag keeps the curriculum record so later clicks
    ''' can read the subject and its option group.
    ''' </summary>
    Private Sub FillDisciplinas()
        DGDisciplinas.Rows.Clear()
        disciplinaClicada = Nothing
        Dim srv As New InovarServices.EnsinoBasico.CurriculosService

        Dim results = srv.DaListaDisciplinasDoCurriculo(idCurso)

        For Each r In results
            If r.Activo Then
                Dim nome = r.NomeDisciplina
                ' Subjects that belong to an option group show the group name in brackets, so
                ' subjects with the same name stay distinct.
                If r.FK_GrupoOpcaoDisciplinar > 0 Then
                    nome = nome & " (" & r.GrupoOpcaoDisciplinar & ")"
                End If
                DGDisciplinas.Rows.Add(nome)
                DGDisciplinas.LastRow.Tag = r
            End If
        Next
        ' Selecting the first subject fills the parameters grid; with no active subject the
        ' parameters grid stays empty and disciplinaClicada stays Nothing.
        If DGDisciplinas.Rows.Count > 0 Then DG_CellClick(0)
    End Sub

    ''' <summary>
    ''' Rows follow the domain order returned by HashOrdemDominios, with 0 as the fallback key. Each
    ''' row holds the domain name and then one weight per year, blank when no weight is stored for
    ''' that year.
    ''' </summary>
    Private Sub FillDominios()

        Cursor = Cursors.WaitCursor
        DGDominios.Rows.Clear()

        Dim results = GestaoCriteriosDominioCurso.GetDominios(idCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro, ApplicationHelper.GetFromApplication.Escola.ID)

        Dim domHash = GestaoCriteriosEspeciaisHelper.HashDominios(From x In results Select x.IDDominio)

        Dim ordemDominioHash = GestaoCriteriosEspeciaisHelper.HashOrdemDominios(From x In results Select x.IDDominio)

        For Each d In From x In results Order By ordemDominioHash.Try(x.IDDominio, 0)
            Dim d1 = d
            Dim l As New List(Of String)
            l.Add(domHash.Try(d1.IDDominio, ""))
            l.AddRange(From a In anos Select d1.Pesos.Try(a.ID, ""))
            DGDominios.Rows.Add(l.ToArray)
            ' The Tag object is the one that weight edits change and SaveDominios later sends, so
            ' the grid stays the only copy of the unsaved state.
            DGDominios.LastRow.Tag = d1
        Next
        Cursor = Cursors.Default
    End Sub

    Private Sub FillQualitativas()

        Cursor = Cursors.WaitCursor
        DGMensoes.Rows.Clear()

        ' Rows hold the value, the mention and its abbreviation in that order; the column order
        ' must match the index check in AtualizaValorMensoes.
        For Each d In GestaoCriteriosEspeciaisHelper.GetEquivalencias(idCurso, SessionHelper.GetFromSession.AnoLectivo.Inteiro)
            DGMensoes.Rows.Add(d.Valor, d.Qualitativa, d.Abreviatura)
            DGMensoes.LastRow.Tag = d
        Next
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Only qualitative-type parameters of the course, subject and option group for the current
    ''' school year are loaded.
    ''' </summary>
    Private Sub FillParametros(disciplina As DALDTOs.DTODisciplinasDoCurriculo)

        DGParametros.Rows.Clear()

        Dim idPrivDisciplina = disciplina.PK_Disciplina

        Dim tipo = InovarServices.EnsinoBasico.ParametroAvaliacao.TipoParametro.Qualitativa

        Dim results = GestaoCriteriosPorParametroCurso.GetParametros(idCurso, idPrivDisciplina, disciplina.FK_GrupoOpcaoDisciplinar, SessionHelper.GetFromSession.AnoLectivo.Inteiro, tipo)
        Dim ordemDominioHash = GestaoCriteriosEspeciaisHelper.HashOrdemDominios(From x In results Select x.IDDominio)
        Dim ordemParametroHash = GestaoCriteriosEspeciaisHelper.HashOrdemParametros(From x In results Select x.IDParametro)


        ' Every Order By clause sorts the whole sequence again. Parameter order is therefore the
        ' last and main key, and the earlier domain and subdomain keys only order rows whose
        ' parameter keys tie, because LINQ to Objects sorts are stable.
        For Each d In From x In results Order By ordemDominioHash.Try(x.IDDominio, 0) Order By x.SubDominio() Order By ordemParametroHash.Try(x.IDParametro, 0)
            Dim d1 = d
            Dim l As New List(Of String)
            l.Add(JuntadorDeParametrosEDominios(d1))
            l.AddRange(From a In anos Select d1.Pesos.Try(a.ID, ""))
            DGParametros.Rows.Add(l.ToArray)
            DGParametros.LastRow.Tag = d1

        Next

        ' Blank subdomains are dropped and repeats removed; subdomains A, blank, A, B give the
        ' list "A, B", and an empty list clears the legend.
        Dim uniqueChanges = (From x In results Select x.SubDominio()).Where(Function(x) x.Trim <> "").Distinct

        lblLegenda.Text = If(uniqueChanges.Count > 0, MsgGrupos.FormatWith(vbNewLine, String.Join(", ", uniqueChanges)), "")

    End Sub

    ''' <summary>
    ''' Builds the first-column text "domain | parameter " with a trailing space; both the fill and
    ''' the update callback use it, so the format stays the same.
    ''' </summary>
    Private Function JuntadorDeParametrosEDominios(aa As GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso) As String
        Return "{0} | {1} ".FormatWith(aa.Dominio, aa.ParametroComSub)
    End Function

    ''' <summary>
    ''' Clicks rejected by SkipCellClick are ignored; other clicks load the parameters of the
    ''' clicked subject row.
    ''' </summary>
    Private Sub DG_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGDisciplinas.CellClick
        If DGDisciplinas.SkipCellClick(e) Then Exit Sub

        DG_CellClick(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Shared by the click handler and FillDisciplinas; a row without a curriculum Tag leaves both
    ''' the selection and the parameter grid as they were.
    ''' </summary>
    Private Sub DG_CellClick(rowIndex As Integer)

        Dim disciplina = TryCast(DGDisciplinas.Rows(rowIndex).Tag, DALDTOs.DTODisciplinasDoCurriculo)
        If disciplina IsNot Nothing Then
            disciplinaClicada = disciplina
            FillParametros(disciplina)
        End If


    End Sub

    ''' <summary>
    ''' Three outcomes by column: delete column asks for confirmation, the name column opens the
    ''' domain editor, and any other column opens the weight dialog.
    ''' </summary>
    Private Sub DGDominios_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGDominios.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim dominio = TryCast(DGDominios.Rows(e.RowIndex).Tag, GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola)
        If DGDominios.Columns(e.ColumnIndex).Name = nomeDaColunaApagarDominios Then
            ' ApagaDominio runs only if the user confirms, and it reads the current row again at
            ' that moment.
            If DGDominios.CurrentRow IsNot Nothing Then MyMsg.YN("Deseja remover o domínio selecionado", AddressOf ApagaDominio)
            Exit Sub
        End If
        If e.ColumnIndex = 0 Then
            Dim _JInserirDominios As New JInserirDominios

            _JInserirDominios.PopulateForm(GestaoCriteriosDominioCurso.GetDominioByID(dominio.IDDominio))


            AddHandler _JInserirDominios.AlterouDominio, AddressOf AtualizaListaDominio
            _JInserirDominios.ShowDialog()
        Else
            Dim jInsPesos As New JInserirPesos
            ' The dialog receives the clicked column, the row and the row count so it can move
            ' down the column; each entered value comes back through InserirIntervalo.
            jInsPesos.PopulateForm(e.ColumnIndex, e.RowIndex, DGDominios.Rows.Count)
            AddHandler jInsPesos.InserirIntervalo, AddressOf AtualizaValorDominio
            AddHandler jInsPesos.RemoveCores, AddressOf LimpaCoresColuna
            jInsPesos.Text = "CONFIGURAR PESOS"
            jInsPesos.SetLabelText("Prima Enter depois de inserir cada valor.")
            jInsPesos.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' CDbl throws when the text cannot be read as a number, so a non-numeric weight stops here
    ''' before any cell or Tag changes.
    ''' </summary>
    Private Sub AtualizaValorDominio(coluna As Integer, linha As Integer, valor As String, nextLinhaIndex As Integer)
        Dim valorCheck = CDbl(valor)
        Dim r = DGDominios.Rows(linha)
        Dim cel = r.Cells(coluna)
        Dim diDomCurso = TryCast(r.Tag, GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola)
        Dim anoEscolar = TryCast(DGDominios.Columns(coluna).Tag, GestaoCriteriosEspeciaisHelper.AnoEscolar)

        ' Only columns tagged with a school year accept a value; the name column and the trailing
        ' blank column have no year, so nothing changes there.
        If anoEscolar IsNot Nothing Then
            cel.Value = valor
            diDomCurso.Pesos(anoEscolar.ID) = valor
            DGDominios.CurrentCell = Nothing
            cel.Style.BackColor = Drawing.Color.White

            ' The next cell down is highlighted, wrapping to the top; with 5 rows, an entry in row
            ' 4 gives next index 5, which becomes 0.
            If nextLinhaIndex >= DGDominios.Rows.Count Then nextLinhaIndex = 0 'Muda para a seguinte
            DGDominios.Rows(nextLinhaIndex).Cells(coluna).Style.BackColor = Drawing.Color.FromArgb(192, 192, 255)

            dirtyWarningDominios.IsInEditMode = True
        End If
    End Sub

    ''' <summary>
    ''' Called through the dialog's RemoveCores event to clear the highlight from the whole column.
    ''' </summary>
    Private Sub LimpaCoresColuna(coluna As Integer)
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DGDominios.Rows
            r.Cells(coluna).Style.BackColor = Drawing.Color.White
        Next
    End Sub


    Private Sub btnGuardarDominios_Click(sender As Object, e As EventArgs) Handles btnGuardarDominios.Click
        SaveDominios()
    End Sub

    ''' <summary>
    ''' Every row's Tag object goes into one save call, whether its weights changed or not; unlike
    ''' parameters, domain weights are not checked against a total.
    ''' </summary>
    Private Sub SaveDominios()
        Dim saveList As New List(Of GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola)
        For Each row In DGDominios.Rows
            Dim dominio = TryCast(CType(row, Gizmox.WebGUI.Forms.DataGridViewRow).Tag, GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola)
            saveList.Add(dominio)
        Next
        GestaoCriteriosDominioCurso.Save(saveList)
    End Sub

    ''' <summary>
    ''' Parameter weights are saved only when, for each domain and year, the numeric weights of that
    ''' domain's parameters add up to no more than 100.
    ''' </summary>
    Private Sub SaveParametros()
        Dim saveList As New List(Of GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)
        For Each row In DGParametros.Rows
            Dim dominio = TryCast(CType(row, Gizmox.WebGUI.Forms.DataGridViewRow).Tag, GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)
            saveList.Add(dominio)
        Next

        Dim testeDoSomatorio = From x In saveList Select x.IDDominio
        Dim dicAh = GestaoCriteriosEspeciaisHelper.HashDominios(testeDoSomatorio)
        Dim listAllErrors As New List(Of String)
        For Each di In testeDoSomatorio
            For Each ano In anos
                ' Missing year keys fall back to "0", and non-numeric weights such as blanks are
                ' left out. Parameters of domain D weighted "60" and "50" in one year sum to 110,
                ' so D's name is reported.
                Dim somatorio = Aggregate x In saveList Where x.IDDominio = di AndAlso IsNumeric(x.Pesos.Try(ano.ID, "0")) Into Sum(CDbl(x.Pesos.Try(ano.ID, "0")))
                If somatorio > 100 Then
                    listAllErrors.Add(dicAh.Try(di, ""))
                End If
            Next
        Next
        ' Domain IDs repeat once per parameter, so names are de-duplicated before they are shown;
        ' any error cancels the whole save.
        If listAllErrors.Count > 0 Then
            MyMsg.W("O peso dos seguintes paramêtros estão a ultrapar 100" & vbNewLine & String.Join(",", listAllErrors.Distinct))
            Exit Sub
        End If

        GestaoCriteriosPorParametroCurso.Save(saveList)
    End Sub

    ''' <summary>
    ''' The mention rows' Tag objects already hold the edited texts, so saving just collects and
    ''' sends them.
    ''' </summary>
    Private Sub SaveMensoes()
        Dim saveList As New List(Of GestaoCriteriosEspeciaisHelper.EscalaCriterios)
        For Each row In DGMensoes.Rows
            Dim dominio = TryCast(CType(row, Gizmox.WebGUI.Forms.DataGridViewRow).Tag, GestaoCriteriosEspeciaisHelper.EscalaCriterios)
            saveList.Add(dominio)
        Next
        GestaoCriteriosEspeciaisHelper.Save(saveList)
    End Sub

    ''' <summary>
    ''' Same three-way dispatch as the domain grid: delete column, name column for the parameter
    ''' editor, any other column for weights.
    ''' </summary>
    Private Sub DGParametros_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGParametros.CellClick
        If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
        Dim parametro = TryCast(DGParametros.Rows(e.RowIndex).Tag, GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)
        If DGParametros.Columns(e.ColumnIndex).Name = nomeDaColunaApagarParametros Then
            If DGParametros.CurrentRow IsNot Nothing Then MyMsg.YN("Deseja remover o parâmetro selecionado", AddressOf ApagaParametro)
            Exit Sub
        End If
        If e.ColumnIndex = 0 Then

            Dim jInserirParametros As New JInserirParametros
            ' The editor is loaded with the stored parameter record and the education level;
            ' changes come back through AtualizaListaParametros.
            jInserirParametros.PopulateForm(GestaoCriteriosPorParametroCurso.GetDParametroByID(parametro.IDParametro), idNivelDeEnsino)
            AddHandler jInserirParametros.AlterouParametro, AddressOf AtualizaListaParametros
            jInserirParametros.ShowDialog()

        Else
            Dim jInsPesos As New JInserirPesos
            jInsPesos.PopulateForm(e.ColumnIndex, e.RowIndex, DGParametros.Rows.Count)
            AddHandler jInsPesos.InserirIntervalo, AddressOf AtualizaValorarametro
            AddHandler jInsPesos.RemoveCores, AddressOf LimpaCoresColunaParametro
            jInsPesos.Text = "CONFIGURAR PESOS"
            jInsPesos.SetLabelText("Prima Enter depois de inserir cada valor.")
            jInsPesos.ShowDialog()
        End If

    End Sub


    ''' <summary>
    ''' Mirrors AtualizaValorDominio for the parameter grid: the value must convert to a number, it
    ''' is stored only in year columns, and the next cell down is highlighted with wrap-around.
    ''' </summary>
    Private Sub AtualizaValorarametro(coluna As Integer, linha As Integer, valor As String, nextLinhaIndex As Integer)
        Dim valorCheck = CDbl(valor)
        Dim r = DGParametros.Rows(linha)
        Dim cel = r.Cells(coluna)
        Dim parametro = TryCast(r.Tag, GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)
        Dim anoEscolar = TryCast(DGParametros.Columns(coluna).Tag, GestaoCriteriosEspeciaisHelper.AnoEscolar)

        If anoEscolar IsNot Nothing Then
            cel.Value = valor
            parametro.Pesos(anoEscolar.ID) = valor
            DGParametros.CurrentCell = Nothing
            cel.Style.BackColor = Drawing.Color.White

            If nextLinhaIndex >= DGParametros.Rows.Count Then nextLinhaIndex = 0 'Muda para a seguinte
            DGParametros.Rows(nextLinhaIndex).Cells(coluna).Style.BackColor = Drawing.Color.FromArgb(192, 192, 255)

            dirtyWarningParametros.IsInEditMode = True
        End If
    End Sub

    Private Sub LimpaCoresColunaParametro(coluna As Integer)
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DGParametros.Rows
            r.Cells(coluna).Style.BackColor = Drawing.Color.White
        Next
    End Sub

    ''' <summary>
    ''' Reuses the weight dialog in alphanumeric mode, so mention texts are accepted and not
    ''' converted to numbers.
    ''' </summary>
    Private Sub DGMensoes_CellClick(sender As Object, e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGMensoes.CellClick
        ' The level (first column) is the mention's fixed key and is not edited.
        If DGMensoes.SkipCellClick(e) OrElse e.ColumnIndex = 0 Then Exit Sub
        Dim jInsPesos As New JInserirPesos
        jInsPesos.SetAlfanumeric()
        jInsPesos.PopulateForm(e.ColumnIndex, e.RowIndex, DGMensoes.Rows.Count)
        AddHandler jInsPesos.InserirIntervalo, AddressOf AtualizaValorMensoes
        AddHandler jInsPesos.RemoveCores, AddressOf LimpaCoresColunaMensoes
        jInsPesos.Text = "CONFIGURAR"
        jInsPesos.SetLabelText("Prima Enter depois de inserir cada menção.")
        jInsPesos.ShowDialog()
    End Sub

    Private Sub AtualizaValorMensoes(coluna As Integer, linha As Integer, valor As String, nextLinhaIndex As Integer)
        ' A negative row index is ignored before any row is read.
        If linha < 0 Then Exit Sub
        Dim r = DGMensoes.Rows(linha)
        Dim cel = r.Cells(coluna)
        Dim qualitativa = TryCast(r.Tag, GestaoCriteriosEspeciaisHelper.EscalaCriterios)

        cel.Value = valor
        ' Only column 1 (mention) or column 2 (abbreviation) can reach here; the abbreviation
        ' column writes Abreviatura and the other column writes Qualitativa.
        If coluna = dgtAbreviatura.Index Then
            qualitativa.Abreviatura = valor
        Else
            qualitativa.Qualitativa = valor
        End If

        DGMensoes.CurrentCell = Nothing
        cel.Style.BackColor = Drawing.Color.White

        ' As with weights, the highlight moves to the next row and wraps to the first after the
        ' last row.
        If nextLinhaIndex >= DGMensoes.Rows.Count Then nextLinhaIndex = 0 'Muda para a seguinte
        DGMensoes.Rows(nextLinhaIndex).Cells(coluna).Style.BackColor = Drawing.Color.FromArgb(192, 192, 255)

        dirtyWarningMencoes.IsInEditMode = True
    End Sub

    Private Sub LimpaCoresColunaMensoes(coluna As Integer)
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DGMensoes.Rows
            r.Cells(coluna).Style.BackColor = Drawing.Color.White
        Next
    End Sub


    Private Sub btnSaveParametros_Click(sender As Object, e As EventArgs) Handles btnSaveParametros.Click
        SaveParametros()
    End Sub

    Private Sub btnSaveQualitativas_Click(sender As Object, e As EventArgs) Handles btnSaveQualitativas.Click
        SaveMensoes()
    End Sub

    ''' <summary>
    ''' Each tracker is tied to its save button and watches one tab page, so an edit marks only the
    ''' tab where it happened.
    ''' </summary>
    Private Sub CriteriosGaldenix_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        dirtyWarningDominios.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarningDominios.SetWarningControl(btnGuardarDominios, True)
        dirtyWarningDominios.SetControlsToHandlerWhenDirty(TabPage1)

        dirtyWarningParametros.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarningParametros.SetWarningControl(btnSaveParametros, True)
        dirtyWarningParametros.SetControlsToHandlerWhenDirty(TabPage2)

        dirtyWarningMencoes.SetWarningCostumeTemplate("AlertGravarGrande")
        dirtyWarningMencoes.SetWarningControl(btnSaveQualitativas, True)
        dirtyWarningMencoes.SetControlsToHandlerWhenDirty(TabPage3)
    End Sub

    ''' <summary>
    ''' A new parameter needs a selected subject, whose curriculum matrix and current school year go
    ''' into a DTO with zero IDs; the editor returns the created parameter through
    ''' AtualizaListaParametros.
    ''' </summary>
    Private Sub btnAdicionarParametro_Click(sender As Object, e As EventArgs) Handles btnAdicionarParametro.Click
        If disciplinaClicada Is Nothing Then Exit Sub
        Dim _JInserirParametros As New JInserirParametros

        AddHandler _JInserirParametros.AlterouParametro, AddressOf AtualizaListaParametros

        Dim pc As New DALDTOs.DTOParametroCurriculoDisciplina(0,
                                              disciplinaClicada.Pk_MatrizCurricular,
                                              0, "", 0, "",
                                              SessionHelper.GetFromSession.AnoLectivo.Inteiro, 0)
        pc.App = InovarMais.Core.Shared.AppItem.Criterios
        _JInserirParametros.PopulateForm(pc, idNivelDeEnsino)
        _JInserirParametros.ShowDialog()

    End Sub

    ''' <summary>
    ''' A new domain starts as a blank DTO with ID 0 for the course's education level and the
    ''' current school year; the editor returns it through AtualizaListaDominio.
    ''' </summary>
    Private Sub btnAdicionarDominios_Click(sender As Object, e As EventArgs) Handles btnAdicionarDominios.Click

        Dim _JInserirDominios As New JInserirDominios

        AddHandler _JInserirDominios.AlterouDominio, AddressOf AtualizaListaDominio
        _JInserirDominios.PopulateForm(New DALDTOs.DTOAreasParametrosCurriculos().NewDTO(0, "", "", "", idNivelDeEnsino, SessionHelper.GetFromSession.AnoLectivo.Inteiro, 0))


        _JInserirDominios.ShowDialog()

    End Sub


    ''' <summary>
    ''' Receives a parameter from the editor. If a row already has that parameter ID, its Tag and
    ''' first cell are updated in place; if not, a row with no weights is appended for the selected
    ''' subject.
    ''' </summary>
    Private Sub AtualizaListaParametros(d As DALDTOs.DTOParametroCurriculoDisciplina)
        ' The display names of the parameter and its domain are looked up again by ID, so the grid
        ' shows what the service now holds.
        Dim parametroHash = GestaoCriteriosEspeciaisHelper.HashParametros({d.PK_ParametroCurriculoDisciplina})
        Dim dominioHash = GestaoCriteriosEspeciaisHelper.HashDominios({d.FK_AreaParametroCurriculoDisciplina})
        Dim parametro As New GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso With {
            .AnoLetivo = d.AnoLectivo_Parametro,
            .IDCurso = idCurso,
            .IDDisciplina = disciplinaClicada.PK_Disciplina,
            .IDGrupoOpcaoDisciplinar = disciplinaClicada.FK_GrupoOpcaoDisciplinar,
            .IDParametro = d.PK_ParametroCurriculoDisciplina,
            .Dominio = dominioHash.Try(d.FK_AreaParametroCurriculoDisciplina, ""),
            .ParametroComSub = parametroHash.Try(d.PK_ParametroCurriculoDisciplina, ""),
            .Pesos = New Dictionary(Of Integer, String),
            .IDDominio = d.FK_AreaParametroCurriculoDisciplina
        }

        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DGParametros.Rows
            Dim tg = TryCast(r.Tag, GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)
            If tg IsNot Nothing Then
                If tg.IDParametro = d.PK_ParametroCurriculoDisciplina Then
                    tg.ParametroComSub = parametro.ParametroComSub
                    tg.IDDominio = parametro.IDDominio
                    tg.Dominio = parametro.Dominio

                    ' Only the name cell is rewritten; the row's weights stay as they were.
                    r.Cells(0).Value = JuntadorDeParametrosEDominios(tg)
                    dirtyWarningParametros.IsInEditMode = True
                    Exit Sub
                End If
            End If
        Next

        DGParametros.Rows.Add(JuntadorDeParametrosEDominios(parametro))
        DGParametros.LastRow.Tag = parametro

        ' After an append the legend is rebuilt from every row's subdomain, the same way
        ' FillParametros builds it.
        Dim allChanges As New List(Of String)
        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DGParametros.Rows
            Dim crit = TryCast(r.Tag, GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)
            If crit IsNot Nothing Then allChanges.Add(crit.SubDominio())
        Next
        Dim uniqueChanges = (From x In allChanges Select x).Where(Function(x) x.Trim <> "").Distinct

        lblLegenda.Text = If(uniqueChanges.Count > 0, MsgGrupos.FormatWith(vbNewLine, String.Join(", ", uniqueChanges)), "")
        dirtyWarningParametros.IsInEditMode = True
    End Sub

    ''' <summary>
    ''' Receives a domain from the editor; a row with the same domain ID is only renamed, and any
    ''' other domain is appended with empty weights for the course.
    ''' </summary>
    Private Sub AtualizaListaDominio(drow As DALDTOs.DTOAreasParametrosCurriculos)
        Dim dCriterio As New GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola With {
            .AnoLetivo = drow.AnoLectivo,
            .IDCurso = idCurso,
            .Pesos = New Dictionary(Of Integer, String),
            .IDDominio = drow.Pk_AreaParametroCurriculoDisciplina
        }

        For Each r As Gizmox.WebGUI.Forms.DataGridViewRow In DGDominios.Rows
            Dim tg = TryCast(r.Tag, GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola)
            If tg IsNot Nothing Then
                If tg.IDDominio = drow.Pk_AreaParametroCurriculoDisciplina Then
                    r.Cells(0).Value = drow.DescricaoArea
                    dirtyWarningDominios.IsInEditMode = True
                    Exit Sub
                End If
            End If
        Next
        DGDominios.Rows.Add(drow.DescricaoArea)
        DGDominios.LastRow.Tag = dCriterio
        dirtyWarningDominios.IsInEditMode = True
    End Sub

    ''' <summary>
    ''' Runs after confirmation. The service must allow the delete for this education level; then
    ''' the area is deleted through the service with the user name and caller IP, the criteria
    ''' record is deleted by Id, and last the row is removed.
    ''' </summary>
    Private Sub ApagaDominio()
        If DGDominios.CurrentRow Is Nothing Then Exit Sub
        Dim sEC As New InovarServices.EnsinoBasico.CurriculosService
        Dim row = TryCast(DGDominios.CurrentRow.Tag, GestaoCriteriosDominioCurso.CriteriosPorDominioCursoEscola)
        If Not sEC.VerificaPodeApagarAreaParametro(row.IDDominio, idNivelDeEnsino) Then
            MyMsg.W("Não é possível eliminar este domínio.", "Validação de campos")
            Exit Sub
        End If
        sEC.ApagaAreaParametro(row.IDDominio, SessionHelper.GetFromSession.User.Nome, UI.General.GetCallerIP(Me))
        GestaoCriteriosDominioCurso.Delete(row.Id)

        DGDominios.Rows.Remove(DGDominios.CurrentRow)
        DGDominios.Update()

    End Sub
    ''' <summary>
    ''' Parameters with a positive ID are checked against evaluations and deleted through the
    ''' service first. And evaluates both sides, so the check runs for every row, but its result
    ''' only counts when the ID is positive. The criteria record and the row are then removed.
    ''' </summary>
    Private Sub ApagaParametro()
        If DGParametros.CurrentRow Is Nothing Then Exit Sub
        Dim sEC As New InovarServices.EnsinoBasico.CurriculosService
        Dim row = TryCast(DGParametros.CurrentRow.Tag, GestaoCriteriosPorParametroCurso.CriteriosPorParametroCurso)

        If row.IDParametro > 0 And Not sEC.VerificaPodeApagarParametroDisciplinaCurriculo(row.IDParametro, False) Then
            MyMsg.W("Não é possível eliminar este parâmetro, pois está associado nas avaliações.")
            Exit Sub
        End If
        If row.IDParametro > 0 Then
            sEC.ApagaParametroDisciplinaCurriculo(row.IDParametro)
        End If
        GestaoCriteriosPorParametroCurso.Delete(row.Id)

        DGParametros.Rows.Remove(DGParametros.CurrentRow)
        DGParametros.Update()
    End Sub
End Class
