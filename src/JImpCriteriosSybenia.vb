' Lets the user download a spreadsheet template and then import a filled-in spreadsheet for a
' course offering. Populate must be called first, because it stores the discipline list, course
' offering, flag and callback that both buttons use. The template path checks the requested count,
' builds a DataTable with ImportacaoCriteriosSybenia.GetStructure and sends it as an XLSX file.
' The import path opens a file dialog. On FileOk, LerFicheiro reads the first sheet into a
' six-column string table, which ImportarCenas receives together with the session's school year,
' and then the callback runs.
Imports System.ComponentModel
Imports System.IO
Imports InovarMais.Core
Imports InovarMais.Core.Extensions.Data
Imports InovarMais.Core.Shared
Imports InovarMais.Core.Web
Imports InovarMais.Core.Web.Extensions.Data
Imports InovarMais.Core.Web.Extensions.UI
Imports InovarServices
Imports i9.ExcelManager

Public Class JImpCriteriosSybenia
    Inherits FormBase

    ''' <summary>
    ''' Set by Populate and passed unchanged to the template builder; the import path does not use
    ''' it.
    ''' </summary>
    Dim myLDisciplinas As List(Of ImportacaoCriteriosSybenia.Disciplina)

    Dim myOfertaCurso As Integer
    Dim myCkbPauta As Boolean

    ''' <summary>
    ''' Invoked after every import attempt, whether it failed or succeeded. FileOk calls it with no
    ''' Nothing check, so Populate must run before a file is chosen.
    ''' </summary>
    Dim myAct As Action

	Public Sub Populate(lDisciplinas As List(Of ImportacaoCriteriosSybenia.Disciplina), ofertaCurso As Integer, ckbPauta As Boolean, actAfter As Action)
        myLDisciplinas = lDisciplinas

        myOfertaCurso = ofertaCurso
        myCkbPauta = ckbPauta

		myAct = actAfter
	End Sub


    Private Sub btModelo_Click(sender As Object, e As EventArgs) Handles btModelo.Click

        ' IsNumeric also accepts fractional values, which CInt rounds, and values beyond Integer
        ' range, which are rejected below. Zero and negatives also pass.
        If Not IsNumeric(txtNumObj.Text) Then
            MyMsg.W("O numero tem que ser numerico.")
            Exit Sub
        End If

        Dim numObj As Integer
        Try
            numObj = CInt(txtNumObj.Text)
        Catch ex As OverflowException
            MyMsg.W("O numero é demasiado grande.")
            Exit Sub
        End Try

        ' The year comes from the current session, and FileOk reads the same session value, so the
        ' template and the import both use one school year.
        Dim dtModelo = ImportacaoCriteriosSybenia.GetStructure(myLDisciplinas, myOfertaCurso, myCkbPauta, SessionHelper.GetFromSession().AnoLectivoProfissional.AnoLectivoInteiro, numObj)

        Me.SendFile(dtModelo.ExportToNewXLSXByteArrayExcel(False, ""), "modelo.xlsx", DownloadContentType.EXCEL)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btImp.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Function LerFicheiro(filePath As String) As DataTable
        ' The result always has these six string columns. When the file cannot be read it is
        ' returned empty, so ImportarCenas gets a table with no rows rather than Nothing.
        Dim dtReturn As New DataTable()
        dtReturn.Columns.Add("Column0", GetType(String))
        dtReturn.Columns.Add("Column1", GetType(String))
        dtReturn.Columns.Add("Column2", GetType(String))
        dtReturn.Columns.Add("Column3", GetType(String))
        dtReturn.Columns.Add("Column4", GetType(String))
        dtReturn.Columns.Add("Column5", GetType(String))


        dtReturn.AcceptChanges()

        Dim dt As DataTable = Nothing

        Try
            Using stream As System.IO.FileStream = File.OpenRead(filePath)
                dt = i9.ExcelManager.Extensions.ExportFirstSheetToDataTable(stream, False)
            End Using

        Catch ex As Exception
            MyMsg.W("O ficheiro escolhido não é um ficheiro Excel (XLS, XLSX)!")
            Return dtReturn
        End Try

        If dt Is Nothing Then
            MyMsg.W("Não existem dados na primeira folha!")
            Return dtReturn
        End If

        ' Every row of the sheet is copied. Only the first six columns are kept, and a missing
        ' cell becomes "", the fallback given to DataRows.Try.
        For Each row As DataRow In dt.Rows
            dtReturn.Rows.Add(
                DataRows.Try(row, 0, "").Trim(),
                DataRows.Try(row, 1, "").Trim(),
                DataRows.Try(row, 2, "").Trim(),
                DataRows.Try(row, 3, "").Trim(),
                DataRows.Try(row, 4, "").Trim(),
                DataRows.Try(row, 5, "").Trim()
            )
        Next
        Return dtReturn
    End Function

    Private Sub OpenFileDialog1_FileOk(sender As Object, e As CancelEventArgs) Handles OpenFileDialog1.FileOk
        ' LerFicheiro shows its own read errors but still returns a table, so the import below
        ' runs even after a read failure.
        Dim dt As DataTable = LerFicheiro(OpenFileDialog1.File.FileName)

        Dim myErro = ImportacaoCriteriosSybenia.ImportarCenas(myOfertaCurso, dt, SessionHelper.GetFromSession().AnoLectivoProfissional.AnoLectivoInteiro)

        ' An empty string from ImportarCenas means success; any other text is shown to the user as
        ' the error.
        If myErro <> "" Then
            MyMsg.W(myErro)
        Else
            MyMsg.W("Importação concluída.")
        End If

        myAct.Invoke()
    End Sub
End Class
