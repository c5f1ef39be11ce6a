' Create or edit form for a course's training unit line, labelled UFCD or UC, backed by a view
' model. FomLoad_Mine must run before use: it stores the view model and mode, sets validators,
' relabels the form for UC courses, and prefills the fields when editing. Pressing Enter in the
' code field looks up matching units; several matches open a chooser whose selection, like a
' single match, goes to FillDadosUFCD. Saving checks the data, then hands the text fields and
' credit points to the view model, and the form optionally closes afterwards.
Imports Gizmox.WebGUI.Forms
Imports InovarServices
Imports InovarProfissionalDAL
Imports InovarProfissionalDAL.DAL
Imports InovarProfissionalDAL.DALDTOs

Public Class JCriarUFCDProfissional


    Private Sub JCriarUFCDProfissional_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Changes anywhere on the form are tracked, and BtGravar acts as the warning control.
        dirtyWarning.SetWarningControl(BtGravar, True)
        dirtyWarning.SetControlsToHandlerWhenDirty({Me})
    End Sub

#Region " Iniciação "
    Private dirtyWarning As New WarningOnDirty
    Private _vm As ViewModels.IJCriarUFCDProfissionalVM
    Private _closeOnSave As Boolean = False

    Dim _CursoDoTipoUC As Boolean = False
    Public Sub FomLoad_Mine(ViewModel As ViewModels.IJCriarUFCDProfissionalVM, CloseOnSave As Boolean, CursoDoTipoUC As Boolean, Optional dtoEditar As DTOLinhaUFCD = Nothing)
        ' Warnings stay off until the end of this method, so the values set below are loaded while
        ' warnings are suspended.
        dirtyWarning.SetWarningsToEnableTo(False)
        dirtyWarning.SetOriginalWarningControlTemplate()

        _CursoDoTipoUC = CursoDoTipoUC

        _vm = ViewModel

        Me.Text = _vm.TituloJanela

        txtCargaHoraria.Validator = Utils.PositiveInteger
        txtPontosCredito.Validator = Utils.PositiveDecimalVazio

        _closeOnSave = CloseOnSave

        lblAlerta.Text = _vm.TextoAlerta
        lblAlerta.Visible = Not String.IsNullOrEmpty(_vm.TextoAlerta)

        If Not _vm.PodeEditar Then
            txtDescricaoUFCD.Enabled = False
            txtCargaHoraria.Enabled = False
        End If

        If _CursoDoTipoUC Then
            Me.Text = Replace(Me.Text, "UFCD", "UC")
            lblCodigo.Text = "Código UC"
            lblDescricao.Text = "Descrição UC"

            lblPontosCredito.Visible = True
            txtPontosCredito.Visible = True
        End If

        ' When editing, the code field is locked, but the other fields are re-enabled even if
        ' PodeEditar turned them off above.
        If dtoEditar IsNot Nothing Then
            txtCodigoUFCD.Text = dtoEditar._CodigoUFCD
            txtCodigoUFCD.Enabled = False
            txtDescricaoUFCD.Text = dtoEditar._UFCD
            txtCargaHoraria.Text = dtoEditar._CargaHorariaUnidade
            txtPontosCredito.Text = dtoEditar._PontosCredito

            txtDescricaoUFCD.Enabled = True
            txtCargaHoraria.Enabled = True
            txtPontosCredito.Enabled = True
        End If




        dirtyWarning.SetWarningsToEnableTo(True)
    End Sub

    Private Sub txtCodigoUFCD_EnterKeyDown(objSender As Object, objArgs As Gizmox.WebGUI.Forms.KeyEventArgs) Handles txtCodigoUFCD.EnterKeyDown
        If Trim(txtCodigoUFCD.Text) = "" Then Exit Sub

        Dim ufcds = New CursoUFCDService().GetUFCD(txtCodigoUFCD.Text, _CursoDoTipoUC)

        ' With several matches the chooser raises EscolheuUFCD, which runs FillDadosUFCD. With no
        ' match, FirstOrDefault passes Nothing to FillDadosUFCD.
        If ufcds.Count > 1 Then
            Dim frm As New JCriarUFCDProfissional_Escolher
            AddHandler frm.EscolheuUFCD, AddressOf FillDadosUFCD
            frm.PopulateForm(ufcds)
            frm.ShowDialog()
            Exit Sub
        End If

        FillDadosUFCD(ufcds.FirstOrDefault())
    End Sub

    Private Sub FillDadosUFCD(ByVal dtoEsc As DTOLinhaUFCD)
        Dim dtoUFCD As DTOLinhaUFCD = _vm.DaUFCD("", dtoEsc, _CursoDoTipoUC)

        txtDescricaoUFCD.Text = dtoUFCD._UFCD
        txtCargaHoraria.Text = dtoUFCD._CargaHorariaUnidade
        txtPontosCredito.Text = dtoUFCD._PontosCredito

        ' The fields are editable only when PodeEditar is true and the returned unit has a zero
        ' _PKUFCD.
        Dim enableTxt As Boolean = _vm.PodeEditar AndAlso dtoUFCD._PKUFCD = 0

        txtDescricaoUFCD.Enabled = enableTxt
        txtCargaHoraria.Enabled = enableTxt
        txtPontosCredito.Enabled = enableTxt
    End Sub
#End Region

#Region " Gravar e Sair "

    Private Sub BtGravar_Click(sender As Object, e As EventArgs) Handles BtGravar.Click
        Me.Cursor = Cursors.WaitCursor

        If Utils.BadDataOn(_vm.DaBadData(txtCodigoUFCD.Text, txtDescricaoUFCD.Text, txtCargaHoraria.Text, _CursoDoTipoUC)) Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If

        ' Credit points are read only for UC courses. The comma becomes a dot and the text is
        ' parsed invariantly, so "2,5" gives 2.5. Empty or unparsable text leaves 0.
        Dim Valor As Double = 0

        If _CursoDoTipoUC AndAlso Trim(txtPontosCredito.Text) <> "" Then
            Double.TryParse(Trim(txtPontosCredito.Text).Replace(",", "."), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, Valor)
        End If

        Dim resultado As ValidationResult = _vm.Save(txtCodigoUFCD.Text, txtDescricaoUFCD.Text, txtCargaHoraria.Text, _CursoDoTipoUC, Valor)

        ' On a failed save the cursor is restored and the message is shown, and the form stays
        ' open.
        If Not resultado.IsValid Then
            Me.Cursor = Cursors.Default
            MyMsg.W(resultado.Message)
            Exit Sub
        End If

        Me.Cursor = Cursors.Default

        If _closeOnSave Then
            CloseMe()
        End If

    End Sub

    Private Sub BtFechar_Click(sender As Object, e As EventArgs)
        CloseMe()
    End Sub

    Private Sub CloseMe()
        ' The form is disposed first and then closed.
        MyBase.Dispose()
        MyBase.Close()
    End Sub
#End Region

End Class
