''' <summary>
''' Modal menu dialog: each choice button sets DialogResult to OK, which closes the shown dialog
''' once the handler returns, and records the matching enumMenu value in MenuItem, so a caller
''' checks for OK before reading MenuItem. Escape and the close button end it without setting
''' MenuItem.
''' </summary>
Public Class FormHoken_Menu
    Public Enum enumMenu
        None = 1000
        SanteiKiso = 1001
        GetugakuHenkou = 1002
        SyouyoShiharai = 1003
        ShiharaiSyouko = 1004
        ShikakuSyutoku = 1005
        ShikakuSousitu = 1006
    End Enum

    ''' <summary>
    ''' Nothing converts to 0 for an enum, which matches no member (None is 1000), so MenuItem reads
    ''' as 0 until a choice is made.
    ''' </summary>
    Public MenuItem As enumMenu = Nothing

    Private Sub FormJigyousyoMenu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape is routed through ButtonClose so both ways out share one close path.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Closing a modal form without setting DialogResult makes ShowDialog return Cancel.
        Me.Close()
    End Sub

    Private Sub ButtonSanteiKiso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSanteiKiso.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MenuItem = enumMenu.SanteiKiso
    End Sub

    Private Sub ButtonGetugakuHenkou_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetugakuHenkou.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MenuItem = enumMenu.GetugakuHenkou
    End Sub

    Private Sub ButtonSyouyoHoukoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyouyoHoukoku.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MenuItem = enumMenu.SyouyoShiharai
    End Sub

    ''' <summary>
    ''' Button1 is the ShiharaiSyouko choice and follows the same pattern: OK first, then record.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MenuItem = enumMenu.ShiharaiSyouko
    End Sub

    Private Sub ButtonShikakuSyutoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShikakuSyutoku.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MenuItem = enumMenu.ShikakuSyutoku
    End Sub

    Private Sub ButtonShikakuSousitu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShikakuSousitu.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        MenuItem = enumMenu.ShikakuSousitu
    End Sub
End Class
