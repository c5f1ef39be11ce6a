Namespace InovarMais.Core.Web.Extensions.UI

    ''' <summary>
    ''' Watches a screen's input controls: once one changes, the screen is in edit mode and its save button
    ''' (the warning control) is enabled and shown with the warning style; SetOriginalWarningControlTemplate
    ''' puts it back to clean.
    ''' </summary>
    Public Class WarningOnDirty
        Private ReadOnly _avisos As New List(Of Tuple(Of System.Windows.Forms.Control, Boolean))
        Private _ativo As Boolean = True

        Private _emEdicao As Boolean

        Public Property IsInEditMode As Boolean
            Get
                Return _emEdicao
            End Get
            Set(value As Boolean)
                Dim mudou = _emEdicao <> value
                _emEdicao = value
                MostraEstado()
                If mudou Then _aoMudarEstado?.Invoke()
            End Set
        End Property

        ''' <summary>The control that warns; with desativaSemAlteracoes it is disabled while nothing changed.</summary>
        Public Sub SetWarningControl(controlo As System.Windows.Forms.Control, Optional desativaSemAlteracoes As Boolean = False)
            _avisos.Add(Tuple.Create(controlo, desativaSemAlteracoes))
            MostraEstado()
        End Sub

        ''' <summary>The skin of the warning control when dirty; this toolkit takes skin names and ignores them.</summary>
        Public Sub SetWarningCostumeTemplate(estilo As String)
        End Sub

        ''' <summary>Changes count only while warnings are enabled (not while the screen fills itself).</summary>
        Public Sub SetWarningsToEnableTo(ativo As Boolean)
            _ativo = ativo
        End Sub

        Public Sub SetOriginalWarningControlTemplate()
            IsInEditMode = False
        End Sub

        ''' <summary>Watches these controls and every control inside them.</summary>
        Public Sub SetControlsToHandlerWhenDirty(ParamArray controlos As Object())
            For Each c In controlos
                Observa(DirectCast(c, System.Windows.Forms.Control))
            Next
        End Sub

        Private Sub Observa(c As System.Windows.Forms.Control)
            If TypeOf c Is System.Windows.Forms.DataGridView Then
                Dim dg = DirectCast(c, System.Windows.Forms.DataGridView)
                AddHandler dg.CellValueChanged, AddressOf Alterou
                AddHandler dg.RowsRemoved, AddressOf Alterou
                AddHandler dg.CurrentCellDirtyStateChanged, Sub(s, e) If dg.IsCurrentCellDirty Then dg.CommitEdit(System.Windows.Forms.DataGridViewDataErrorContexts.Commit)
            ElseIf TypeOf c Is System.Windows.Forms.CheckBox Then
                AddHandler DirectCast(c, System.Windows.Forms.CheckBox).CheckedChanged, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.RadioButton Then
                AddHandler DirectCast(c, System.Windows.Forms.RadioButton).CheckedChanged, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.ComboBox Then
                AddHandler DirectCast(c, System.Windows.Forms.ComboBox).SelectedIndexChanged, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.CheckedListBox Then
                AddHandler DirectCast(c, System.Windows.Forms.CheckedListBox).ItemCheck, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.ListBox Then
                AddHandler DirectCast(c, System.Windows.Forms.ListBox).SelectedIndexChanged, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.NumericUpDown Then
                AddHandler DirectCast(c, System.Windows.Forms.NumericUpDown).ValueChanged, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.DateTimePicker Then
                AddHandler DirectCast(c, System.Windows.Forms.DateTimePicker).ValueChanged, AddressOf Alterou
            ElseIf TypeOf c Is System.Windows.Forms.TextBoxBase Then
                AddHandler c.TextChanged, AddressOf Alterou
            End If
            For Each filho As System.Windows.Forms.Control In c.Controls
                Observa(filho)
            Next
        End Sub

        Private Sub Alterou(sender As Object, e As EventArgs)
            If Not _ativo Then Return
            IsInEditMode = True
        End Sub

        Private Sub MostraEstado()
            For Each a In _avisos
                If a.Item2 Then a.Item1.Enabled = IsInEditMode
            Next
        End Sub
    End Class

End Namespace
