''' <summary>
''' A modal dialog for picking one of three sort orders with radio buttons. The caller sets
''' SelectSort to check the matching radio button, and each button's CheckedChanged handler stores
''' the checked choice in _syahoSort. The getter then returns that choice as an Integer. OK returns
''' DialogResult.OK, while Close and Escape return Cancel.
''' </summary>
Public Class FormHoken_Sort

    Private _syahoSort As ModuleSortDisplay.enumSyahoSort

    Public Property SelectSort() As Integer
        Get
            Return CInt(_syahoSort)
        End Get
        Set(ByVal value As Integer)
            ' The setter never writes _syahoSort itself; checking a radio button raises its
            ' CheckedChanged, which stores the value. A value that matches no case changes
            ' nothing.
            Select Case value
                Case ModuleSortDisplay.enumSyahoSort.Syozoku
                    RadioButtonSyozoku.Checked = True
                Case ModuleSortDisplay.enumSyahoSort.Furigana
                    RadioButtonFurigana.Checked = True
                Case ModuleSortDisplay.enumSyahoSort.TuutiNo
                    RadioButtonTuuitiNo.Checked = True
            End Select
        End Set
    End Property

    Private Sub FormHoken_Sort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form must see keys first, as a focused control would otherwise take Escape.
        Me.KeyPreview = True
    End Sub

    Private Sub FormHoken_Sort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through ButtonClose, so it follows the same Cancel path as a click; setting
        ' Handled stops further handling of the key.
        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub RadioButtonSyozoku_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonSyozoku.CheckedChanged
        Dim radio = DirectCast(sender, RadioButton)
        ' CheckedChanged fires both for the button that loses its check and the one that gains it.
        ' Only the checked button writes, so the field always ends on the new choice.
        If radio.Checked = True Then
            _syahoSort = ModuleSortDisplay.enumSyahoSort.Syozoku
        End If
    End Sub

    Private Sub RadioButtonFurigana_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonFurigana.CheckedChanged
        Dim radio = DirectCast(sender, RadioButton)
        If radio.Checked = True Then
            _syahoSort = ModuleSortDisplay.enumSyahoSort.Furigana
        End If
    End Sub

    Private Sub RadioButtonTuuitiNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonTuuitiNo.CheckedChanged
        Dim radio = DirectCast(sender, RadioButton)
        If radio.Checked = True Then
            _syahoSort = ModuleSortDisplay.enumSyahoSort.TuutiNo
        End If
    End Sub

End Class
