''' <summary>
''' A modal menu dialog: each choice button sets DialogResult to OK and records the picked item in
''' MenuItem, while the close button and the Escape key end it with Cancel. The caller should read
''' MenuItem only after an OK result.
''' </summary>
Public Class FormMas_JigyousyoMenu

    Enum enumMenu
        None = 1000
        Kintai = 1001
        Meisai = 1002
        JuminZei = 1003
        Jigyousyo = 1004
        Busyo = 1005
    End Enum
    ''' <summary>
    ''' Nothing yields the enum's zero value, which matches none of the listed members, so after
    ''' Cancel this stays 0 rather than None.
    ''' </summary>
    Public MenuItem As enumMenu = Nothing

    Private Sub FormJigyousyoMenu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape reuses the close button's handler, so both paths end with Cancel.
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonKintai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKintai.Click
        ' The dialog closes only after this handler returns, so MenuItem is already set when the
        ' caller reads it; the same holds in the other choice handlers.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Kintai
    End Sub

    Private Sub ButtonKyuyoMeisai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKyuyoMeisai.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Meisai
    End Sub

    Private Sub ButtonJuminzei_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonJuminzei.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.JuminZei
    End Sub

    Private Sub ButtonJigyousyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonJigyousyo.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Jigyousyo
    End Sub

    Private Sub ButtonBusyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBusyo.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Busyo
    End Sub
End Class
