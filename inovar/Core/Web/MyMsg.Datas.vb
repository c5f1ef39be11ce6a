Namespace InovarMais.Core.Web

    Partial Public Class MyMsg
        ''' <summary>Asks the user for a date (a calendar); the date chosen comes back through the callback.</summary>
        Public Shared Sub [Date](escolheu As Action(Of Date))
            Dim f As New EscolherData(escolheu)
            f.Show()
        End Sub
    End Class

    ''' <summary>The calendar MyMsg.Date shows: a click on a day chooses it.</summary>
    Public Class EscolherData
        Inherits Gizmox.WebGUI.Forms.Form

        Public ReadOnly Calendario As New System.Windows.Forms.MonthCalendar With {.MaxSelectionCount = 1, .Dock = System.Windows.Forms.DockStyle.Fill}
        Private ReadOnly escolheu As Action(Of Date)

        Public Sub New(escolheu As Action(Of Date))
            Me.escolheu = escolheu
            Text = "DATA"
            ClientSize = New Drawing.Size(240, 180)
            Controls.Add(Calendario)
            AddHandler Calendario.DateSelected, Sub(s, e)
                                                   Close()
                                                   escolheu(e.Start.Date)
                                               End Sub
        End Sub
    End Class

End Namespace
