' Lets the user edit the subdomains of one assessment domain and the period-1 weight of each, in a
' grid. PopulateForm takes the caller's criteria list, fills the grid and shows the weight total.
' Each row's Tag holds its CriteriosAvalV2 and the weight cell's Tag holds its period-1
' PesoPorPerido, so grid events and the shared list act on the same objects. Adding goes through a
' JAddSubdominio dialog, deleting goes through a confirmation prompt, and weights are typed in a
' popup that moves down the rows. Every change is logged, and most also call actDirty.
Imports System.Drawing
Imports Gizmox.WebGUI.Forms
Imports InovarDal
Imports InovarDal.IdentOrmModel
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web
Imports InovarMais.Core.Shared
Imports InovarAlunos.EmbeddedResources

Public Class CriteriosDominioV2Modulos
    Inherits UserControlBase

    ''' <summary>
    ''' Caller's callback, run after rows are added or a weight changes so the caller knows there is
    ''' unsaved data.
    ''' </summary>
    Private actDirty As Action
    ''' <summary>
    ''' The caller's list, used as is; rows are added to and removed from it directly, and
    ''' GetDataToSave returns it.
    ''' </summary>
    Private myCriterios As List(Of CriteriosAvalV2)
    ''' <summary>
    ''' Every known subdomain, loaded once in PopulateForm and used only to look up the name shown
    ''' for each criterion.
    ''' </summary>
    Private mySubDominios As List(Of SubDominios)
    Private idAno As Integer
    Private idDominio As Integer
    Private lblsSum As Label
    Private j As JInserirPesosEspecialSemestre
    Private cenasDoPopUp As Cenas
    Private labelSelecionada As Integer
    Private periodoSelecionado As Integer
    ''' <summary>
    ''' When False, grid clicks do nothing and the add button is disabled.
    ''' </summary>
    Private state As Boolean = True
    Private myIdOrganizacao As Integer

    Private Class InformacaoParaGuardarNaLabel
        Public Periodo As Integer
        Public NumeroDaLabel As Integer
    End Class

    ''' <summary>
    ''' Toggles editing as a whole: the add button here, and the state check at the top of the grid
    ''' click handler.
    ''' </summary>
    Public Sub SetState(estado As Boolean)
        state = estado
        btnAdd.Enabled = estado
    End Sub

    '3- LLenar o form com os dados
    Public Sub PopulateForm(listaSubDominios As List(Of CriteriosAvalV2), idOrganizacao As Integer,
                            idDominio As Integer, app As AppItem, actDirty As Action)
        ' The fields must be set before FillDataGrid, which reads myCriterios and mySubDominios,
        ' and MostrarContas must run after it.
        cenasDoPopUp = New Cenas
        Me.actDirty = actDirty
        myCriterios = listaSubDominios
        mySubDominios = DataAcessFactorys.CriteriosV2Factory.GetSubdominios
        myIdOrganizacao = idOrganizacao
        Me.idAno = idAno
        Me.idDominio = idDominio
        lblDominio.Text = InovarServices.CriteriosDeAvaliacao.DominiosHelper.GetNomeDominio(idDominio, app)
        lblSumPeriodoUm.Tag = 1
        lblsSum = lblSumPeriodoUm

        FillDataGrid()
        ' Right padding is 39 when there are seven or more criteria, otherwise 21.
        Panel4.Padding = New Padding((0), (0),
                              If(listaSubDominios.Count >= 7, 39, 21), 0)
        MostrarContas()
    End Sub

    ''' <summary>
    ''' Shows the sum of the period-1 weights of all criteria, not just the visible rows; a zero
    ''' total shows as blank.
    ''' </summary>
    Private Sub MostrarContas()
        lblsSum.Text = FormatToShow(myCriterios.Sum(Function(x) x.PesoDoPeriodo(1)))
    End Sub


    ''' <summary>
    ''' Called by the popup's RemoveCores event; resets the background of the popup's current column
    ''' to white in every row.
    ''' </summary>
    Private Sub LimpaCoresColuna()
        For Each r As DataGridViewRow In DG.Rows
            r.Cells(cenasDoPopUp.Coluna).Style.BackColor = System.Drawing.Color.White
        Next
    End Sub

    ''' <summary>
    ''' Fetches the subdomains again rather than using mySubDominios, paints red any row whose
    ''' subdomain is no longer listed, and returns those rows' first-column text.
    ''' </summary>
    Public Function GetBadData() As List(Of String)

        If (DG.Rows.Count = 0) Then Return New List(Of String)

        Dim SubdominiosList = New List(Of Integer)
        Dim allSubdominios = DataAcessFactorys.CriteriosV2Factory.GetSubdominios()
        If (allSubdominios IsNot Nothing AndAlso allSubdominios.Any()) Then
            SubdominiosList.AddRange(allSubdominios.Select(
                    Function(x) x.Id))
        End If

        Dim invalidos As New List(Of String)

        For Each r As DataGridViewRow In DG.Rows
            Dim CriterioDaRow As CriteriosAvalV2 = r.Tag
            If (Not (SubdominiosList.Contains(CriterioDaRow.IDSubDominio))) Then
                invalidos.Add(r.Cells(0).Value.ToString)
                r.DefaultCellStyle.BackColor = Color.Red
            End If
        Next

        Return invalidos
    End Function

    Public Function GetDataToSave() As List(Of CriteriosAvalV2)
        Return myCriterios
    End Function

    ''' <summary>
    ''' The dialog gets UpdateList for additions, RemoveDaLista for removals, and the current list
    ''' so it can tell what is already present.
    ''' </summary>
    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Using j As New JAddSubdominio
            j.Populate(AddressOf UpdateList, myCriterios, AddressOf RemoveDaLista)
            j.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Finds the row whose criterion has this subdomain id and deletes it through ApagaLinha, which
    ''' also removes it from the list and the store.
    ''' </summary>
    Private Sub RemoveDaLista(idSubdominio As Integer)
        Dim index = 0
        For Each r As DataGridViewRow In DG.Rows
            Dim c = CType(r.Tag, CriteriosAvalV2)
            If (Not c Is Nothing AndAlso c.IDSubDominio = idSubdominio) Then
                index = r.Index
                Exit For
            End If
        Next
        ApagaLinha(index)
    End Sub

    Private Sub FillDataGrid()
        dgcApagar.Image = MyResources.GetIcon(MyResourcesIcons.GridCancel16)

        ' A period is shown only when both dates exist; with only one date the column stays empty.
        For Each c As CriteriosAvalV2 In myCriterios
            Dim pesoList = c.Pesos
            Dim temporalidade As String = ""
            If (c.DataFim.HasValue) Then
                If (c.DataInico.HasValue) Then
                    temporalidade = c.DataInico.To_ddmmyyyy_ZeroPadded("") & " - " & c.DataFim.To_ddmmyyyy_ZeroPadded("")
                End If
            End If

            Dim val = True
            Dim subdominio = mySubDominios.FirstOrDefault(Function(f) f.Id = c.IDSubDominio)

            ' The criterion points to a subdomain that is no longer listed, so a placeholder name
            ' is shown and the row is painted red below.
            If (subdominio Is Nothing) Then
                'Já foi apagado
                val = False
                subdominio = New SubDominios With {.Id = c.IDSubDominio,
                                                   .Designacao = "Subdomínio inválido",
                                                   .Abreviatura = ""}
            End If


            DG.Rows.Add(
                        subdominio.Designacao,
                        temporalidade
                )

            If (Not val) Then
                DG.LastRow().DefaultCellStyle.BackColor = Color.Red
            End If

            DG.LastRow.Cells(dgt1P.Index).Tag = pesoList.FirstOrDefault(Function(p) p.Periodo = 1)

            DG.LastRow.Tag = c

        Next

        ActualizaPesos()

    End Sub

    Private Sub ActualizaPesos()
        ''Adiciona os valores de tag à tabela (deu jeito para saber qual o dado a apagar)
        For Each r As DataGridViewRow In DG.Rows
            RenderValorCelula(dgt1P.Index, r.Index)
        Next
    End Sub

    Private Sub RenderValorCelula(colIndex As Integer, rowIndex As Integer)
        Dim c = DG.Rows(rowIndex).Cells(colIndex)
        Dim pp As CriteriosAvalV2.PesoPorPerido = TryCast(c.Tag, CriteriosAvalV2.PesoPorPerido)
        If Not pp Is Nothing Then c.Value = FormatToShow(pp.Peso)
    End Sub

    ''' <summary>
    ''' Only subdomains not yet in myCriterios are added, so picking a duplicate does nothing. The
    ''' new row's Tag and the added list entry are the same object, which AtualizaValor relies on.
    ''' actDirty runs even when nothing was added.
    ''' </summary>
    Private Sub UpdateList(lSubDominios As List(Of SubDominios))
        'Adicionar apenas os que não existem
        For Each c In lSubDominios
            If (Not myCriterios.Any(Function(f) f.IDSubDominio = c.Id)) Then
                DG.Rows.Add(c.Designacao)
                Dim crit = CriaPesos(c.Id)
                crit.IDDominio = idDominio
                crit.IDOrganizacao = myIdOrganizacao
                crit.IDAno = idAno
                DG.LastRow.Cells(dgt1P.Index).Tag = crit.Pesos.FirstOrDefault(Function(p) p.Periodo = 1)

                DG.LastRow.Tag = crit
                myCriterios.Add(crit)

                SetLog(Accao:=InovarServices.EnsinoBasico.Log.
                       AlteracaoCriterios.
                       DTO.AccaoDominio.Inserir, CodigoInstrumento:=crit.IDSubDominio, Instrumento:=c.Designacao)
            End If
        Next

        actDirty.Invoke
    End Sub

    ''' <summary>
    ''' A new criterion starts with a single period-1 weight of 0, which FormatToShow shows as an
    ''' empty cell.
    ''' </summary>
    Private Function CriaPesos(idSubDominio As Integer) As CriteriosAvalV2
        Dim pesos As New List(Of CriteriosAvalV2.PesoPorPerido)
        pesos.Add(New CriteriosAvalV2.PesoPorPerido With {.Periodo = 1, .Peso = 0})
        Return New CriteriosAvalV2 With {.IDSubDominio = idSubDominio, .Pesos = pesos}
    End Function

