' Builds the full plan view for the selected course. Double-clicking the subjects grid calls
' AbreDetalhes. For every row it reads nine hour values, three periods in each of three years, and
' has CalculaHorasSemanais turn them into weekly figures using the nine planned totals typed in
' the text boxes. Each row's values are packed into a "##"-delimited key, paired with the row's
' Tag list of DTOs and passed to a JPlanificacaoCompleta shown modally.
Imports InovarProfissionalDAL
Imports Gizmox.WebGUI.Common.Resources
Imports Gizmox.WebGUI.Forms
Partial Public Class MenuPlanificacaoCursoProfissional
    Inherits InovarMais.Core.Web.UserControlBase

#Region "PlanificaçãoCurso"


    ''' <summary>
    ''' Returns nine strings ordered year 1 periods 1 to 3, then year 2, then year 3, which is the
    ''' order AbreDetalhes indexes as 0 to 8.
    ''' </summary>
    Private Function CalculaHorasSemanais(ByVal P1A1 As Double, ByVal P2A1 As Double, ByVal P3A1 As Double,
                                          ByVal P1A2 As Double, ByVal P2A2 As Double, ByVal P3A2 As Double,
                                          ByVal P1A3 As Double, ByVal P2A3 As Double, ByVal P3A3 As Double) As List(Of String)
        Dim ListaHorasSemanais As New List(Of String)
        ' Each text box must hold text convertible to Double, or the implicit conversion throws
        ' before any result is built.
        Dim P1HorasAno1 As Double = txt1PAno1Prev.Text
        Dim P2HorasAno1 As Double = txt2PAno1Prev.Text
        Dim P3HorasAno1 As Double = txt3PAno1Prev.Text
        Dim P1HorasAno2 As Double = txt1PAno2Prev.Text
        Dim P2HorasAno2 As Double = txt2PAno2Prev.Text
        Dim P3HorasAno2 As Double = txt3PAno2Prev.Text
        Dim P1HorasAno3 As Double = txt1PAno3Prev.Text
        Dim P2HorasAno3 As Double = txt2PAno3Prev.Text
        Dim P3HorasAno3 As Double = txt3PAno3Prev.Text



        ' Divides the row's hours by the planned total divided by 35, then rounds to two decimals.
        ' For example, 70 hours with a planned 350 gives 350 / 35 = 10 and 70 / 10 = "7". A
        ' planned total of 0 yields "0" instead of dividing by zero.
        ListaHorasSemanais.Add(If(P1HorasAno1 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P1A1 / (P1HorasAno1 / 35), 2))))
        ListaHorasSemanais.Add(If(P2HorasAno1 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P2A1 / (P2HorasAno1 / 35), 2))))
        ListaHorasSemanais.Add(If(P3HorasAno1 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P3A1 / (P3HorasAno1 / 35), 2))))
        ListaHorasSemanais.Add(If(P1HorasAno2 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P1A2 / (P1HorasAno2 / 35), 2))))
        ListaHorasSemanais.Add(If(P2HorasAno2 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P2A2 / (P2HorasAno2 / 35), 2))))
        ListaHorasSemanais.Add(If(P3HorasAno2 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P3A2 / (P3HorasAno2 / 35), 2))))
        ListaHorasSemanais.Add(If(P1HorasAno3 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P1A3 / (P1HorasAno3 / 35), 2))))
        ListaHorasSemanais.Add(If(P2HorasAno3 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P2A3 / (P2HorasAno3 / 35), 2))))
        ListaHorasSemanais.Add(If(P3HorasAno3 = 0, "0", CStr(InovarServices.GLOBAL_.UtilService.Arredonda(P3A3 / (P3HorasAno3 / 35), 2))))

        Return ListaHorasSemanais
    End Function

    'Abre o detalhe do módulo selecionado
    ''' <summary>
    ''' Detalhe do módulo no curso e seu plano de ação. 
    ''' </summary>
    Private Sub AbreDetalhes()
        Dim Form As New JPlanificacaoCompleta
        Dim ListaDisciplinasModulo As New Dictionary(Of String, List(Of DALDTOs.DTOModuloDisciplinaConfigAnoPeriodo))

        ' Every row is processed, not only the one that was double-clicked.
        For Each row As DataGridViewRow In DGDisciplinas.Rows
            ' Each cell is read by its column name and converted implicitly to Double.
            Dim P1A1 As Double = row.Cells(dgt1PAno1.Name).Value
            Dim P2A1 As Double = row.Cells(dgt2PAno1.Name).Value
            Dim P3A1 As Double = row.Cells(dgt3PAno1.Name).Value
            Dim P1A2 As Double = row.Cells(dgt1PAno2.Name).Value
            Dim P2A2 As Double = row.Cells(dgt2PAno2.Name).Value
            Dim P3A2 As Double = row.Cells(dgt3PAno2.Name).Value
            Dim P1A3 As Double = row.Cells(dgt1PAno3.Name).Value
            Dim P2A3 As Double = row.Cells(dgt2PAno3.Name).Value
            Dim P3A3 As Double = row.Cells(dgt3PAno3.Name).Value

            Dim ListaHorasSemanais As List(Of String) = CalculaHorasSemanais(P1A1, P2A1, P3A1, P1A2, P2A2, P3A2, P1A3, P2A3, P3A3)
            Dim Dialog As String = row.Cells(dgtDisciplina.Name).Value
            ' The key holds the subject name, then each period's raw hours followed by its weekly
            ' figure, which gives 19 fields in year and period order.
            Dialog = Dialog & "##" & P1A1 & "##" & ListaHorasSemanais(0) & "##" & P2A1 & "##" & ListaHorasSemanais(1) & "##" & P3A1 & "##" & ListaHorasSemanais(2)
            Dialog = Dialog & "##" & P1A2 & "##" & ListaHorasSemanais(3) & "##" & P2A2 & "##" & ListaHorasSemanais(4) & "##" & P3A2 & "##" & ListaHorasSemanais(5)
            Dialog = Dialog & "##" & P1A3 & "##" & ListaHorasSemanais(6) & "##" & P2A3 & "##" & ListaHorasSemanais(7) & "##" & P3A3 & "##" & ListaHorasSemanais(8)


            ' The row's Tag must hold a list of these DTOs, or the assignment fails.
            Dim ListaDTO As List(Of DALDTOs.DTOModuloDisciplinaConfigAnoPeriodo) = row.Tag
            ' Dictionary.Add throws if two rows produce the same key, meaning an identical name
            ' and identical hours.
            ListaDisciplinasModulo.Add(Dialog, ListaDTO)

        Next
        ' Requires a current row in the course grid. Without one, CurrentRow is Nothing and this
        ' line throws.
        Dim Curso As String = DGSeleccaoCursoCurriculo.CurrentRow.Cells(dgtCurso.Name).Value
        ' Stays empty when no plan is selected in the combo box.
        Dim Plano As String = ""
        If cmbPlanificacao.SelectedItem IsNot Nothing Then
            Plano = cmbPlanificacao.GetItemText(cmbPlanificacao.SelectedItem)
        End If
        Form.PopulateForm(Curso, Plano, ListaDisciplinasModulo, lblAno1.Text, lblAno2.Text, lblAno3.Text)
        Form.ShowDialog()
    End Sub

    'Quando cliquei no módulo
    Private Sub DGDisciplinas_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGDisciplinas.DoubleClick
        ' Fires for a double-click anywhere on the grid, and the whole grid is rebuilt into the
        ' detail form each time.
        AbreDetalhes()

    End Sub

#End Region

End Class
