''' <summary>
''' Shows a menu dialog whose buttons close it by setting DialogResult: the two choice buttons set
''' OK and record the pick in MenuItem, while the close button and the Escape key set Cancel.
''' Callers should read MenuItem only after an OK result, because on Cancel it keeps its starting
''' value.
''' </summary>
Public Class FormOther_RoudouMenu
    Public Enum enumMenu
        None = 1000
        KakuteiHokenryou = 1001
        TaisyokuTingin = 1002
    End Enum

    ''' <summary>
    ''' Set by the button pressed; after Cancel, callers test DialogResult first.
    ''' </summary>
    Public MenuItem As enumMenu = Nothing

    Private Sub FormOther_RoudouMenu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonKakuteiHokenryou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKakuteiHokenryou.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.KakuteiHokenryou
    End Sub

    Private Sub ButtonTaisyokuTingin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTaisyokuTingin.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.TaisyokuTingin
    End Sub
End Class
