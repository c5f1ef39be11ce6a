''' <summary>Helpers of the professional course screens.</summary>
Partial Public Class UtilsProfissional
    ''' <summary>Shows the error a long task (run behind a progress bar) ended with.</summary>
    Public Shared Sub OpenPopupErrosProgressBar(erro As String)
        MyMsg.W("Ocorreu um erro:" & Environment.NewLine & Environment.NewLine & erro, "Erro")
    End Sub

    ''' <summary>The school years (by the year they start in), latest first; with vazio, a blank one first.</summary>
    Public Shared Sub PreencheComboAnoLectivo(combo As ComboBox, vazio As Boolean)
        Dim dt As New DataTable
        dt.Columns.Add("Key", GetType(Integer))
        dt.Columns.Add("Value", GetType(String))
        If vazio Then dt.Rows.Add(0, "")
        For Each a In (New InovarServices.EnsinoBasico.AnoLectivoService).DaListaAnosLectivos(ApplicationHelper.GetFromApplication().Escola.ID)
            dt.Rows.Add(a.Ano, a.AnoLectivoX)
        Next
        combo.DisplayMember = "Value"
        combo.ValueMember = "Key"
        combo.DataSource = dt
    End Sub
End Class
