''' <summary>
''' Shows the application title and version from the assembly info, and ends the dialog with OK
''' either from the OK button or from Escape, which the key handler turns into a click on that
''' button.
''' </summary>
Public Class FormHelp_Version

    Private Sub FormHelp_Version_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Title and version as FormMain_Load puts them in the status bar.
        Me.LabelTitle.Text = My.Application.Info.Title
        Me.LabelVersion.Text = "バージョン：" & My.Application.Info.Version.ToString()
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FormHelp_Version_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.ButtonOk.PerformClick()
        End If
    End Sub
End Class
