''' <summary>
''' Lets the user pick one of two print formats, RadioButtonSanteiKiso or RadioButtonList, and
''' closes the dialog with OK or Cancel. OK is refused with a prompt while neither button is
''' checked, so an OK result always comes with one of them chosen. ButtonClose and the Escape key
''' both end the dialog with Cancel.
''' </summary>
Public Class FormHoken_SanteiKiso_PrintSelect

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The caller reads which radio button is checked after OK.
        If Me.RadioButtonSanteiKiso.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf Me.RadioButtonList.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            MessageBox.Show(Me, "印刷の形式を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub FormHoken_SanteiKiso_PrintSelect_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub
End Class