#Region "Interacoes na DG"

    Private Sub DGInstrumentosDeAvaliacao_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG.CellClick
        If Not state Then Exit Sub
        If DG.SkipCellClick(e) Then Exit Sub
        ' Only the weight column and the delete column react; clicks on other columns are ignored.
        If {dgt1P.Index, dgcApagar.Index}.Contains(e.ColumnIndex) Then
            If e.ColumnIndex = dgcApagar.Index Then
                'Verificar se esta critério esta em uso
                If DataAcessFactorys.CriteriosV2Factory.VerificaEmUso(CType(DG.Rows(e.RowIndex).Tag, CriteriosAvalV2).Id) Then
                    MyMsg.W("Este subdomínio encontra-se em uso, pelo que não pode ser apagado.")
                    Exit Sub
                End If
                MyMsg.YN("Deseja remover o subdominio selecionado?", AddressOf ApagaLinha, e.RowIndex)
            Else
                MostraPopUpEditarPesos(e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes Object because the confirmation callback passes the row index boxed. The row's
    ''' criterion is read before the row is removed.
    ''' </summary>
    Private Sub ApagaLinha(rowIndex As Object)
        Dim rowIndex_ = CInt(rowIndex)
        Dim r = DG.Rows(rowIndex_)
        Dim c = CType(r.Tag, CriteriosAvalV2)
        DG.Rows.RemoveAt(rowIndex_)

        myCriterios.RemoveAll(Function(x) x.IDSubDominio = c.IDSubDominio)

        ' Only criteria with a positive Id are deleted from the store; ones added through
        ' UpdateList get no Id here, so they exist only in the list.
        If (Not c.Id <= 0) Then
            DataAcessFactorys.CriteriosV2Factory.DeleteById(
                {c.Id}.ToList)
        End If

        MostrarContas()

        SetLog(Accao:=InovarServices.EnsinoBasico.Log.
               AlteracaoCriterios.
               DTO.AccaoDominio.Eliminar, CodigoInstrumento:=c.IDSubDominio, Instrumento:="")

    End Sub

    ''' <summary>
    ''' Records the clicked cell in cenasDoPopUp before opening the popup, because each InserirPeso
    ''' event writes to that cell and then moves it on.
    ''' </summary>
    Private Sub MostraPopUpEditarPesos(e As DataGridViewCellEventArgs)
        Dim c = e.ColumnIndex
        Dim r = e.RowIndex
        Dim j As New JInserirPesosEspecialSemestre With {.Text = "INTRODUZIR PESOS"}
        j.SetLabelText("Prima Enter depois de inserir cada peso.")

        cenasDoPopUp.Coluna = c
        cenasDoPopUp.Linha = r
        j.PopulateForm()
        AddHandler j.InserirPeso, AddressOf AtualizaValor
        AddHandler j.RemoveCores, AddressOf LimpaCoresColuna
        j.ShowDialog()
    End Sub

    Private Sub AtualizaValor(valor As String)
        Dim n = CDbl(valor)

        'Valor Anterior
        '''''''''''''' PASSO 1
        Dim c = DG.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna)
        Dim cPesos_Tag As CriteriosAvalV2.PesoPorPerido = TryCast(c.Tag, CriteriosAvalV2.PesoPorPerido)
        Dim cCriterio_Tag As CriteriosAvalV2 = TryCast(DG.Rows(cenasDoPopUp.Linha).Tag, CriteriosAvalV2)
        ' If the cell has no weight yet, one for period 1 is created and attached to both the
        ' row's criterion and the cell. The row's Tag is the same instance held in myCriterios, so
        ' the lookup below finds the new weight.
        If cPesos_Tag Is Nothing Then
            cPesos_Tag = New CriteriosAvalV2.PesoPorPerido With {.Periodo = 1, .Peso = 0}
            cCriterio_Tag.Pesos.Add(cPesos_Tag)
            c.Tag = cPesos_Tag
        End If

        Dim myP = myCriterios.FirstOrDefault(Function(x) x.IDSubDominio = cCriterio_Tag.IDSubDominio).
                      Pesos.FirstOrDefault(Function(y) y.Periodo = cPesos_Tag.Periodo)

        '''''''''''''' PASSO 2 verificar se altera soma final
        Dim Temp_somaFinal = myCriterios.Sum(Function(x) x.PesoDoPeriodo(cPesos_Tag.Periodo))

        ' The old value of this cell is replaced in the total. Example: total 80, cell 30, new 45
        ' gives 80 - 30 + 45 = 95, which is accepted; a new value of 55 gives 105, which is
        ' rejected and changes nothing.
        If (Temp_somaFinal - cPesos_Tag.Peso + n) > 100 Then
            MyMsg.W("O somatório do peso dos subdominios não pode ultrapassar os 100%.")
            Exit Sub
        End If

        ' Both references are set so the cell's Tag and the entry in myCriterios agree.
        cPesos_Tag.Peso = n
        myP.Peso = n


        '''''''''''''' PASSO 3 Mostrar na célula
        RenderValorCelula(cenasDoPopUp.Coluna, cenasDoPopUp.Linha)

        DG.CurrentCell = Nothing
        c.Style.BackColor = Color.White

        '''''''''''''' PASSO 4 Destacar próxima célula
        cenasDoPopUp.Linha = If(cenasDoPopUp.Linha + 1 = DG.Rows.Count, 0, cenasDoPopUp.Linha + 1)
        '''''''''''''' PASSO 5 atualizar contas
        MostrarContas()

        ' The column is reset to the weight column and the next cell is highlighted, so
        ' LimpaCoresColuna clears the right column.
        cenasDoPopUp.Coluna = dgt1P.Index
        DG.Rows(cenasDoPopUp.Linha).Cells(cenasDoPopUp.Coluna).Style.BackColor = Color.FromArgb(192, 192, 255)

        actDirty.Invoke

    End Sub

    Private Function ConversorBase(pesoNoDominio As Double, pesoDoDominio As Double) As Double
        If pesoDoDominio = 0 Then Return pesoDoDominio
        Return pesoDoDominio * pesoNoDominio / 100
    End Function


    ''' <summary>
    ''' Zero is shown as blank. Text longer than 7 characters is cut and marked with an ellipsis,
    ''' e.g. 12.3456789 becomes "12.3456...".
    ''' </summary>
    Private Function FormatToShow(original As Double) As String
        If original = 0 Then Return ""
        Dim toString = original.ToString
        If (toString.Count > 7) Then
            toString = toString.Substring(0, 7) & "..."
        End If
        Return toString
    End Function

#End Region

    ''' <summary>
    ''' Grid coordinates of the cell the weight popup is currently editing.
    ''' </summary>
    Private Class Cenas
        Public Property Coluna As Integer
        Public Property Linha As Integer
    End Class

    ''' <summary>
    ''' Adds a log entry tagged with this domain's id and the name shown in lblDominio.
    ''' </summary>
    Private Sub SetLog(Accao As InovarServices.EnsinoBasico.Log.AlteracaoCriterios.DTO.AccaoDominio, CodigoInstrumento As Integer, Instrumento As String, Optional DescicaoExtra As String = "")
        Logs.Add(NovoLog(idDominio, lblDominio.Text, Accao, CodigoInstrumento, Instrumento, DescicaoExtra))
    End Sub
End Class
