''' <summary>
''' Shows a small menu dialog and reports the chosen item: each menu button sets DialogResult to OK
''' and stores the matching enumMenu value in MenuItem, while the close button and the Escape key
''' set Cancel. Setting DialogResult ends a modal ShowDialog, so the caller reads MenuItem only
''' after an OK result.
''' </summary>
Public Class FormNen_Menu
    Public Enum enumMenu
        None = 1000
        HouteiChousyo = 1001
        Shinkoku = 1002
    End Enum

    ''' <summary>
    ''' Set by the button pressed; after Cancel, callers test DialogResult first.
    ''' </summary>
    Public MenuItem As enumMenu = Nothing

    Private Sub FormNen_Menu_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through the close button's click, so the Cancel result is set in one place.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonHouteiChousyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHouteiChousyo.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.HouteiChousyo
    End Sub

    Private Sub ButtonShinkoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShinkoku.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.MenuItem = enumMenu.Shinkoku
    End Sub
End Class
