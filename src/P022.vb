Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Report P022, the training contract of a professional course's student: the course, the student's identity and the
''' contract's clauses (the rows of ImprimirContratoFormacaoCurso).
''' </summary>
Public Class P022
    Inherits ReportDocument

    ''' <summary>
    ''' Builds the training contract from dados, whose rows carry the course details and one clause
    ''' each, plus the student's details, and returns it exported in formato.
    ''' </summary>
    Public Shared Function GetReportAsStream(dados As DataTable, dia As String, mes As String, ano As String, nome As String, morada As String,
                                             tipoDocumento As String, numeroDocumento As String, formato As ExportFormatType, nif As String,
                                             dataNascimento As String, nacionalidade As String, filiacaoPai As String, validadeDocumento As String,
                                             documento As String, residencia As String, concelho As String, estrangeiro As Boolean,
                                             nacionalidadePortuguesa As Boolean) As IO.Stream
        Using r As New P022
            r.ReportTitle = "CONTRATO DE FORMAÇÃO"
            ' Course, school and years come from the first row only; with no rows these parameters
            ' are never set and the clause table stays empty.
            If dados.Rows.Count > 0 Then
                r.SetParameterValue("Curso", dados.Rows(0)("Curso"))
                r.SetParameterValue("Escola", dados.Rows(0)("Escola"))
                r.SetParameterValue("Anos letivos", dados.Rows(0)("Anos"))
            End If
            r.SetParameterValue("Formando", nome)
            r.SetParameterValue("Morada", morada)
            ' Trim drops the stray space when a part is empty: type "BI", number "123", no
            ' validity gives "BI 123"; no type gives "123".
            r.SetParameterValue("Documento de identificação", Trim(tipoDocumento & " " & numeroDocumento) & If(validadeDocumento <> "", ", válido até " & validadeDocumento, ""))
            r.SetParameterValue("Número de identificação fiscal", nif)
            r.SetParameterValue("Data de nascimento", dataNascimento)
            ' The flags win over the text values passed beside them.
            r.SetParameterValue("Nacionalidade", If(nacionalidadePortuguesa, "Portuguesa", nacionalidade))
            r.SetParameterValue("Naturalidade", If(estrangeiro, "Estrangeiro", concelho))
            ' Set only when dia is given; mes and ano are not checked.
            If dia <> "" Then r.SetParameterValue("Início do contrato", dia & " de " & mes & " de " & ano)
            Dim clausulas As New DataTable
            clausulas.Columns.Add("Clausula") : clausulas.Columns.Add("Texto")
            For Each c As DataRow In dados.Rows
                ' A row with Clausula 3 and Titulo "Duração" becomes "Cláusula 3 - Duração", its
                ' Texto beside it.
                clausulas.Rows.Add("Cláusula " & CStr(c("Clausula")) & " - " & CStr(c("Titulo")), c("Texto"))
            Next
            r.SetDataSource(clausulas)
            ' Exported before Using disposes r, so the returned stream holds the finished report.
            Return r.ExportToStream(formato)
        End Using
    End Function
End Class
