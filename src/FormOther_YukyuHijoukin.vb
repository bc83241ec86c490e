''' <summary>
''' A form whose only shown behavior is closing itself when ButtonClose is clicked.
''' </summary>
Public Class FormOther_YukyuHijoukin

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub
End Class
