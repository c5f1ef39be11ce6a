' Shows a check box for each mark from 0 to 20, split across two panels, and checks the ones
' inside the given start–end range. On save it passes the lowest and highest checked marks to the
' callback kept by Populate. Populate must run before saving, because myAct is set only there.
Imports InovarMais.Core.Web
Imports Gizmox.WebGUI.Forms

Public Class JNotasSybeniaNiveis
    Inherits FormBase

    Dim myAct As Action(Of Integer, Integer)

    Sub Populate(inicio As Integer, termo As Integer, actSaveNiveis As Action(Of Integer, Integer))
        myAct = actSaveNiveis
        Dim lst = New List(Of Integer)
        ' If inicio exceeds termo this loop adds nothing, so every box starts unchecked.
        For i = inicio To termo
            lst.Add(i)
        Next

        For i = 10 To 0 Step -1
            AddCheck(Panel1, i, lst.Contains(i))
        Next

        For i = 20 To 11 Step -1
            AddCheck(Panel2, i, lst.Contains(i))
        Next
    End Sub

    Private Sub AddCheck(pnl As Panel, num As Integer, cked As Boolean)
        Dim ck As New CheckBox With {
            .Text = num,
            .Name = "ckb" & num,
            .AutoSize = False,
            .Dock = DockStyle.Left,
            .Tag = num,
            .Checked = cked,
            .CustomTemplate = "TemporarioCheckBox",
            .Width = 45,
            .TextAlign = Drawing.ContentAlignment.MiddleLeft
        }
        pnl.Controls.Add(ck)
    End Sub


    Private Sub btSave_Click(sender As Object, e As EventArgs) Handles btSave.Click
        Dim lst As New List(Of Integer)
        ' The casts assume each panel holds only the check boxes added by AddCheck, each tagged
        ' with its mark.
        For Each ctrl As CheckBox In Panel1.Controls
            If ctrl.Checked Then
                lst.Add(ctrl.Tag)
            End If
        Next
        For Each ctrl As CheckBox In Panel2.Controls
            If ctrl.Checked Then
                lst.Add(ctrl.Tag)
            End If
        Next
        If Not lst.Any Then
            MyMsg.W("Tem que escolher pelo menos uma nota.")
            Exit Sub
        End If
        ' Only the extremes are kept, so checking 3, 7 and 15 gives the range 3 to 15, which
        ' includes the unchecked marks between them.
        myAct.Invoke(lst.Min, lst.Max)
        Me.Close()
        Me.Dispose()
    End Sub

End Class
