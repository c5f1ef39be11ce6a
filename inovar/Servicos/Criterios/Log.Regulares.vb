Namespace InovarServices.EnsinoBasico.Log

    ''' <summary>
    ''' The change log of a regular course's criteria: what was done to the instruments (subdomains) of a subject's
    ''' domains, one entry a change in the curricula's log (LogCurriculo).
    ''' </summary>
    Public Class AlteracaoCriterios

        Public Class DTO
            Public Property AnoLectivo As Integer
            Public Property IDCurso As Integer
            Public Property Curso As String = ""
            Public Property IDAno As Integer
            Public Property Ano As String = ""
            Public Property IDDisciplina As Integer
            Public Property Disciplina As String = ""
            Public Property IDGrupoOpcaoDisciplinar As Integer
            Public Property IDTipoDisciplina As Integer
            Public Property Logs As New List(Of LogDominio)

            ''' <summary>What was done to a domain's instrument or subdomain; the screens name the same actions in several ways.</summary>
            Public Enum AccaoDominio
                CriarInstrumento = 1
                Add = 1
                Adicionou = 1
                Inserir = 1
                RemocaoInstrumento = 2
                Remove = 2
                Removeu = 2
                Eliminar = 2
                AlterarDatasInstrumento = 3
                UpdateDatas = 3
                Editou = 3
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
                Case DTO.AccaoDominio.CriarInstrumento : Return "CRITERIOS: INSERIU INSTRUMENTO"
                Case DTO.AccaoDominio.RemocaoInstrumento : Return "CRITERIOS: REMOVEU INSTRUMENTO"
                Case DTO.AccaoDominio.AlterarDatasInstrumento : Return "CRITERIOS: ALTEROU DATAS"
            End Select
            Return "CRITERIOS: " & a.ToString().ToUpper()
        End Function

        ''' <summary>Writes the subject's changes, each at its time, by the user from his machine's address.</summary>
        Public Sub SetLog(dto As DTO, utilizador As String, ip As String)
            Dim servico As New InovarServices.EnsinoBasico.LogService(utilizador, ip)
            Dim curso = If(dto.Curso <> "", dto.Curso, CStr(If(InovarDal.BaseDados.Escalar("SELECT Nome FROM Curso WHERE PK_Curso = @p0", dto.IDCurso), "")))
            For Each l In dto.Logs
                Dim descricao = dto.AnoLectivo & " » " & curso & " » " & dto.Ano & " » " & dto.Disciplina & " » " & l.Dominio & ": " &
                                If(l.CodigoIntrumento <> 0, l.CodigoIntrumento & " ", "") & l.Instrumento & If(String.IsNullOrEmpty(l.DescricaoExtra), "", " " & l.DescricaoExtra)
                servico.SetLog(Accao(l.Accao), descricao, l.TimeStamp, "")
            Next
        End Sub

    End Class

End Namespace
