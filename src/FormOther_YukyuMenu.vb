''' <summary>
''' Modal menu that closes with OK after the Kanri or Fuyo button sets MenuItem to that choice, or
''' with Cancel from the close button or Escape, which leaves MenuItem as it was.
''' </summary>
Public Class FormOther_YukyuMenu
    Public Enum enumMenu
        None = 1000
        Kanri = 1001
        Fuyo = 1002
    End Enum

    ''' <summary>
    ''' Set by the button pressed; after Cancel, callers test DialogResult first.
    ''' </summary>
    Public MenuItem As enumMenu = Nothing

    Private Sub FormOther_YukyuMenu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape is routed through the close button's click so that Cancel is set in one place.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonKanri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKanri.Click
        ' A DialogResult other than None closes a modal form once this handler returns, so
        ' MenuItem is already set when ShowDialog returns OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Kanri
    End Sub

    Private Sub ButtonFuyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFuyo.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Fuyo
    End Sub
End Class
