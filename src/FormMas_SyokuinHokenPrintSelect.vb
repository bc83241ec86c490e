''' <summary>
''' Collects the settings for a notice print (the processing month, the ticked notice reasons and
''' the print date) and returns them through read-only properties once the dialog closes with OK.
''' Load fills the year and month from ClassApplication's processing year and month, and the print
''' date from today in the era calendar. OK accepts only a real year and month with at least one
''' reason ticked, and only then stores the month and date. Callers should read the properties only
''' after DialogResult.OK; otherwise they hold their starting values or what an earlier attempt
''' left.
''' </summary>
Public Class FormMas_SyokuinHokenPrintSelect

    Private _SyoriMonth As Integer = 0
    ''' <summary>通知の処理年月（yyyymm）</summary>
    Public ReadOnly Property SyoriMonth() As Integer
        Get
            Return _SyoriMonth
        End Get
    End Property

    Private _PrintType As New ArrayList
    ''' <summary>
    ''' 通知の理由: 0 資格取得時決（改）定, 1 定時決定・随時決定, 2 料率変更, 3 介護保険該当年齢到達
    ''' </summary>
    Public ReadOnly Property PrintType() As ArrayList
        Get
            Return _PrintType
        End Get
    End Property

    Private _PrintDate As String = ""
    ''' <summary>印刷年月日</summary>
    Public ReadOnly Property PrintDate() As String
        Get
            Return _PrintDate
        End Get
    End Property

    Private Sub FormMas_SyokuinHokenPrintSelect_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(Keys.Escape) Then
            Me.ButtonClose.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Day 1 is appended so that only the year and month are tested: 2024 and 13 give
        ' "2024/13/1", which IsDate rejects.
        If Not IsDate(Me.TextBoxYear.Text & "/" & Me.TextBoxMonth.Text & "/1") Then
            MessageBox.Show(Me, "処理年月を確認してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.TextBoxYear.Focus()
            Exit Sub
        End If

        ' The reason codes go in the order of the check boxes.
        Dim Riyu() As CheckBox = {Me.CheckBoxRiyu_0, Me.CheckBoxRiyu_1, Me.CheckBoxRiyu_2, Me.CheckBoxRiyu_3}
        ' Cleared before the boxes are read, so a retry after a failed check keeps no reasons from
        ' the earlier attempt.
        Me._PrintType.Clear()
        For I As Integer = 0 To Riyu.Length - 1
            If Riyu(I).Checked Then
                Me._PrintType.Add(I)
            End If
        Next
        If Me._PrintType.Count = 0 Then
            MessageBox.Show(Me, "通知の理由を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Year 2024 and month 4 give 202404. Both texts have already passed the IsDate check
        ' above.
        Me._SyoriMonth = CInt(Me.TextBoxYear.Text) * 100 + CInt(Me.TextBoxMonth.Text)
        ' The print date is kept as typed and is not checked.
        Me._PrintDate = Me.TextBoxPrintDate.Text.Trim
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FormMas_SyokuinHokenPrintSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.TextBoxYear.Text = ClassApplication.SyoriYear.ToString
        Me.TextBoxMonth.Text = ClassApplication.SyoriMonth.ToString
        Me.TextBoxPrintDate.Text = SeirekiToWarekiggyyMdd(Today)
    End Sub
End Class
