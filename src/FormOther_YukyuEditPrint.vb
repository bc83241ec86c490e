''' <summary>
''' Dialog where the caller picks a ledger print mode, which is read back through PrintSelect after
''' OK. The caller sets KinmuSyubetu to enable the options, Load preselects the first one, and OK
''' closes only while an option is checked, while Escape and Close end with Cancel.
''' </summary>
Public Class FormOther_YukyuEditPrint

    ''' <summary>
    ''' RadioButtonDaicho takes precedence if both are checked, and None means neither is.
    ''' </summary>
    Public ReadOnly Property PrintSelect() As FormOther_YukyuKanri.enumDaichoMode
        Get
            If Me.RadioButtonDaicho.Checked = True Then
                Return FormOther_YukyuKanri.enumDaichoMode.One
            End If

            If Me.RadioButtonDaicho_3.Checked = True Then
                Return FormOther_YukyuKanri.enumDaichoMode.Three
            End If

            Return FormOther_YukyuKanri.enumDaichoMode.None
        End Get


    End Property

    Private _KinmuSyubetu As Integer
    Public Property KinmuSyubetu() As Integer
        Get
            Return _KinmuSyubetu
        End Get
        Set(ByVal value As Integer)
            _KinmuSyubetu = value
            ' Values other than 0, 1 or 2 leave both buttons' Enabled state as it was.
            Select Case value
                Case 0 '常勤
                    RadioButtonDaicho.Enabled = True
                    RadioButtonDaicho_3.Enabled = False
                Case 1, 2 '非常勤
                    RadioButtonDaicho.Enabled = True
                    RadioButtonDaicho_3.Enabled = True
            End Select
        End Set
    End Property


    Private Sub FormOther_YukyuEditPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Escape)
                ' Routes Escape through ButtonClose so the dialog ends with Cancel exactly as a
                ' click would.
                Me.ButtonClose.PerformClick()
        End Select
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        If (Me.RadioButtonDaicho.Checked = True) OrElse (Me.RadioButtonDaicho_3.Checked = True) Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If

        ' Reached only when neither option is checked, and DialogResult stays unset, so the dialog
        ' remains open.
        MessageBox.Show(Me, "有給管理台帳の選択を行ってください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub FormOther_YukyuEditPrint_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        RadioButtonDaicho.Checked = True ' 1年度分のみを初期値にする
    End Sub
End Class
