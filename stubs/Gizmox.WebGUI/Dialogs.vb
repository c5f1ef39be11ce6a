' Stand-in for Visual WebGUI (Gizmox.WebGUI.Forms): MessageBox and OpenFileDialog that answer through events instead of blocking.
Imports SWF = System.Windows.Forms
Imports DR = Gizmox.WebGUI.Forms.DialogResult

Namespace Gizmox.WebGUI.Forms
    ' Returns at once (DialogResult.None); the handler gets the MessageBoxForm as sender when a button is pressed.
    Public NotInheritable Class MessageBox
        Public Shared Function Show(text As String) As DialogResult
            Return Show(text, "", MessageBoxButtons.OK, MessageBoxIcon.None, Nothing)
        End Function
        Public Shared Function Show(text As String, caption As String) As DialogResult
            Return Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, Nothing)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons) As DialogResult
            Return Show(text, caption, buttons, MessageBoxIcon.None, Nothing)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Show(text, caption, buttons, icon, Nothing)
        End Function
        Public Shared Function Show(text As String, caption As String, handler As EventHandler) As DialogResult
            Return Show(text, caption, MessageBoxButtons.OK, MessageBoxIcon.None, handler)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, handler As EventHandler) As DialogResult
            Return Show(text, caption, buttons, MessageBoxIcon.None, handler)
        End Function
        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, handler As EventHandler) As DialogResult
            Dim f As New MessageBoxForm(text, caption, buttons, icon, handler)
            Dim owner = SWF.Form.ActiveForm
            If owner IsNot Nothing AndAlso Not owner.IsDisposed AndAlso owner.Visible Then f.Show(owner) Else f.Show()
            Return DialogResult.None
        End Function
    End Class

    ' The small non-modal message window; it is listed in Application.OpenForms while shown.
    Public Class MessageBoxForm
        Inherits SWF.Form
        Private ReadOnly _handler As EventHandler
        Private _answered As Boolean
        Public ReadOnly Property Message As String
        Public ReadOnly Property Buttons As MessageBoxButtons
        Public ReadOnly Property MessageIcon As MessageBoxIcon

        Public Sub New(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon, handler As EventHandler)
            Message = text : Me.Buttons = buttons : MessageIcon = icon : _handler = handler
            Me.Text = caption
            FormBorderStyle = SWF.FormBorderStyle.FixedDialog
            MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
            StartPosition = SWF.FormStartPosition.CenterScreen
            AutoSize = True : AutoSizeMode = SWF.AutoSizeMode.GrowAndShrink
            Dim body As New SWF.TableLayoutPanel With {.AutoSize = True, .ColumnCount = 1, .Padding = New SWF.Padding(10)}
            body.Controls.Add(New SWF.Label With {.Text = text, .AutoSize = True, .MaximumSize = New Drawing.Size(420, 0), .Margin = New SWF.Padding(0, 0, 0, 10)})
            Dim bar As New SWF.FlowLayoutPanel With {.AutoSize = True, .Anchor = SWF.AnchorStyles.Right}
            For Each r In ResultsOf(buttons)
                Dim result = r
                Dim b As New SWF.Button With {.Text = CaptionOf(result), .DialogResult = CType(result, SWF.DialogResult)}
                AddHandler b.Click, Sub() Press(result)
                bar.Controls.Add(b)
                If AcceptButton Is Nothing Then AcceptButton = b
            Next
            body.Controls.Add(bar)
            Controls.Add(body)
        End Sub

        ' The results of the buttons shown, in order.
        Private Shared Function ResultsOf(buttons As MessageBoxButtons) As DialogResult()
            Select Case buttons
                Case MessageBoxButtons.OKCancel : Return {DR.OK, DR.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : Return {DR.Abort, DR.Retry, DR.Ignore}
                Case MessageBoxButtons.YesNoCancel : Return {DR.Yes, DR.No, DR.Cancel}
                Case MessageBoxButtons.YesNo : Return {DR.Yes, DR.No}
                Case MessageBoxButtons.RetryCancel : Return {DR.Retry, DR.Cancel}
                Case Else : Return {DR.OK}
            End Select
        End Function

        Private Shared Function CaptionOf(r As DialogResult) As String
            Select Case r
                Case DR.Yes : Return "Sim"
                Case DR.No : Return "Não"
                Case DR.Cancel : Return "Cancelar"
                Case Else : Return r.ToString()
            End Select
        End Function

        ' Presses the button with this result: closes the box and calls the handler.
        Public Sub Press(result As DialogResult)
            If _answered Then Return
            _answered = True
            DialogResult = CType(result, SWF.DialogResult)
            Close()
            If _handler IsNot Nothing Then _handler(Me, EventArgs.Empty)
        End Sub

        ' Closing it by its frame counts as Cancel (or OK when that is the only button).
        Protected Overrides Sub OnFormClosed(e As SWF.FormClosedEventArgs)
            MyBase.OnFormClosed(e)
            If Not _answered Then Press(If(Buttons = MessageBoxButtons.OK, DR.OK, DR.Cancel))
        End Sub
    End Class

    ' Picks a file (the native dialog, or Chooser when set), then raises FileOk with File set.
    Public Class OpenFileDialog
        Inherits ComponentModel.Component
        Public Shared Property Chooser As Func(Of OpenFileDialog, String)
        Public Property Filter As String
        ''' <summary>
        ''' Multiselect is only stored and never reaches the dialog, so one file at most is picked,
        ''' unlike the library, where it lets the user pick several.
        ''' </summary>
        Public Property Multiselect As Boolean
        Public Property Title As String
        Public Property File As UploadedFile
        Public Event FileOk As ComponentModel.CancelEventHandler

        Public Function ShowDialog() As DialogResult
            Dim path As String = Nothing
            If Chooser IsNot Nothing Then
                path = Chooser(Me)
            Else
                Using d As New SWF.OpenFileDialog With {.Filter = Filter, .Title = Title}
                    If d.ShowDialog() = SWF.DialogResult.OK Then path = d.FileName
                End Using
            End If
            If String.IsNullOrEmpty(path) Then Return DialogResult.Cancel
            Open(path)
            Return DialogResult.OK
        End Function

        Public Sub Open(path As String)
            File = New UploadedFile(path)
            RaiseEvent FileOk(Me, New ComponentModel.CancelEventArgs())
        End Sub
    End Class

    Public Class UploadedFile
        Public ReadOnly Property FileName As String
        Public Sub New(path As String)
            FileName = path
        End Sub
        Public ReadOnly Property OriginalFileName As String
            Get
                Return IO.Path.GetFileName(FileName)
            End Get
        End Property
        Public ReadOnly Property InputStream As IO.Stream
            Get
                Return IO.File.OpenRead(FileName)
            End Get
        End Property
    End Class
End Namespace
