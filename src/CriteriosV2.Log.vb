Imports InovarServices.EnsinoBasico.Log

''' <summary>The change log of the criteria by subdomain: the domains' changes of the selected subject, written when it is saved.</summary>
Partial Class CriteriosV2

    ''' <summary>
    ''' Collects the entries that SetLog builds from every domain control. It is emptied after each
    ''' write so that no entry is logged twice.
    ''' </summary>
    Private ReadOnly logsPorGravar As New List(Of AlteracaoCriterios.DTO.LogDominio)

    ''' <summary>Takes the domains' changes and writes them (the subject's, as selected) to the log.</summary>
    Private Sub GravaLog(adh As AnosDisciplinaHelper)
        ' Only direct children of pnlControls are looked at. Controls of any other type get
        ' Nothing at the next step and are skipped.
        For Each c As Gizmox.WebGUI.Forms.Control In pnlControls.Controls
            ' The two-argument If takes the CriteriosDominioV2 list when there is one, and
            ' otherwise the list of the modules variant.
            Dim logs = If(TryCast(c, CriteriosDominioV2)?.Logs, TryCast(c, CriteriosDominioV2Modulos)?.Logs)
            If logs Is Nothing Then Continue For
            logs.ForEach(Sub(l) SetLog(adh, l))
            ' The control's list is emptied once its entries are taken, so a later save does not
            ' log them again.
            logs.Clear()
        Next
        ' When no domain changed, nothing is written to the log.
        If logsPorGravar.Count = 0 Then Return
        Dim dto As New AlteracaoCriterios.DTO With {.AnoLectivo = anoLetivo, .IDCurso = idCursoSelecionado, .IDAno = adh.IDAno, .Ano = adh.Ano, .IDDisciplina = adh.IDDisciplina,
                                                   .Disciplina = adh.Disciplina & If(adh.IDModulo > 0, " » " & adh.Modulo, ""), .IDGrupoOpcaoDisciplinar = adh.IDGrupoOpcaoDisciplinar,
                                                   .IDTipoDisciplina = adh.IDTipoDisciplina, .Logs = logsPorGravar.ToList()}
        ' The DTO holds a copy made with ToList, so clearing logsPorGravar on the next line does
        ' not empty what was just logged.
        Call New AlteracaoCriterios().SetLog(dto, SessionHelper.GetFromSession.User.Nome, InovarMais.Core.Web.Extensions.UI.General.GetCallerIP(Me))
        logsPorGravar.Clear()
    End Sub

End Class

''' <summary>The domain's changes not yet logged (CriteriosV2 writes them when it saves).</summary>
Partial Class CriteriosDominioV2
    Public ReadOnly Property Logs As New List(Of AlteracaoCriterios.DTO.LogDominio)

    Friend Shared Function NovoLog(idDominio As Integer, dominio As String, accao As AlteracaoCriterios.DTO.AccaoDominio, codigo As Integer, nome As String, extra As String) As AlteracaoCriterios.DTO.LogDominio
        ' When no name is given, the instrument is named from the subdomain whose Id equals
        ' codigo. If no subdomain matches, the name is "".
        Return New AlteracaoCriterios.DTO.LogDominio With {.IDDominio = idDominio, .Dominio = dominio, .TimeStamp = Now, .Accao = accao, .CodigoIntrumento = codigo,
                                                           .Instrumento = If(nome = "", If(InovarDal.DataAcessFactorys.CriteriosV2Factory.GetSubdominios().FirstOrDefault(Function(x) x.Id = codigo)?.Designacao, ""), nome),
                                                           .DescricaoExtra = extra}
    End Function
End Class

Partial Class CriteriosDominioV2Modulos
    Public ReadOnly Property Logs As New List(Of AlteracaoCriterios.DTO.LogDominio)

    Private Shared Function NovoLog(idDominio As Integer, dominio As String, accao As AlteracaoCriterios.DTO.AccaoDominio, codigo As Integer, nome As String, extra As String) As AlteracaoCriterios.DTO.LogDominio
        ' The modules control delegates to CriteriosDominioV2.NovoLog, so both kinds of control
        ' build their entries the same way.
        Return CriteriosDominioV2.NovoLog(idDominio, dominio, accao, codigo, nome, extra)
    End Function
End Class
