''' <summary>
''' Modal dialog that asks which of two print layouts to use, 様式１ or 様式２, and remembers the answer
''' between uses. On load it checks the radio button named by the stored setting. OK writes the
''' chosen enum value to the settings file as an integer string and closes with OK. Cancel or Escape
''' closes without writing anything. After OK, callers read PrintSelect, which reads the radio
''' buttons each time it is asked.
''' </summary>
Public Class FormSyoyo_JoukinPrint

    Public Enum enumFormSelect
        Print
    End Enum

    Public Enum enumPrintSelect
        None
        Yousiki_1
        Yousiki_2
    End Enum

    Private _FormSelect As enumFormSelect = enumFormSelect.Print
    Public Property FormSelect() As enumFormSelect
        Get
            Return _FormSelect
        End Get
        Set(ByVal value As enumFormSelect)
            _FormSelect = value
        End Set
    End Property

    ''' <summary>
    ''' Computed from the radio buttons on every read rather than stored, so it is correct only
    ''' while the form's controls exist; None means neither button is checked.
    ''' </summary>
    Public ReadOnly Property PrintSelect() As enumPrintSelect
        Get
            If Me.RadioButtonYousiki_1.Checked = True Then
                Return enumPrintSelect.Yousiki_1
            End If

            If Me.RadioButtonYousiki_2.Checked = True Then
                Return enumPrintSelect.Yousiki_2
            End If

            Return enumPrintSelect.None
        End Get
    End Property

    Private Sub FormSyoyo_JoukinPrint_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Escape)
                Me.ButtonClose.PerformClick()
        End Select
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' With no layout chosen, the dialog stays open and shows a prompt; nothing is saved and no
        ' result is set.
        If Me.PrintSelect <> enumPrintSelect.None Then
            ' The choice is kept for the next time the dialog opens.
            PutiniFile(SEC_PRINT, KEY_SYOUYOJOUKIN_PRINT, CInt(Me.PrintSelect).ToString)
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Exit Sub
        End If

        MessageBox.Show(Me, "印刷の様式を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub FormSyoyo_JoukinPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no stored value 様式１ is chosen.
        If GetiniFile(SEC_PRINT, KEY_SYOUYOJOUKIN_PRINT, CInt(enumPrintSelect.Yousiki_1).ToString) = CInt(enumPrintSelect.Yousiki_2).ToString Then
            ' The stored text is compared as a string: Yousiki_2 is enum value 2, so only "2"
            ' selects 様式２, and any other stored text, such as "1" or an unparsable entry, falls
            ' back to 様式１.
            Me.RadioButtonYousiki_2.Checked = True
        Else
            Me.RadioButtonYousiki_1.Checked = True
        End If
    End Sub
End Class
