''' <summary>
''' A modal dialog in which the user picks one of two CSV formats and a summary option, then a save
''' path. On load it restores the last format from the INI key CSV/KAIZEN. On OK for the Kyuyo type,
''' it writes the chosen path into the owner form's _csvPath, saves the format back to the INI file
''' and closes with OK. Callers then read CsvType and SumOutput.
''' </summary>
Public Class FormOther_kyuyoKaizenCsv

    ''' <summary>
    ''' Set this before showing the form, because Load reads it; the default 0 matches neither
    ''' member and so takes the non-Kyuyo branch.
    ''' </summary>
    Public KaizenType As enumKaizenType

    Public Enum enumKaizenType
        Kyuyo = 1
        Syoyo = 2
    End Enum

    ''' <summary>
    ''' Returns 2 whenever the first button is unchecked, even if neither button is checked.
    ''' </summary>
    ReadOnly Property CsvType() As Integer
        Get
            If RadioButtonCsv1.Checked = True Then
                Return 1
            Else
                Return 2
            End If
        End Get
    End Property
    ReadOnly Property SumOutput() As Boolean
        Get
            Return Me.CheckBoxSum.Checked
        End Get
    End Property
    Private Sub FormOther_kyuyoKaizenCsv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim pd As String = ModuleIniFile.GetiniFile("CSV", "KAIZEN", "")

        If Me.KaizenType = enumKaizenType.Kyuyo Then 'KZ_給与
            Me.RadioButtonCsv1.Enabled = True
            Me.RadioButtonCsv2.Enabled = True

            ' Any stored value other than "1" or "2", including the empty default for a missing
            ' key, selects format 1.
            Select Case pd
                Case "1"
                    Me.RadioButtonCsv1.Checked = True
                Case "2"
                    Me.RadioButtonCsv2.Checked = True
                Case Else
                    Me.RadioButtonCsv1.Checked = True
            End Select


        Else
            ' Non-Kyuyo types are limited to format 1.
            Me.RadioButtonCsv1.Enabled = True
            Me.RadioButtonCsv2.Enabled = False

            Me.RadioButtonCsv1.Checked = True
        End If

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub


    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        Dim csvOutType As String

        csvOutType = ""
        If RadioButtonCsv1.Checked = True Then
            csvOutType = "1"
        ElseIf RadioButtonCsv2.Checked = True Then
            csvOutType = "2"
        Else
            MessageBox.Show(Me, "出力形式を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If


        If csvOutType <> "" Then

            If Me.KaizenType = enumKaizenType.Kyuyo Then
                Me.SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
                Me.SaveFileDialog1.FileName = "給与改善（俸給）"
                If SaveFileDialog1.ShowDialog(Me) = DialogResult.OK Then
                    ' The owner must be a FormOther_KyuyoKaizenSikyuDaicho, or this cast fails.
                    Dim f1 As FormOther_KyuyoKaizenSikyuDaicho = CType(Me.Owner, FormOther_KyuyoKaizenSikyuDaicho)
                    f1._csvPath = Me.SaveFileDialog1.FileName
                    ' The format is saved only after a path is chosen, so cancelling the save
                    ' dialog leaves both the INI value and this dialog unchanged.
                    ModuleIniFile.PutiniFile("CSV", "KAIZEN", csvOutType)
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                End If
            End If


        Else
            MessageBox.Show(Me, "ＣＳＶの出力方法を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub


    Private Sub FormOther_kyuyoKaizenCsv_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' ChrW(27) is Escape, which cancels the dialog like the close button.
        If e.KeyChar = ChrW(27) Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

End Class
