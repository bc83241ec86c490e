''' <summary>
''' Confirmation dialog that sets DialogResult to OK from Button2, or to Cancel from ButtonCancel or
''' the Escape key, for the caller to read after showing it.
''' </summary>
Public Class FormHoken_SanteiKiso_KakuteiMsg
    Private Sub FormHoken_SanteiKiso_KakuteiMsg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape goes through ButtonCancel's click handler, so both ways of cancelling end with
        ' the same DialogResult.
        If e.KeyChar() = ChrW(Keys.Escape) Then ButtonCancel.PerformClick()
    End Sub
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
