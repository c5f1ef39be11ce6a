Namespace InovarServices.EnsinoBasico.Log

    ''' <summary>
    ''' The change log of a professional offer's criteria: what was done to the instruments of a module's domains, one
    ''' entry a change in the professional log.
    ''' </summary>
    Public Class AlteracaoCriteriosProfissional

        Public Class DTO
            Public Property IDOfertaCursoSelecionado As Integer
            Public Property Curso As String = ""
            Public Property IDAno As Integer
            Public Property Ano As String = ""
            Public Property IDDisciplina As Integer
            Public Property Disciplina As String = ""
            Public Property IDGrupoOpcaoDisciplinar As Integer
            Public Property IDTipoDisciplina As Integer
            Public Property IDModulo As Integer
            Public Property Modulo As String = ""
            Public Property CodigoModulo As String = ""
            Public Property Logs As New List(Of LogDominio)

            ''' <summary>What was done to a domain's instrument; the screens name the same actions in several ways.</summary>
            Public Enum AccaoDominio
                InsertIntrumento = 1
                NovoInstrumento = 1
                RemoveIntrumento = 2
                RemoInstrumento = 2
            End Enum

            Public Class LogDominio
                Public Property IDDominio As Integer
                Public Property Dominio As String = ""
                Public Property TimeStamp As Date
                Public Property Accao As AccaoDominio
                Public Property CodigoIntrumento As Integer
                Public Property Instrumento As String = ""
                Public Property DescricaoExtra As String = ""
            End Class
        End Class

        ''' <summary>The log's text of an action.</summary>
        Public Shared Function Accao(a As DTO.AccaoDominio) As String
            Select Case a
                Case DTO.AccaoDominio.InsertIntrumento : Return "CRITERIOS: INSERIU INSTRUMENTO"
                Case DTO.AccaoDominio.RemoveIntrumento : Return "CRITERIOS: REMOVEU INSTRUMENTO"
            End Select
            Return "CRITERIOS: " & a.ToString().ToUpper()
        End Function

        ''' <summary>Writes the module's changes, each at its time, by the user from his machine's address.</summary>
        Public Sub SetLog(dto As DTO, utilizador As String, ip As String)
            Dim servico As New InovarProfissionalDAL.DAL.LogService()
            Dim modulo = String.Join(" ", {dto.CodigoModulo, dto.Modulo}.Where(Function(x) Not String.IsNullOrEmpty(x)))
            For Each l In dto.Logs
                Dim descricao = "Oferta " & dto.IDOfertaCursoSelecionado & If(dto.Curso = "", "", " (" & dto.Curso & ")") & " » " & dto.Disciplina & " » " & modulo &
                                " » " & l.Dominio & ": " & If(l.CodigoIntrumento <> 0, l.CodigoIntrumento & " ", "") & l.Instrumento & If(String.IsNullOrEmpty(l.DescricaoExtra), "", " " & l.DescricaoExtra)
                servico.SaveLog(Accao(l.Accao), ip, descricao, "", l.TimeStamp, utilizador, dto.IDModulo)
            Next
        End Sub

    End Class

End Namespace
