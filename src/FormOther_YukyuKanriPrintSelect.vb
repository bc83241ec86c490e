''' <summary>
''' Dialog that offers a choice between RadioButtonList and the two Daicho radio options, and
''' returns OK or Cancel through DialogResult. The handlers keep the options exclusive by hand, and
''' TextBoxName is enabled only while RadioButtonList is unchecked.
''' </summary>
Public Class FormOther_YukyuKanriPrintSelect

    Private Sub FormOther_YukyuKanriPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through ButtonClose, so it gives the same Cancel result as clicking that
        ' button.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult on a form shown modally closes it.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub RadioButtonList_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonList.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        'ラジオボタンがチェックされているか調べる
        If rb.Checked = True Then
            ' Clearing these fires their handlers with Checked False, and those handlers do
            ' nothing then, so the handlers cannot loop.
            RadioButtonDaicho.Checked = False
            RadioButtonDaicho_3.Checked = False
            TextBoxName.Enabled = False
        Else
            TextBoxName.Enabled = True
        End If
    End Sub

    Private Sub RadioButtonDaicho_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDaicho.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        'ラジオボタンがチェックされているか調べる
        If rb.Checked = True Then
            ' This fires RadioButtonList_CheckedChanged with Checked False, which re-enables
            ' TextBoxName.
            RadioButtonList.Checked = False
        End If
    End Sub

    Private Sub RadioButtonDaicho_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonDaicho_3.CheckedChanged
        Dim rb As RadioButton = CType(sender, RadioButton)
        'ラジオボタンがチェックされているか調べる
        If rb.Checked = True Then
            RadioButtonList.Checked = False
        End If
    End Sub

End Class
