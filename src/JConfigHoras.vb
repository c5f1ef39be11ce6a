' Shows the modules of one subject in a grid where hours can be set for three school years of
' three periods each, and hands the edited values back to the caller. PopulateForm stores the
' module list, fills the grid and keeps each row tied to its module object through the row Tag. A
' click on an empty period cell of a row with no hours copies the module's total load into that
' cell. On OK the nine period cells of each row are written back into the module objects,
' AlterouHoras is raised with the list, and every handler of that event is removed.
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DALDTOs

Public Class JConfigHoras

    ''' <summary>
    ''' List passed to PopulateForm; its items are the objects kept in the row Tags, so writing to a
    ''' Tag object changes this list's items.
    ''' </summary>
    Private _ListaM As List(Of DTOModuloDisciplinaConfigAnoPeriodo) = Nothing
    ''' <summary>
    ''' True while the grid is being filled, and from creation until PopulateForm ends, so that
    ''' DGModulos_CellClick ignores clicks during that time.
    ''' </summary>
    Private Inicio As Boolean = True

    Private Sub PreencheModulos()

        UiExtensions.Clear(DGModulos)

        ' The grid is cleared first, so calling PopulateForm again replaces the rows instead of
        ' adding to them.
        For Each moduloAnoPeriodo As DTOModuloDisciplinaConfigAnoPeriodo In _ListaM
            Dim designacaoAno As String = ""
            ' The checks run from year 1 to year 3 and each one overwrites the label, so the
            ' highest year with a non-zero sum wins; hours in years 1 and 3 give "3(12)", and no
            ' hours at all leave the label empty.
            If moduloAnoPeriodo._Horas1Ano1P + moduloAnoPeriodo._Horas1Ano2P + moduloAnoPeriodo._Horas1Ano3P <> 0 Then
                designacaoAno = "1(10)"
            End If
            If moduloAnoPeriodo._Horas2Ano1P + moduloAnoPeriodo._Horas2Ano2P + moduloAnoPeriodo._Horas2Ano3P <> 0 Then
                designacaoAno = "2(11)"
            End If
            If moduloAnoPeriodo._Horas3Ano1P + moduloAnoPeriodo._Horas3Ano2P + moduloAnoPeriodo._Horas3Ano3P <> 0 Then
                designacaoAno = "3(12)"
            End If

            ' Values are added by position, so their order must match the grid's column order:
            ' code, year label, name, load, then year 1 periods 1 to 3, year 2 periods 1 to 3 and
            ' year 3 periods 1 to 3.
            DGModulos.Rows.Add(moduloAnoPeriodo._CodigoModulo, designacaoAno, moduloAnoPeriodo._DesignacaoModulo, moduloAnoPeriodo._CargaHoraria, moduloAnoPeriodo._Horas1Ano1P, moduloAnoPeriodo._Horas1Ano2P, moduloAnoPeriodo._Horas1Ano3P, moduloAnoPeriodo._Horas2Ano1P, moduloAnoPeriodo._Horas2Ano2P, moduloAnoPeriodo._Horas2Ano3P, moduloAnoPeriodo._Horas3Ano1P, moduloAnoPeriodo._Horas3Ano2P, moduloAnoPeriodo._Horas3Ano3P)

            Dim NovaLinha As Gizmox.WebGUI.Forms.DataGridViewRow = UiExtensions.LastRow(DGModulos)

            ' The Tag is the only link from a row back to its module; getValoresDisciplina and
            ' DGModulos_CellClick both read it.
            NovaLinha.Tag = moduloAnoPeriodo

            NovaLinha.Cells(dgt1PAno1.Name).ToolTipText = "1ª Ano, 1º Período"
            NovaLinha.Cells(dgt2PAno1.Name).ToolTipText = "1ª Ano, 2º Período"
            NovaLinha.Cells(dgt3PAno1.Name).ToolTipText = "1ª Ano, 3º Período"
            NovaLinha.Cells(dgt1PAno2.Name).ToolTipText = "2ª Ano, 1º Período"
            NovaLinha.Cells(dgt2PAno2.Name).ToolTipText = "2ª Ano, 2º Período"
            NovaLinha.Cells(dgt3PAno2.Name).ToolTipText = "2ª Ano, 3º Período"
            NovaLinha.Cells(dgt1PAno3.Name).ToolTipText = "3ª Ano, 1º Período"
            NovaLinha.Cells(dgt2PAno3.Name).ToolTipText = "3ª Ano, 2º Período"
            NovaLinha.Cells(dgt3PAno3.Name).ToolTipText = "3ª Ano, 3º Período"

        Next

    End Sub


    Public Sub PopulateForm(ByVal NomeDisciplina As String, _
            ByVal ListaM As List(Of DTOModuloDisciplinaConfigAnoPeriodo), ByVal AnoLetivo1 As String, _
            ByVal AnoLetivo2 As String, ByVal AnoLetivo3 As String)

        ' Set before the grid is filled so that clicks during filling are ignored, and cleared at
        ' the end.
        Inicio = True

        _ListaM = ListaM
        Me.Text = NomeDisciplina

        lblAno1.Text = AnoLetivo1
        lblAno2.Text = AnoLetivo2
        lblAno3.Text = AnoLetivo3

        PreencheModulos()

        Inicio = False

    End Sub

    ''' <summary>
    ''' Copies the grid back into each row's module object. A cell named dgtXPAnoY holds year Y,
    ''' period X and goes to field _HorasYAnoXP; for example dgt2PAno1 goes to _Horas1Ano2P. Empty
    ''' or non-numeric cells are stored as 0.
    ''' </summary>
    Private Sub getValoresDisciplina()

        For Each linha As Gizmox.WebGUI.Forms.DataGridViewRow In DGModulos.Rows

            Dim dtoModuloAnoPeriodo As DTOModuloDisciplinaConfigAnoPeriodo = linha.Tag

            'Ano 1
            Dim horasModulo1Ano1P As Double = 0
            Dim horasModulo2Ano1P As Double = 0
            Dim horasModulo3Ano1P As Double = 0

            If IsNumeric(linha.Cells(dgt1PAno1.Name).Value) Then
                horasModulo1Ano1P = CDbl(linha.Cells(dgt1PAno1.Name).Value)
            End If
            If IsNumeric(linha.Cells(dgt2PAno1.Name).Value) Then
                horasModulo2Ano1P = CDbl(linha.Cells(dgt2PAno1.Name).Value)
            End If
            If IsNumeric(linha.Cells(dgt3PAno1.Name).Value) Then
                horasModulo3Ano1P = CDbl(linha.Cells(dgt3PAno1.Name).Value)
            End If

            'Ano 2
            Dim horasModulo1Ano2P As Double = 0
            Dim horasModulo2Ano2P As Double = 0
            Dim horasModulo3Ano2P As Double = 0

            If IsNumeric(linha.Cells(dgt1PAno2.Name).Value) Then
                horasModulo1Ano2P = CDbl(linha.Cells(dgt1PAno2.Name).Value)
            End If
            If IsNumeric(linha.Cells(dgt2PAno2.Name).Value) Then
                horasModulo2Ano2P = CDbl(linha.Cells(dgt2PAno2.Name).Value)
            End If
            If IsNumeric(linha.Cells(dgt3PAno2.Name).Value) Then
                horasModulo3Ano2P = CDbl(linha.Cells(dgt3PAno2.Name).Value)
            End If

            'Ano 3
            Dim horasModulo1Ano3P As Double = 0
            Dim horasModulo2Ano3P As Double = 0
            Dim horasModulo3Ano3P As Double = 0

            If IsNumeric(linha.Cells(dgt1PAno3.Name).Value) Then
                horasModulo1Ano3P = CDbl(linha.Cells(dgt1PAno3.Name).Value)
            End If
            If IsNumeric(linha.Cells(dgt2PAno3.Name).Value) Then
                horasModulo2Ano3P = CDbl(linha.Cells(dgt2PAno3.Name).Value)
            End If
            If IsNumeric(linha.Cells(dgt3PAno3.Name).Value) Then
                horasModulo3Ano3P = CDbl(linha.Cells(dgt3PAno3.Name).Value)
            End If

            With dtoModuloAnoPeriodo

                ._Horas1Ano1P = horasModulo1Ano1P
                ._Horas1Ano2P = horasModulo2Ano1P
                ._Horas1Ano3P = horasModulo3Ano1P

                ._Horas2Ano1P = horasModulo1Ano2P
                ._Horas2Ano2P = horasModulo2Ano2P
                ._Horas2Ano3P = horasModulo3Ano2P

                ._Horas3Ano1P = horasModulo1Ano3P
                ._Horas3Ano2P = horasModulo2Ano3P
                ._Horas3Ano3P = horasModulo3Ano3P

            End With

        Next

    End Sub

    ''' <summary>
    ''' Adds up the nine period cells of a row and skips cells that are not numeric; cells 10, empty
    ''' and 5 with the rest empty give 15.
    ''' </summary>
    Private Function GetValorLinha(ByVal row As Gizmox.WebGUI.Forms.DataGridViewRow) As Double

        Dim _Retorno As Double = 0

        If IsNumeric(row.Cells(dgt1PAno1.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt1PAno1.Name).Value)
        End If
        If IsNumeric(row.Cells(dgt2PAno1.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt2PAno1.Name).Value)
        End If
        If IsNumeric(row.Cells(dgt3PAno1.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt3PAno1.Name).Value)
        End If

        If IsNumeric(row.Cells(dgt1PAno2.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt1PAno2.Name).Value)
        End If
        If IsNumeric(row.Cells(dgt2PAno2.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt2PAno2.Name).Value)
        End If
        If IsNumeric(row.Cells(dgt3PAno2.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt3PAno2.Name).Value)
        End If

        If IsNumeric(row.Cells(dgt1PAno3.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt1PAno3.Name).Value)
        End If
        If IsNumeric(row.Cells(dgt2PAno3.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt2PAno3.Name).Value)
        End If
        If IsNumeric(row.Cells(dgt3PAno3.Name).Value) Then
            _Retorno = _Retorno + CDbl(row.Cells(dgt3PAno3.Name).Value)
        End If

        Return _Retorno

    End Function

    Private Sub DGModulos_CellBeginEdit(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellCancelEventArgs) Handles DGModulos.CellBeginEdit
    End Sub

    ''' <summary>
    ''' Header clicks (RowIndex below 0) and clicks made while the form is being filled are ignored.
    ''' </summary>
    Private Sub DGModulos_CellClick(ByVal sender As Object, ByVal e As Gizmox.WebGUI.Forms.DataGridViewCellEventArgs) Handles DGModulos.CellClick

        If Inicio = True OrElse e.RowIndex < 0 Then
            Return
        End If

        If DGModulos.SelectedRows IsNot Nothing Then

            Select Case e.ColumnIndex

                ' Only the nine period columns react; clicks on code, year, name or load columns
                ' do nothing.
                Case dgt1PAno1.Index, dgt2PAno1.Index, dgt3PAno1.Index, dgt1PAno2.Index, dgt2PAno2.Index, dgt3PAno2.Index, dgt1PAno3.Index, dgt2PAno3.Index, dgt3PAno3.Index

                    Dim HorasPeriodo As Double = 0

                    If IsNumeric(DGModulos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) = True Then
                        HorasPeriodo = DGModulos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                    End If

                    ' The load is filled in only when the clicked cell and the whole row are still
                    ' zero. With load 30 and an empty row, a click on year 2, period 2 sets that
                    ' cell to 30. A later click on another cell then finds a row total of 30 and
                    ' changes nothing, so the default is placed once per row.
                    If HorasPeriodo = 0 Then
                        If GetValorLinha(DGModulos.Rows(e.RowIndex)) = 0 Then
                            Dim dtoModuloAnoPeriodo As DTOModuloDisciplinaConfigAnoPeriodo = DGModulos.Rows(e.RowIndex).Tag
                            ' A module with a load of 0 leaves the cell as it is.
                            If dtoModuloAnoPeriodo._CargaHoraria <> 0 Then
                                DGModulos.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = dtoModuloAnoPeriodo._CargaHoraria
                            End If
                        End If
                    End If

            End Select

        End If

    End Sub

    Private Sub BtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtOK.Click

        ' Grid values must be copied into the module objects before the event is raised, because
        ' subscribers receive the list and not the grid.
        getValoresDisciplina()

        Me.Dispose()
        Me.Close()

        ' Subscribers get _ListaM, the same list that was passed to PopulateForm, with the hours
        ' from the grid written into its items.
        RaiseEvent AlterouHoras(_ListaM)

        DisposeHandlers()

    End Sub

    ''' <summary>
    ''' Removes each delegate attached to AlterouHoras so the form no longer holds references to its
    ''' subscribers. A later raise of the event reaches no one.
    ''' </summary>
    Private Sub DisposeHandlers()
        If AlterouHorasEvent IsNot Nothing Then
            For Each handler As System.Delegate In AlterouHorasEvent.GetInvocationList()
                RemoveHandler AlterouHoras, CType(handler, AlterouHorasEventHandler)
            Next
        End If
    End Sub

    ''' <summary>
    ''' VB backs this event with the AlterouHorasEvent field and the AlterouHorasEventHandler
    ''' delegate type, which DisposeHandlers uses.
    ''' </summary>
    Public Event AlterouHoras(ByVal ListaM As List(Of DTOModuloDisciplinaConfigAnoPeriodo))

End Class
