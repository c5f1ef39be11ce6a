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
                Add = 1
                Adicionou = 1
                Inserir = 1
                CriarInstrumento = 1
                Remove = 2
                Removeu = 2
                Eliminar = 2
                RemocaoInstrumento = 2
                UpdateDatas = 3
                Editou = 3
                AlterarDatasInstrumento = 3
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
                Case DTO.AccaoDominio.Add : Return "CRITERIOS: INSERIU"
                Case DTO.AccaoDominio.Remove : Return "CRITERIOS: REMOVEU"
            End Select
            Return "CRITERIOS: ALTEROU DATAS"
        End Function

        ''' <summary>Writes the subject's changes, by the user from his machine's address.</summary>
        Public Sub SetLog(dto As DTO, utilizador As String, ip As String)
            For Each l In dto.Logs
                InovarDal.LogCurriculos.Regista(utilizador, ip, "{0} [{1:yyyy-MM-dd HH:mm:ss}] Curso {2}{3} » {4} » {5} {6} » {7}: {8}{9}{10}", Accao(l.Accao), l.TimeStamp, dto.IDCurso,
                                                If(dto.Curso = "", "", " (" & dto.Curso & ")"), dto.AnoLectivo, dto.Ano, dto.Disciplina, l.Dominio,
                                                If(l.CodigoIntrumento <> 0, l.CodigoIntrumento & " ", ""), l.Instrumento, If(String.IsNullOrEmpty(l.DescricaoExtra), "", " " & l.DescricaoExtra))
            Next
        End Sub

    End Class

End Namespace
