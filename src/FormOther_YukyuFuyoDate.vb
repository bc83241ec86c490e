''' <summary>
''' Dialog that collects a year, month and day in three text boxes, checks that they form a real
''' date, and after a Yes/No confirmation closes with OK, exposing the date as a yyyymmdd integer
''' through FuyoDate. Escape cancels through the close button and Enter moves focus to the next
''' control. Each box filters keystrokes and changes color as focus enters and leaves it.
''' </summary>
Public Class FormOther_YukyuFuyoDate
    ''' <summary>
    ''' Written before the confirmation prompt, so after a No answer it still holds the newly parsed
    ''' date while the dialog stays open.
    ''' </summary>
    Private _fuyoDate As Integer

    ''' <summary>
    ''' Stays 0 until a date has been parsed successfully.
    ''' </summary>
    Public ReadOnly Property FuyoDate() As Integer
        Get
            Return _fuyoDate
        End Get
    End Property

#Region "イベント"

#Region "フォーク"
    Private Sub FormOther_YukyuFuyoDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            ' PerformClick sends Escape down the same cancel path as the close button.
            ButtonClose.PerformClick()
        ElseIf e.KeyChar = ChrW(Keys.Enter) Then
            'Enterキーで次のコントロールへ移動
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
        End If
    End Sub
#End Region

#Region "ボタン"

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        ' Setting DialogResult on a modal form closes it and returns Cancel to the caller.
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub ButtonSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSet.Click
        Try
            ' The parts are joined with slashes before parsing. An empty box or an impossible
            ' value such as month 13 throws and lands in the Catch.
            Dim d As DateTime = DateTime.Parse(Me.TextBoxYear.Text & "/" & Me.TextBoxMonth.Text & "/" & Me.TextBoxDay.Text)
            ' Packs the date as yyyymmdd. For example, month 4 and day 15 add 415, giving the last
            ' four digits 0415.
            _fuyoDate = d.Year * 10000 + d.Month * 100 + d.Day
            If MessageBox.Show(Me, "有給付与日を" & d.Year.ToString & "年" & d.Month.ToString & "月" & d.Day.ToString & "日に設定します。" & vbCrLf & "よろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Only Yes closes with OK. No leaves the dialog open for editing.
                Me.DialogResult = DialogResult.OK
            End If

        Catch ex As Exception
            Me.TextBoxMonth.Focus()
            MessageBox.Show(Me, "付与日を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "テキスト"

    Private Sub TextBoxYear_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxYear.KeyPress
        ' Setting Handled drops any character that IsKeyNumeric reports as 0.
        If ClassShare.IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxYear_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Enter
        ' The focus and lost colors are paired on every box's Enter and Leave handlers.
        ModuleControlColor.SetFocusColor(sender)
    End Sub

    Private Sub TextBoxMonth_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMonth.KeyPress
        If ClassShare.IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxYear_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxMonth_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMonth.Enter
        ModuleControlColor.SetFocusColor(sender)
    End Sub

    Private Sub TextBoxMonth_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMonth.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxDay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxDay.KeyPress
        If ClassShare.IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxDay_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDay.Enter
        ModuleControlColor.SetFocusColor(sender)
    End Sub

    Private Sub TextBoxDay_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDay.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub
#End Region

#End Region

    Private Sub FormOther_YukyuFuyoDate_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' Initial focus goes to the month box, not the year box.
        Me.TextBoxMonth.Focus()
    End Sub

End Class
