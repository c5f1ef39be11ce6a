' Shows a course's disciplines and modules in a grid laid out by three years and three periods,
' and exports the same data to an Excel file. PopulateForm stores the dictionary, course name and
' scenario in fields and then calls PreencheDisciplinas, which rebuilds the grid from those fields
' and totals the weekly hours. The checkbox handler and the export both read the same stored
' dictionary, so PopulateForm must run first. The Inicio flag stops the checkbox handler from
' rebuilding the grid until population has finished.
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Common.Interfaces
Imports Gizmox.WebGUI.Forms
Imports InovarProfissionalDAL

Public Class JPlanificacaoCompleta
    Inherits FormBase
    ''' <summary>
    ''' Each key is a "##"-joined string of 19 fields: the discipline name, then nine pairs of
    ''' values, one pair per year and period. The value is that discipline's list of modules. It
    ''' stays Nothing until PopulateForm runs.
    ''' </summary>
    Dim _ListaD As Dictionary(Of String, List(Of DALDTOs.DTOModuloDisciplinaConfigAnoPeriodo)) = Nothing
    ''' <summary>
    ''' Indents module names under their discipline, both in the grid and in the single-column Excel
    ''' layout.
    ''' </summary>
    Dim _InicioTextoModulo As String = "    » "
    ''' <summary>
    ''' Starts True, so a checkbox change before PopulateForm cannot reach PreencheDisciplinas while
    ''' _ListaD is still Nothing.
    ''' </summary>
    Dim Inicio As Boolean = True
    Dim _NomeCurso As String = ""
    Dim _NomeCenario As String = ""
    ''' <summary>
    ''' Rebuilds the whole grid from _ListaD and writes the per-period weekly-hour totals into the
    ''' nine text boxes. The grid is hidden and the wait cursor shown while rows are added. Both are
    ''' restored only at the end.
    ''' </summary>
    Private Sub PreencheDisciplinas()
        Me.Cursor = Cursors.WaitCursor
        DGDisciplinas.Visible = False
        Me.DGDisciplinas.Clear()
        ' One running total per year/period pair, fed only by the discipline keys and never by the
        ' module rows.
        Dim horassemanaisA1P1 As Double = 0
        Dim horassemanaisA1P2 As Double = 0
        Dim horassemanaisA1P3 As Double = 0
        Dim horassemanaisA2P1 As Double = 0
        Dim horassemanaisA2P2 As Double = 0
        Dim horassemanaisA2P3 As Double = 0
        Dim horassemanaisA3P1 As Double = 0
        Dim horassemanaisA3P2 As Double = 0
        Dim horassemanaisA3P3 As Double = 0
        ' Bold small font marks discipline rows so they stand out from the module rows interleaved
        ' beneath them.
        Dim fontmodulo As New Font("Tahoma", 7.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
        Dim MostraModulos As Boolean = Not chkSemModulos.Checked

        ' Dictionary key order decides the row order in the grid.
        For Each chave In _ListaD.Keys

            ' Assumes at least 19 fields. A key with fewer "##" parts makes the indexing below
            ' throw.
            Dim s() = Split(chave, "##")
            Dim desigDisciplina = s(0)
            Dim repeteA1P1 = s(1)
            Dim horas1P1 = s(2)
            Dim repeteA1P2 = s(3)
            Dim horas1P2 = s(4)
            Dim repeteA1P3 = s(5)
            Dim horas1P3 = s(6)
            Dim repeteA2P1 = s(7)
            Dim horas2P1 = s(8)
            Dim repeteA2P2 = s(9)
            Dim horas2P2 = s(10)
            Dim repeteA2P3 = s(11)
            Dim horas2P3 = s(12)
            Dim repeteA3P1 = s(13)
            Dim horas3P1 = s(14)
            Dim repeteA3P2 = s(15)
            Dim horas3P2 = s(16)
            Dim repeteA3P3 = s(17)
            Dim horas3P3 = s(18)

            ' Non-numeric hour fields, such as an empty string, are skipped rather than counted as
            ' zero. For example, values "3", "4" and "" for year 1, period 1 across three
            ' disciplines give a total of 7.
            If IsNumeric(horas1P1) Then
                horassemanaisA1P1 = horassemanaisA1P1 + CDbl(horas1P1)
            End If
            If IsNumeric(horas1P2) Then
                horassemanaisA1P2 = horassemanaisA1P2 + CDbl(horas1P2)
            End If
            If IsNumeric(horas1P3) Then
                horassemanaisA1P3 = horassemanaisA1P3 + CDbl(horas1P3)
            End If
            If IsNumeric(horas2P1) Then
                horassemanaisA2P1 = horassemanaisA2P1 + CDbl(horas2P1)
            End If
            If IsNumeric(horas2P2) Then
                horassemanaisA2P2 = horassemanaisA2P2 + CDbl(horas2P2)
            End If
            If IsNumeric(horas2P3) Then
                horassemanaisA2P3 = horassemanaisA2P3 + CDbl(horas2P3)
            End If
            If IsNumeric(horas3P1) Then
                horassemanaisA3P1 = horassemanaisA3P1 + CDbl(horas3P1)
            End If
            If IsNumeric(horas3P2) Then
                horassemanaisA3P2 = horassemanaisA3P2 + CDbl(horas3P2)
            End If
            If IsNumeric(horas3P3) Then
                horassemanaisA3P3 = horassemanaisA3P3 + CDbl(horas3P3)
            End If

            ' The argument order must match the grid's column order: name, then each period's pair
            ' for year 1, year 2 and year 3.
            DGDisciplinas.Rows.Add(desigDisciplina, repeteA1P1, horas1P1, repeteA1P2, horas1P2, repeteA1P3, horas1P3, repeteA2P1, horas2P1, repeteA2P2, horas2P2, repeteA2P3, horas2P3, repeteA3P1, horas3P1, repeteA3P2, horas3P2, repeteA3P3, horas3P3)

            ' Taken straight after adding, so it refers to the discipline row and not to any
            ' module row added later.
            Dim linha = Me.DGDisciplinas.LastRow

            ' The bold font is applied only when modules are shown. Without module rows there is
            ' nothing to tell discipline rows apart from.
            If MostraModulos Then
                linha.Cells(dgtDisciplina.Name).Style.Font = fontmodulo
                linha.Cells(dgt1PAno1.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS1PAno1.Name).Style.Font = fontmodulo
                linha.Cells(dgt2PAno1.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS2PAno1.Name).Style.Font = fontmodulo
                linha.Cells(dgt3PAno1.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS3PAno1.Name).Style.Font = fontmodulo

                linha.Cells(dgt1PAno2.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS1PAno2.Name).Style.Font = fontmodulo
                linha.Cells(dgt2PAno2.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS2PAno2.Name).Style.Font = fontmodulo
                linha.Cells(dgt3PAno2.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS3PAno2.Name).Style.Font = fontmodulo

                linha.Cells(dgt1PAno3.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS1pAno3.Name).Style.Font = fontmodulo
                linha.Cells(dgt2PAno3.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS2pAno3.Name).Style.Font = fontmodulo
                linha.Cells(dgt3PAno3.Name).Style.Font = fontmodulo
                linha.Cells(dgtHS3PAno3.Name).Style.Font = fontmodulo
            End If

            ' The discipline row carries its module list in Tag, so code that has the row can
            ' reach its modules.
            linha.Tag = _ListaD(chave)

            If MostraModulos Then
                For Each modulo In _ListaD(chave)
                    ' Module rows fill only the first column of each pair from the module's hours.
                    ' The second column of each pair gets "--".
                    DGDisciplinas.Rows.Add(_InicioTextoModulo & modulo._DesignacaoModulo, modulo._Horas1Ano1P, "--", modulo._Horas1Ano2P, "--", modulo._Horas1Ano3P, "--", modulo._Horas2Ano1P, "--", modulo._Horas2Ano2P, "--", modulo._Horas2Ano3P, "--", modulo._Horas3Ano1P, "--", modulo._Horas3Ano2P, "--", modulo._Horas3Ano3P, "--")
                Next
            End If

            ' Tooltips go only on discipline rows. Module rows added above get none.
            linha.Cells(dgt1PAno1.Name).ToolTipText = "1ª Ano, 1º Período"
            linha.Cells(dgtHS1PAno1.Name).ToolTipText = "1ª Ano, 1º Período"
            linha.Cells(dgt2PAno1.Name).ToolTipText = "1ª Ano, 2º Período"
            linha.Cells(dgtHS2PAno1.Name).ToolTipText = "1ª Ano, 2º Período"
            linha.Cells(dgt3PAno1.Name).ToolTipText = "1ª Ano, 3º Período"
            linha.Cells(dgtHS3PAno1.Name).ToolTipText = "1ª Ano, 3º Período"

            linha.Cells(dgt1PAno2.Name).ToolTipText = "2ª Ano, 1º Período"
            linha.Cells(dgtHS1PAno2.Name).ToolTipText = "2ª Ano, 1º Período"
            linha.Cells(dgt2PAno2.Name).ToolTipText = "2ª Ano, 2º Período"
            linha.Cells(dgtHS2PAno2.Name).ToolTipText = "2ª Ano, 2º Período"
            linha.Cells(dgt3PAno2.Name).ToolTipText = "2ª Ano, 3º Período"
            linha.Cells(dgtHS3PAno2.Name).ToolTipText = "2ª Ano, 3º Período"

            linha.Cells(dgt1PAno3.Name).ToolTipText = "3ª Ano, 1º Período"
            linha.Cells(dgtHS1pAno3.Name).ToolTipText = "3ª Ano, 1º Período"
            linha.Cells(dgt2PAno3.Name).ToolTipText = "3ª Ano, 2º Período"
            linha.Cells(dgtHS2pAno3.Name).ToolTipText = "3ª Ano, 2º Período"
            linha.Cells(dgt3PAno3.Name).ToolTipText = "3ª Ano, 3º Período"
            linha.Cells(dgtHS3PAno3.Name).ToolTipText = "3ª Ano, 3º Período"

        Next
        ' The Double totals are assigned straight to Text and are converted to strings implicitly.
        txtHS1PAno1.Text = horassemanaisA1P1
        txtHS2PAno1.Text = horassemanaisA1P2
        txtHS3PAno1.Text = horassemanaisA1P3
        txtHS1PAno2.Text = horassemanaisA2P1
        txtHS2PAno2.Text = horassemanaisA2P2
        txtHS3PAno2.Text = horassemanaisA2P3
        txtHS1PAno3.Text = horassemanaisA3P1
        txtHS2PAno3.Text = horassemanaisA3P2
        txtHS3PAno3.Text = horassemanaisA3P3
        DGDisciplinas.Visible = True
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Entry point for showing the form's data. It keeps the dictionary, course and scenario for
    ''' the later grid rebuilds and for the export file name and title.
    ''' </summary>
    Sub PopulateForm(ByVal Curso As String, ByVal Cenario As String, ByVal ListaD As Dictionary(Of String, List(Of DALDTOs.DTOModuloDisciplinaConfigAnoPeriodo)), ByVal AnoLetivo1 As String, ByVal AnoLetivo2 As String, ByVal AnoLetivo3 As String)
        _ListaD = ListaD
        _NomeCurso = Curso
        _NomeCenario = Cenario
        ' Set True again in case the form is repopulated, so checkbox events during the fill are
        ' ignored.
        Me.Inicio = True
        Me.Text = "PLANIFICAÇÃO COM DISCIPLINAS E MÓDULOS - " & Curso
        lblAno1.Text = AnoLetivo1 : lblAno2.Text = AnoLetivo2 : lblAno3.Text = AnoLetivo3
        PreencheDisciplinas()
        ' From here on, toggling chkSemModulos rebuilds the grid.
        Me.Inicio = False
    End Sub

    ''' <summary>
    ''' A yes answer exports discipline and module in separate columns. A no answer exports them in
    ''' a single combined column.
    ''' </summary>
    Private Sub btExcel_Click(sender As Object, e As EventArgs) Handles btExcel.Click
        MyMsg.YN("Apresentar disciplina e módulo em colunas separadas?", "Excel", True,
                 Sub()
                     GeraExcelColunasDivididas()
                 End Sub,
                 Sub()
                     GeraExcelNormal()
                 End Sub)
    End Sub


    Private Sub GeraExcelNormal()
        GeraExcel(False)
    End Sub
    Private Sub GeraExcelColunasDivididas()
        GeraExcel(True)
    End Sub
    ''' <summary>
    ''' Builds a DataTable that mirrors the grid's rows and sends it as an .xlsx download.
    ''' ColunaDividida decides whether the table has one name column or two, and every row added
    ''' below must match that column count.
    ''' </summary>
    Private Sub GeraExcel(ColunaDividida As Boolean)
        Me.Cursor = Cursors.WaitCursor
        Dim dtExcel As DataTable = New DataTable
        ' Split mode has 20 columns and combined mode has 19. The 18 hour columns that follow are
        ' the same in both.
        If ColunaDividida Then
            dtExcel.Columns.Add("Disciplina", GetType(String))
            dtExcel.Columns.Add("Módulo", GetType(String))
        Else
            dtExcel.Columns.Add("Disciplina/Módulo", GetType(String))
        End If
        ' These columns are typed Double, so each value added to them is converted from its string
        ' form by DataTable.Rows.Add.
        dtExcel.Columns.Add("Horas_1Ano_1P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_1Ano_1P", GetType(Double))
        dtExcel.Columns.Add("Horas_1Ano_2P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_1Ano_2P", GetType(Double))
        dtExcel.Columns.Add("Horas_1Ano_3P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_1Ano_3P", GetType(Double))
        dtExcel.Columns.Add("Horas_2Ano_1P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_2Ano_1P", GetType(Double))
        dtExcel.Columns.Add("Horas_2Ano_2P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_2Ano_2P", GetType(Double))
        dtExcel.Columns.Add("Horas_2Ano_3P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_2Ano_3P", GetType(Double))
        dtExcel.Columns.Add("Horas_3Ano_1P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_3Ano_1P", GetType(Double))
        dtExcel.Columns.Add("Horas_3Ano_2P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_3Ano_2P", GetType(Double))
        dtExcel.Columns.Add("Horas_3Ano_3P", GetType(Double))
        dtExcel.Columns.Add("Horas_Semanais_3Ano_3P", GetType(Double))
        dtExcel.AcceptChanges()

        ' Reads the same keys and field layout as PreencheDisciplinas. The chkSemModulos setting
        ' is ignored here: modules are always exported.
        For Each chave In _ListaD.Keys
            Dim s() = Split(chave, "##")
            Dim desigDisciplina = s(0)
            Dim repeteA1P1 = s(1)
            Dim horas1P1 = s(2)
            Dim repeteA1P2 = s(3)
            Dim horas1P2 = s(4)
            Dim repeteA1P3 = s(5)
            Dim horas1P3 = s(6)
            Dim repeteA2P1 = s(7)
            Dim horas2P1 = s(8)
            Dim repeteA2P2 = s(9)
            Dim horas2P2 = s(10)
            Dim repeteA2P3 = s(11)
            Dim horas2P3 = s(12)
            Dim repeteA3P1 = s(13)
            Dim horas3P1 = s(14)
            Dim repeteA3P2 = s(15)
            Dim horas3P2 = s(16)
            Dim repeteA3P3 = s(17)
            Dim horas3P3 = s(18)

            If ColunaDividida Then
                ' A discipline row has an empty module cell. Its module rows below repeat the
                ' discipline name, so each row stands alone when filtered.
                dtExcel.Rows.Add(desigDisciplina, "", repeteA1P1, horas1P1, repeteA1P2, horas1P2, repeteA1P3, horas1P3,
                                 repeteA2P1, horas2P1, repeteA2P2, horas2P2, repeteA2P3, horas2P3,
                                 repeteA3P1, horas3P1, repeteA3P2, horas3P2, repeteA3P3, horas3P3)

                For Each modulo In _ListaD(chave)
                    ' Module rows put "0" in the second column of each pair, where the grid shows
                    ' "--", because these columns are numeric.
                    dtExcel.Rows.Add(desigDisciplina, modulo._DesignacaoModulo,
                                     modulo._Horas1Ano1P, "0", modulo._Horas1Ano2P, "0", modulo._Horas1Ano3P, "0",
                                     modulo._Horas2Ano1P, "0", modulo._Horas2Ano2P, "0", modulo._Horas2Ano3P, "0",
                                     modulo._Horas3Ano1P, "0", modulo._Horas3Ano2P, "0", modulo._Horas3Ano3P, "0")
                Next

            Else

                ' In combined mode a discipline row holds just its name in the shared first
                ' column.
                dtExcel.Rows.Add(desigDisciplina, repeteA1P1, horas1P1, repeteA1P2, horas1P2, repeteA1P3, horas1P3,
                                 repeteA2P1, horas2P1, repeteA2P2, horas2P2, repeteA2P3, horas2P3,
                                 repeteA3P1, horas3P1, repeteA3P2, horas3P2, repeteA3P3, horas3P3)

                For Each modulo In _ListaD(chave)
                    ' Here the indent prefix is the only thing that tells a module row from a
                    ' discipline row.
                    dtExcel.Rows.Add(_InicioTextoModulo & modulo._DesignacaoModulo,
                                     modulo._Horas1Ano1P, "0", modulo._Horas1Ano2P, "0", modulo._Horas1Ano3P, "0",
                                     modulo._Horas2Ano1P, "0", modulo._Horas2Ano2P, "0", modulo._Horas2Ano3P, "0",
                                     modulo._Horas3Ano1P, "0", modulo._Horas3Ano2P, "0", modulo._Horas3Ano3P, "0")
                Next
            End If

        Next
        ' The cursor is restored before the workbook is generated and sent, not after.
        Me.Cursor = Cursors.Default
        ' The file name and sheet title come from the course and scenario saved by PopulateForm,
        ' for example "PlaneamentoCronogramaCurso_X_Y.xlsx" for course X and scenario Y.
        Dim nomeFicheiro As String = "PlaneamentoCronogramaCurso_" & _NomeCurso & "_" & _NomeCenario & ".xlsx"
        Dim Titulo = _NomeCurso & " - " & _NomeCenario
        SendFile(dtExcel.ExportToNewXLSXByteArrayExcel(False, Titulo), nomeFicheiro, InovarMais.Core.Shared.DownloadContentType.ExcelXlsx)
    End Sub

    ''' <summary>
    ''' Switching module visibility rebuilds the grid with or without module rows. The Inicio check
    ''' keeps this from running during PopulateForm.
    ''' </summary>
    Private Sub chkSemModulos_CheckedChanged(sender As Object, e As EventArgs) Handles chkSemModulos.CheckedChanged
        If Not Me.Inicio Then
            PreencheDisciplinas()
        End If
    End Sub

End Class
