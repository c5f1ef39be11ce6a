' Shows a popup for editing the hours of up to three curricular distributions of a curriculum
' matrix, and beside each box the number of class periods those hours give. The nested UI class
' creates the form inside a MyPopUp, registers Save as the popup's save action, and forwards
' CargasHorariasAlteradas to an action the caller supplies. PopulateForm must run before any
' period calculation or Save, because it sets pCursoId and stores each distribution's id in its
' text box Tag. Save rebuilds the list from those Tags, persists it, raises the event and closes
' the popup.
Imports InovarMais.Core.Web.Extensions.UI

Partial Friend Class JEditaCargaHorariaEstagioCRE

    Public Event CargasHorariasAlteradas()

    ''' <summary>
    ''' Course id resolved from the matrix in PopulateForm; it stays 0 until then and is passed to
    ''' every period calculation.
    ''' </summary>
    Private pCursoId As Integer

    ''' <summary>
    ''' Private, so instances are created only through the nested UI class.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    Private Sub PopulateForm(ByVal matrizCurricularId As Integer)
        Dim curriculoService As New InovarServices.EnsinoBasico.CurriculosService
        pCursoId = curriculoService.GetCursoId(matrizCurricularId)

        Dim serviceCurso As New InovarServices.EnsinoBasico.Vocacional.CursoService

        ' A DISTRIBUICÃO DE CADA ANO DEVE APENAS HAVER 1 REGISTO DE HORAS
        Dim cargasHoras = serviceCurso.GetCargaDaDistribuicaoSemModulos(matrizCurricularId)

        ' Sorting by AnoId puts the earliest year in txtHoras1, the next in txtHoras2 and the
        ' third in txtHoras3; records after the third are not shown.
        Dim cargasHorasOrdenadas = cargasHoras.OrderBy(Function(x) x.AnoId)
        Dim i As Integer = cargasHorasOrdenadas.Count
        If (i > 0) Then
            txtHoras1.Text = cargasHorasOrdenadas(0).Horas
            txtHoras1.Tag = cargasHorasOrdenadas(0).DistribuicaoCurricularId
            ' Called directly so the matching label shows the periods for the loaded hours.
            txtHoras_TextChanged(txtHoras1, lblTempos1)
        End If
        If (i > 1) Then
            txtHoras2.Text = cargasHorasOrdenadas(1).Horas
            txtHoras2.Tag = cargasHorasOrdenadas(1).DistribuicaoCurricularId
            ' The second and third boxes are enabled here only when a second or third record
            ' exists.
            txtHoras2.Enabled = True
            txtHoras_TextChanged(txtHoras2, lblTempos2)
        End If
        If (i > 2) Then
            txtHoras3.Text = cargasHorasOrdenadas(2).Horas
            txtHoras3.Tag = cargasHorasOrdenadas(2).DistribuicaoCurricularId
            txtHoras3.Enabled = True
            txtHoras_TextChanged(txtHoras3, lblTempos3)
        End If
    End Sub

    Private Sub Save()

        Dim serviceCurso As New InovarServices.EnsinoBasico.Vocacional.CursoService

        ' Each box becomes a pair of its Tag as the distribution id and its text as the hours.
        Dim distribs = {Tuple.Create(Utils.CInteger(txtHoras1.Tag), Utils.CDouble(txtHoras1.Text)),
                        Tuple.Create(Utils.CInteger(txtHoras2.Tag), Utils.CDouble(txtHoras2.Text)),
                        Tuple.Create(Utils.CInteger(txtHoras3.Tag), Utils.CDouble(txtHoras3.Text))}.ToList()
        ' Pairs whose Tag converts to 0 are dropped, so boxes not linked to a distribution are not
        ' sent to the service.
        distribs.RemoveAll(Function(x) x.Item1 = 0)

        ' The current user's name and the caller's IP are passed along with the hours.
        serviceCurso.SetCargaDaDistribuicaoSemModulos(distribs.Select(Function(x) New InovarServices.EnsinoBasico.Vocacional.CursoService.CargaHorariaAnoDistribuicao With {
                                                                                   .DistribuicaoCurricularId = x.Item1,
                                                                                   .Horas = x.Item2}),
                                                                                       SessionHelper.GetFromSession.User.Nome,
                                                                                       General.GetCallerIP(Me))

        ' Raised before the popup is dismissed, so the caller's action runs while the form is
        ' still open.
        RaiseEvent CargasHorariasAlteradas()

        'FECHA POPUP
        Bus.Publish(New MyPopUp.MsgToDismiss(Me.SessionId))
    End Sub

    ''' <summary>
    ''' One handler for all three boxes: it finds the label paired with the sending box and
    ''' delegates to the overload below.
    ''' </summary>
    Private Sub txtHoras_TextChanged(sender As Object, e As EventArgs) Handles txtHoras1.TextChanged, txtHoras2.TextChanged, txtHoras3.TextChanged
        Dim components = New Dictionary(Of Gizmox.WebGUI.Forms.TextBox, Gizmox.WebGUI.Forms.Label) From
                                                                       {{txtHoras1, lblTempos1},
                                                                        {txtHoras2, lblTempos2},
                                                                        {txtHoras3, lblTempos3}}
        txtHoras_TextChanged(DirectCast(sender, Gizmox.WebGUI.Forms.TextBox), components(DirectCast(sender, Gizmox.WebGUI.Forms.TextBox)))
    End Sub

    Private Sub txtHoras_TextChanged(horasTxt As Gizmox.WebGUI.Forms.TextBox, temposLbl As Gizmox.WebGUI.Forms.Label)
        Dim serviceUtils As New InovarServices.EnsinoBasico.UtilService

        Dim session As SessionHelper = SessionHelper.GetFromSession
        ' Converts the typed hours to periods using the course id and the integer school year from
        ' the session.
        temposLbl.Text = serviceUtils.CalculaTempoDoCurso(Utils.CDouble(horasTxt.Text),
                                                          pCursoId,
                                                          session.AnoLectivo.Inteiro)
    End Sub

#Region "UI"
    ''' <summary>
    ''' Implementa a lógica necessária para a validação do formulário (JEditaCargaHorariaEstagioCRE)
    ''' </summary>
    Friend Class UI
        Private pPopUp As MyPopUp
        Private pContainer As JEditaCargaHorariaEstagioCRE

        Public Sub New(ByVal actionToCargasHorariasAlteradas As Action)
            pContainer = New JEditaCargaHorariaEstagioCRE

            pPopUp = New MyPopUp(pContainer)
            pPopUp.SetTitle("Carga horária")
            pPopUp.SetCloseAction()
            pPopUp.SetSaveAction(AddressOf pContainer.Save, True)

            ' The caller's action is attached only when one is given; with Nothing, no handler is
            ' attached to the event.
            If actionToCargasHorariasAlteradas IsNot Nothing Then AddHandler pContainer.CargasHorariasAlteradas, AddressOf actionToCargasHorariasAlteradas.Invoke
        End Sub

        ''' <summary>
        ''' Preenche o formulário com a carga horária da matriz curricular.
        ''' </summary>
        ''' <param name="matrizCurricularId"></param>
        Public Sub PopulateForm(ByVal matrizCurricularId As Integer)
            ' Warnings stay off while the form fills its fields and are turned back on afterwards.
            pPopUp.SetWarningsToEnableTo(False)

            pContainer.PopulateForm(matrizCurricularId)

            pPopUp.SetWarningsToEnableTo(True)
        End Sub

        Public Sub ShowDialog()
            pPopUp.ShowDialog()
        End Sub
    End Class
#End Region

End Class
