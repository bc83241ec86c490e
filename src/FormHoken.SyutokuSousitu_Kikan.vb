''' <summary>
''' Dialog that asks for a date range for social insurance notices and hands it back as two
''' integers. Setting HokenKikanMode switches the title, help text, colour and date label between
''' the acquisition and the loss wording. On load both boxes show today's date in Japanese era form.
''' OK parses both boxes, stores StartDate and EndDate and closes with OK, so callers should read
''' them only after an OK result. Enter moves focus, F12 acts as OK, Escape as Close.
''' </summary>
Public Class FormHoken_SyutokuSousitu_Kikan

    Public Enum enumHokenKikanMode
        Sikaku
        Sousitu
    End Enum

    Private _HokenKikanMode As enumHokenKikanMode
    Public Property HokenKikanMode() As enumHokenKikanMode
        Get
            Return _HokenKikanMode
        End Get
        Set(ByVal value As enumHokenKikanMode)
            _HokenKikanMode = value
            ' Any value other than Sikaku gets the loss-notice wording.
            If value = enumHokenKikanMode.Sikaku Then
                Me.Text = "社会保険資格取得期間設定"
                Me.LabelHelp.Text = "社会保険の資格取得届を表示する期間を設定します。"
                Me.LabelHelp.ForeColor = Color.DarkBlue
                Me.LabelKikan.Text = "資格取得日"
            Else
                Me.Text = "社会保険資格喪失期間設定"
                Me.LabelHelp.Text = "社会保険の資格喪失届を表示する期間を設定します。"
                Me.LabelHelp.ForeColor = Color.DarkGreen
                Me.LabelKikan.Text = "期間喪失日"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Written only by ButtonOk_Click and stays 0 until a start date parses. If the start date
    ''' parses but the end date fails, the start date is already stored.
    ''' </summary>
    Private _StartDate As Integer
    Public ReadOnly Property StartDate() As Integer
        Get
            Return _StartDate
        End Get
    End Property
    Private _EndDate As Integer
    Public ReadOnly Property EndDate() As Integer
        Get
            Return _EndDate
        End Get
    End Property

    Private Sub FormHoken_SyutokuSousitu_Kikan_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' Ctrl+Enter is left alone, and Shift+Enter moves focus backwards because the forward flag
        ' is Not e.Shift.
        If e.KeyCode = Keys.Enter AndAlso e.Control = False Then
            'Enter KeyはTabキーに置き換える
            Call Me.SelectNextControl(Me.ActiveControl, Not e.Shift, True, True, True)
        ElseIf e.KeyCode = Keys.F12 Then
            ' F12 goes through the OK button, so it gets the same validation as a click.
            e.Handled = True
            Me.ButtonOk.PerformClick()
        End If
    End Sub

    Private Sub FormHoken_SyutokuSousitu_Kikan_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Swallows the Enter character so it goes no further.
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
        ElseIf e.KeyChar = ChrW(Keys.Escape) Then
            ' Escape is routed to ButtonClose, which sets the Cancel result.
            e.Handled = True
            Me.ButtonClose.PerformClick()
        End If
    End Sub

    Private Sub FormHoken_SyutokuSousitu_Kikan_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iDay, iMonth, iYear As Integer
        Dim Wareki As stReturnWareki

        ' Today is packed as yyyymmdd for the era conversion.
        Wareki = SeirekiToWarekiStructure(Today.Year * 10000 + Today.Month * 100 + Today.Day)
        ' CInt rounds rather than truncates, but the dropped parts stay under .5: mmdd/10000 is at
        ' most .1231 and dd/100 at most .31. For example, yymmdd 60305 gives year 6, then 603 Mod
        ' 100 = 3, then day 5.
        iYear = CInt(Wareki.yymmdd / 10000)
        iMonth = CInt(Wareki.yymmdd / 100) Mod 100
        iDay = Wareki.yymmdd Mod 100

        ' Both boxes get the same text: era symbol plus two-digit year, month and day joined by
        ' dots.
        Me.TextBoxStartDate.Text = Wareki.Kigou & iYear.ToString.PadLeft(2, "0") & "." & iMonth.ToString.PadLeft(2, "0") & "." & iDay.ToString.PadLeft(2, "0")
        Me.TextBoxEndDate.Text = Wareki.Kigou & iYear.ToString.PadLeft(2, "0") & "." & iMonth.ToString.PadLeft(2, "0") & "." & iDay.ToString.PadLeft(2, "0")

        Me.TextBoxStartDate.Focus()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim iDate As Integer

        ' Only a positive result counts as valid. Otherwise the user is told, the box gets focus
        ' back and the dialog stays open with no DialogResult set.
        iDate = InputDateToInteger(Me.TextBoxStartDate.Text)
        If iDate > 0 Then
            _StartDate = iDate
        Else
            MessageBox.Show("開始日を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.TextBoxStartDate.Focus()
            Exit Sub
        End If

        iDate = InputDateToInteger(Me.TextBoxEndDate.Text)
        If iDate > 0 Then
            _EndDate = iDate
        Else
            MessageBox.Show(Me, "終了日を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.TextBoxEndDate.Focus()
            Exit Sub
        End If


        ' Setting DialogResult is what closes the form when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub TextBoxStartDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxStartDate.Enter
        Dim Ctl As TextBox

        Ctl = CType(sender, TextBox)
        ' Puts the caret at the start with nothing selected and marks the box with FocusColor. The
        ' Leave handlers restore LostColor.
        Ctl.SelectionStart = 0
        Ctl.SelectionLength = 0
        Ctl.BackColor = FocusColor
    End Sub

    Private Sub TextBoxEndDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEndDate.Enter
        Dim Ctl As TextBox

        Ctl = CType(sender, TextBox)
        Ctl.SelectionStart = 0
        Ctl.SelectionLength = 0
        Ctl.BackColor = FocusColor
    End Sub

    Private Sub TextBoxStartDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxStartDate.Leave
        Dim Ctl As TextBox

        Ctl = CType(sender, TextBox)
        Ctl.SelectionStart = 0
        Ctl.SelectionLength = 0
        Ctl.BackColor = LostColor
    End Sub

    Private Sub TextBoxEndDate_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxEndDate.Leave
        Dim Ctl As TextBox

        Ctl = CType(sender, TextBox)
        Ctl.SelectionStart = 0
        Ctl.SelectionLength = 0
        Ctl.BackColor = LostColor
    End Sub

    Private Sub TextBoxStartDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxStartDate.KeyPress
        Dim Ctl As TextBox

        Ctl = CType(sender, TextBox)
        ' A return of 0 from IsKeyDate rejects the key, and setting Handled drops it from the box.
        If ClassShare.IsKeyDate(Ctl, e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    Private Sub TextBoxEndDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxEndDate.KeyPress
        Dim Ctl As TextBox

        Ctl = CType(sender, TextBox)
        If ClassShare.IsKeyDate(Ctl, e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
