' Edits one distribution record: Populate loads its three offered flags and order into the
' controls and keeps the record and a refresh callback; the save button writes the controls back,
' saves under the session user's name, closes the form and runs the callback.
#Region " Imports "

Imports Gizmox.WebGUI.Forms
Imports Gizmox.WebGUI.Common
Imports InovarDal.DataAcessFactorys
Imports InovarDal.IdentOrmModel
Imports Modelos = InovarAlunos.Commons.Enumerados
Imports SessionHelper = InovarMais.Core.Web.SessionHelper
#End Region

Public Class JConfigDistribuicao

    Dim config As HabSecundarioDistribuicacao
    Dim actionRefresh As Action

    Public Sub Populate(d As HabSecundarioDistribuicacao, rActionRefresh As Action)
        config = d
        actionRefresh = rActionRefresh
        ckb10.Checked = d.Oferecida10
        ckb11.Checked = d.Oferecida11
        ckb12.Checked = d.Oferecida12
        txtOrdem.Value = d.Ordem

        InovarMais.Core.Web.Style.Styler.ForceApply(Me)

    End Sub

    Private Sub btGuardar_Click(sender As Object, e As EventArgs) Handles btGuardar.Click

        config.Oferecida10 = ckb10.Checked
        config.Oferecida11 = ckb11.Checked
        config.Oferecida12 = ckb12.Checked
        config.Ordem = CInt(txtOrdem.Value)

        HabSecundarioDistribuicaoFactory.Save(config, SessionHelper.GetFromSession().User.Nome)

        Me.Close()
        Me.Dispose()

        ' Populate must run before saving, since config and actionRefresh start as Nothing.
        actionRefresh.Invoke()
    End Sub

End Class
