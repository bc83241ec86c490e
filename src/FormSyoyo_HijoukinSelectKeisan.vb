''' <summary>
''' Modal dialog that returns OK only when one of two calculation-scope radio buttons is checked;
''' the close button returns Cancel.
''' </summary>
Public Class FormSyoyo_HijoukinSelectKeisan


    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        If RadioButtonDisplayPerson.Checked = True Then
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        If RadioButtonAllPerson.Checked = True Then
            DialogResult = DialogResult.OK
            Exit Sub
        End If
        ' With neither option checked, DialogResult stays unset, so the dialog remains open after
        ' this prompt to choose a method.
        MessageBox.Show(Me, "計算の方法を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
