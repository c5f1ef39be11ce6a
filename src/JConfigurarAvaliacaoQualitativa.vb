' Builds a configuration form for qualitative grades and their level options. The form is scoped
' to the current school and a teaching level. It runs two grids. One grid edits the grade list,
' where each row's Tag holds its DTOTipoAvaliacao. The other edits comma-separated options per
' level, which also feed the combo. The teaching level must be set through _PKNivelEnsino before
' PopulateForm is called, because every load, save and delete passes pkNivelEnsino. A cell click
' stores the row's DTO in cTipoAvaliacao, and the delete callback later reads that field.
Imports Gizmox.WebGUI.Forms
Imports InovarServices.EnsinoBasico
Imports InovarServices.DALDTOs
Imports InovarMais.Core.Extensions
Imports InovarMais.Core.Web

Public Class JConfigurarAvaliacaoQualitativa

#Region "Propriedades"

    ''' <summary>
    ''' Set by each grid cell click. Read by ApagaAvaliacaoQualitativa after the delete confirmation
    ''' to find the record to remove.
    ''' </summary>
    Dim cTipoAvaliacao As DTOTipoAvaliacao
    ''' <summary>
    ''' Stays 0 until _PKNivelEnsino is set. Every service call on this form passes it.
    ''' </summary>
    Private pkNivelEnsino As Integer

    <System.ComponentModel.Browsable(False)>
    Public WriteOnly Property _PKNivelEnsino As Integer
        Set(ByVal value As Integer)
            pkNivelEnsino = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Fills all three sections from the services. It runs again after saving the level options, so
    ''' the grid and combo show what was stored.
    ''' </summary>
    Public Sub PopulateForm()
        PreencheAvaliacaoQualitativa()
        PreencheNiveis()
        PreencheComboNotas()
    End Sub

#Region "Avaliação qualitativa"

    Private Sub PreencheAvaliacaoQualitativa()

        Me.Cursor = Cursors.WaitCursor

        dgtApagar.SetBtDeleteTemplate(False)

        DGAvaliacaoQualitativa.Clear()

        Dim m As New CurriculosService()

        For Each obj As DTOTipoAvaliacao In m.DaListaNotasAvaliacaoQualitativa(ApplicationHelper.GetFromApplication.Escola.ID, pkNivelEnsino, True, False)
            ' The DTO kept in the row's Tag is the object Grava later updates in place and sends
            ' back to the service.
            DGAvaliacaoQualitativa.Rows.Add(obj.Valor, obj.Descricao, obj.NotaPositiva, obj.Ordem, obj.Activo)
            DGAvaliacaoQualitativa.LastRow.Tag = obj
        Next

        Me.Cursor = Cursors.Default

    End Sub


    Private Sub JConfigurarAvaliacaoQualitativa_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Dispose()
    End Sub

    Private Sub btAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        ' A new row gets an order one above the current highest. For orders 1, 2 and 5 it gets 6.
        ' Nothing is stored until Save or a delete triggers Grava.
        Dim oAvalQualitativaAdd As New DTOTipoAvaliacao(0, "", "", False, DaOrdemMaisAlta() + 1, True)

        DGAvaliacaoQualitativa.Rows.Add(oAvalQualitativaAdd.Valor, oAvalQualitativaAdd.Descricao, oAvalQualitativaAdd.NotaPositiva, oAvalQualitativaAdd.Ordem, oAvalQualitativaAdd.Activo)

        DGAvaliacaoQualitativa.LastRow.Tag = oAvalQualitativaAdd

        DGAvaliacaoQualitativa.CurrentCell = DGAvaliacaoQualitativa.LastRow.Cells(dgtAbreviatura.Name)
        DGAvaliacaoQualitativa.Focus()

    End Sub

    ''' <summary>
    ''' Returns 0 for an empty grid, so the first added row gets order 1.
    ''' </summary>
    Private Function DaOrdemMaisAlta() As Integer

        Dim res As Integer = 0
        For Each row As DataGridViewRow In DGAvaliacaoQualitativa.Rows
            Dim ordem As Integer = CInteger(row.Cells(dgtOrdem.Name).Value)
            If ordem > res Then
                res = ordem
            End If
        Next

        Return res

    End Function

    Private Sub DGAvaliacaoQualitativa_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGAvaliacaoQualitativa.CellClick

        If DGAvaliacaoQualitativa.SkipCellClick(e) Then Exit Sub

        Dim row As DataGridViewRow = DGAvaliacaoQualitativa.Rows(e.RowIndex)

        ' Remembered so the delete confirmation callback, which has no arguments, knows which
        ' record to remove.
        cTipoAvaliacao = DirectCast(row.Tag, DTOTipoAvaliacao)

        ' Toggling the active checkbox is stored at once, independently of the Save button. This
        ' is why Grava's validation messages say the state was already saved.
        If e.ColumnIndex = dgtchkactivo.Index Then
            Dim msg2 = "(Nota {0} com sucesso)"
            cTipoAvaliacao.Activo = CBool(row.Cells(dgtchkactivo.Index).Value)

            Dim m As New CurriculosService()
            m.GravaEstadoDaNotaQualitativa(cTipoAvaliacao.PK_TipoAvaliacao, cTipoAvaliacao.Activo, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
            lblToast.ShowToast(msg2.FormatWith(If(cTipoAvaliacao.Activo, "ativada", "desativada")))

            Exit Sub
        End If

        If e.ColumnIndex = dgtApagar.Index Then
            ' Deletion always goes through a yes/no prompt. The actual removal happens in
            ' ApagaAvaliacaoQualitativa.
            btnDel_Click()
        End If

    End Sub

    Private Sub BtGravar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' A failed validation in Grava keeps the form open with the user's edits intact.
        If (Grava()) Then
            Me.Close()
            Me.Dispose()
        End If
    End Sub

#Region " Guardar Notas "

    ''' <summary>
    ''' Validation applies only to users whose E_INOVAR flag is False. It stops at the first invalid
    ''' row and returns False before any service call. Abbreviations are compared trimmed and
    ''' lower-cased, so "Bom" and " bom" count as duplicates. On success, all rows are sent in one
    ''' call.
    ''' </summary>
    Private Function Grava() As Boolean

        Dim lTipoAvaliacao As New List(Of DTOTipoAvaliacao)
        Dim abreviaturas As New List(Of String)
        Dim oUtilService As New InovarServices.GLOBAL_.UtilService
        Dim sess = SessionHelper.GetFromSession
        Dim msg = "{0} no entanto o estado (ativado, desativado) foi gravado com sucesso."

        For Each o As DataGridViewRow In DGAvaliacaoQualitativa.Rows

            ' The Tag DTO itself is overwritten, so the grid and the saved list share the same
            ' objects.
            Dim t As DTOTipoAvaliacao = DirectCast(o.Tag, DTOTipoAvaliacao)

            Dim abre = CString(o.Cells(dgtAbreviatura.Index).Value).Trim()
            Dim descr = CString(o.Cells(dgtDescricao.Index).Value).Trim()

            If sess.User.E_INOVAR = False Then
                If abre = "" Then
                    MyMsg.W(msg.FormatWith("Não podem existir registos sem abreviatura"))
                    Return False
                End If


                If abreviaturas.Exists(Function(x) x = abre.ToLower) Then
                    MyMsg.W(msg.FormatWith("Não podem existir notas com a mesma abreviatura"))
                    Return False
                End If


                If descr = "" Then
                    MyMsg.W(msg.FormatWith("Não podem existir registos sem descrição"))
                    Return False
                End If
            End If


            abreviaturas.Add(abre.ToLower)

            Dim ordem As Integer = CInteger(o.Cells(dgtOrdem.Name).Value)

            t.Valor = abre
            t.Descricao = descr
            ' TryGetValue is given True as its default value, as is the active flag below.
            t.NotaPositiva = oUtilService.TryGetValue(Of Boolean)(o.Cells(dgtChkPositiva.Index).Value, True)
            t.Ordem = ordem
            t.Activo = oUtilService.TryGetValue(Of Boolean)(o.Cells(dgtchkactivo.Index).Value, True)


            lTipoAvaliacao.Add(t)

        Next


        'Grava
        Dim m As New CurriculosService()
        m.GravaNotasAvaliacaoQualitativa(lTipoAvaliacao, ApplicationHelper.GetFromApplication.Escola.ID, pkNivelEnsino, sess.User.Nome)

        Return True
    End Function

#End Region

    Private Sub btnDel_Click()
        If DGAvaliacaoQualitativa.CurrentRow IsNot Nothing Then
            MyMsg.YN("Apagar nota selecionada?", "Apagar Nota", AddressOf ApagaAvaliacaoQualitativa)
        End If
    End Sub

    ''' <summary>
    ''' Runs only after the user confirms. It uses cTipoAvaliacao from the last click but removes
    ''' CurrentRow. A record with PK_TipoAvaliacao 0 gets no service delete call. Instead, once its
    ''' row is gone, the remaining rows are saved through Grava.
    ''' </summary>
    Private Sub ApagaAvaliacaoQualitativa()

        Me.Cursor = Cursors.WaitCursor

        Dim primeiro_registo = (cTipoAvaliacao.PK_TipoAvaliacao = 0)

        If Not primeiro_registo Then
            Dim m As New CurriculosService()
            m.ApagaNotaAvaliacaoQualitativa(cTipoAvaliacao.PK_TipoAvaliacao, pkNivelEnsino)
        End If

        DGAvaliacaoQualitativa.Rows.Remove(DGAvaliacaoQualitativa.CurrentRow)
        DGAvaliacaoQualitativa.Update()

        If primeiro_registo Then
            Grava()
        End If

        btnAdd.Enabled = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub JConfigurarAvaliacaoQualitativa_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

#End Region

#Region "Niveis e Notas Fantásia 2018-2019"


    Private Sub DGNiveis_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles DGNiveis.CellBeginEdit

    End Sub

    Private Sub DGNiveis_CellEndEdit(ByVal sender As System.Object, ByVal e As DataGridViewCellEventArgs) Handles DGNiveis.CellEndEdit

    End Sub

    ''' <summary>
    ''' Normalises an option list by splitting on commas, trimming, dropping blanks and removing
    ''' exact duplicates before rejoining. For example, " A, B,,A " becomes the list A, B and the
    ''' text "A,B".
    ''' </summary>
    Private Sub TrataNotasFantasia(ByVal c As NotasFantasiaService.Nota, ByVal id As Integer, ByVal val As String)

        If val Is Nothing OrElse val.Trim() = "" Then
            c.lOpcoesFantatisa = New List(Of String)
            c.Fantasia = ""
        Else
            Dim _new = (From opc In val.Split(","c).ToList() Where opc.Trim <> "" Select opc.Trim).Distinct()
            c.lOpcoesFantatisa = _new.ToList
            c.Fantasia = String.Join(",", c.lOpcoesFantatisa)
        End If

    End Sub

    ''' <summary>
    ''' Gathers each row's distinct trimmed options, then compares that total with the count of
    ''' distinct upper-cased options. Rows "a,b" and "B" give 3 against 2, so the result is True.
    ''' Within a single row, only exact duplicates are removed first, so "A,a" is also reported.
    ''' </summary>
    Private Function VerificaNotasDuplicadas() As Boolean

        Dim lOpcoesToRemove As New List(Of String)

        For Each row As DataGridViewRow In DGNiveis.Rows

            Dim C As String = CStr(row.Cells(dgtOpcoes.Name).Value)

            If C IsNot Nothing AndAlso C.Trim <> "" Then
                Dim c1 = (From opc In C.Split(","c).ToList() Where opc.Trim() <> "" Select opc.Trim()).Distinct()

                lOpcoesToRemove.AddRange(c1.ToList())
            End If

        Next

        Dim y = (From X In lOpcoesToRemove Select X.Trim().ToUpper()).Distinct()

        Return (y.Count <> lOpcoesToRemove.Count)

    End Function

    Private Sub btGuardarNiveis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btGuardarNiveis.Click

        DGNiveis.Focus()

        ' Nothing is saved when any option repeats across the grid.
        If VerificaNotasDuplicadas() Then
            MyMsg.W("Foram encontradas opções repetidas na grelha, pelo que não é possível proceder à gravação.")
            Exit Sub
        End If

        Dim l As New List(Of NotasFantasiaService.Nota)

        For Each row As DataGridViewRow In DGNiveis.Rows
            Dim Nota As NotasFantasiaService.Nota = DirectCast(row.Tag, NotasFantasiaService.Nota)
            ' Each row's Nota from its Tag is updated from the edited cell text before the whole
            ' list is saved.
            TrataNotasFantasia(Nota, Nota.Id, CStr(row.Cells(dgtOpcoes.Name).Value))
            l.Add(Nota)
        Next

        NotasFantasiaService.SaveNotasFantasia(l)
        PopulateForm()
    End Sub

    Private Sub PreencheComboNotas()

        Dim tBases As New DataTable

        ' The two columns are read below as "Key" and "Value".
        tBases.SetStructure(Of String, String)()

        For Each N As NotasFantasiaService.Nota In NotasFantasiaService.GetNotasFantasia(pkNivelEnsino)
            For Each opcao In N.lOpcoesFantatisa
                ' Each option becomes one combo item, keyed by the option, with text such as "(N)
                ' X - 3" for option X on level 3.
                tBases.Rows.Add(New Object() {opcao, "(N) " & opcao & " - " & N.Nivel})
            Next
        Next

        cmbAverbamento.SetDataSource(tBases, "Key", "Value")

    End Sub

    Private Sub PreencheNiveis()
        DGNiveis.Clear()
        For Each N As NotasFantasiaService.Nota In NotasFantasiaService.GetNotasFantasia(pkNivelEnsino)
            DGNiveis.Rows.Add(N.Nivel, N.Fantasia)
            ' The Nota kept in the Tag is the object btGuardarNiveis_Click updates and saves.
            DGNiveis.LastRow.Tag = N
        Next
    End Sub


#End Region

End Class
