''' <summary>
''' Dialog for choosing one of two re-totalling modes: Load preselects the three-month option,
''' Execute ends with OK, Close or Escape ends with Cancel, and the caller reads Mode afterwards.
''' </summary>
Public Class FormHoken_ReSyukei

    Public Enum enumSyukeiMode
        None
        Month_3
        Syukei
    End Enum

    Public ReadOnly Property Mode() As enumSyukeiMode
        Get
            ' Anything other than the three-month radio being checked gives Syukei, so None is
            ' never returned.
            If Me.RadioButton3Month.Checked = True Then
                Mode = enumSyukeiMode.Month_3
            Else
                Mode = enumSyukeiMode.Syukei
            End If
        End Get
    End Property

    Private Sub FormHoken_ReSyukei_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.RadioButton3Month.Checked = True
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExecute.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FormHoken_ReSyukei_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape acts like clicking Close and so returns Cancel.
        If e.KeyChar = Chr(Keys.Escape) Then
            ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub
End Class
