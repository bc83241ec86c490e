' Shows and edits three groups of rate records on this form: Kenko, Kousei and Roudou. For each
' group, a Display routine either loads the record for an ID through ClassMasterHoken or, for a
' negative ID, blanks every box and total label. Leave handlers reformat each rate to three
' decimals and call DisplayWariai to refresh the row total. KeyPress handlers filter keystrokes.
' The Add buttons use the Mode routines and the per-group DispID, IsModified and EditMode fields
' to switch a group into Add mode with a blank form. Two check functions require the office code
' boxes before data is accepted.
Option Strict On
Option Explicit On

Imports AldaZo.ClassShare
Imports AldaZo.ClassMasterHoken
Partial Public Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

#Region "Display"

    ''' <summary>
    ''' Fills the Kenko group from the record for ID. A negative ID blanks the group instead, which
    ''' is how the Add button gets an empty entry form.
    ''' </summary>
    Private Sub DisplayKenkoHoken(ByVal ID As Integer)
        ' Any negative value clears the group. The Add handler passes -1. Every box and every
        ' total label is emptied so that no figure from the previous record remains.
        If ID < 0 Then
            TextBoxKenkoYear.Text = ""
            TextBoxKenkoMonth.Text = ""
            TextBoxKenko_1_K.Text = ""
            TextBoxKenko_1_J.Text = ""
            TextBoxKenko_2_K.Text = ""
            TextBoxKenko_2_J.Text = ""
            TextBoxKenko_3_K.Text = ""
            TextBoxKenko_3_J.Text = ""
            TextBoxKenko_4_K.Text = ""
            TextBoxKenko_4_J.Text = ""
            TextBoxKenko_5_J.Text = ""

            LabelKenko_1.Text = ""
            LabelKenko_2.Text = ""
            LabelKenko_3.Text = ""
            LabelKenko_4.Text = ""
            LabelKenko_5.Text = ""

            Exit Sub
        End If

        ' The values shown below come from the shared KenkoHoken, KaigoHoken and JidouKyosyutu
        ' members. They are read only after this call for ID, so the call must stay first.
        ClassMasterHoken.GetKenkoHoken(ID)

        ' yyyymm / 100 gives a Double, and CType rounds it rather than truncating. For example,
        ' 123407 becomes 1234.07, which rounds to 1234. This holds while the last two digits stay
        ' below 50, as months 1 to 12 do.
        TextBoxKenkoYear.Text = CType(KenkoHoken.Rireki.yyyymm / 100, Integer).ToString()
        ' Mod 100 keeps the last two digits. In the example above, 123407 Mod 100 is 7, shown
        ' without a leading zero.
        TextBoxKenkoMonth.Text = (KenkoHoken.Rireki.yyyymm Mod 100).ToString()
        ' "#0.000" always gives at least one integer digit and exactly three decimals. For
        ' example, 4.5 shows as "4.500", 0.25 as "0.250", and 0.12345 as "0.123".
        TextBoxKenko_1_K.Text = KenkoHoken.KyuyoKojin.ToString("#0.000")
        TextBoxKenko_1_J.Text = KenkoHoken.KyuyoJigyounushi.ToString("#0.000")
        TextBoxKenko_2_K.Text = KenkoHoken.SyoyoKojin.ToString("#0.000")
        TextBoxKenko_2_J.Text = KenkoHoken.SyoyoJigyounushi.ToString("#0.000")
        TextBoxKenko_3_K.Text = KaigoHoken.KyuyoKojin.ToString("#0.000")
        TextBoxKenko_3_J.Text = KaigoHoken.KyuyoJigyounushi.ToString("#0.000")
        TextBoxKenko_4_K.Text = KaigoHoken.SyoyoKojin.ToString("#0.000")
        TextBoxKenko_4_J.Text = KaigoHoken.SyoyoJigyounushi.ToString("#0.000")
        TextBoxKenko_5_J.Text = JidouKyosyutu.Jigyounushi.ToString("#0.000")

        ' Each total label is the sum of the _K and _J values of its row. For example, 4.5 and 4.5
        ' show as "9.000". The Leave handlers recompute the same sum later from the box text.
        LabelKenko_1.Text = (KenkoHoken.KyuyoKojin + KenkoHoken.KyuyoJigyounushi).ToString("#0.000")
        LabelKenko_2.Text = (KenkoHoken.SyoyoKojin + KenkoHoken.SyoyoJigyounushi).ToString("#0.000")
        LabelKenko_3.Text = (KaigoHoken.KyuyoKojin + KaigoHoken.KyuyoJigyounushi).ToString("#0.000")
        LabelKenko_4.Text = (KaigoHoken.SyoyoKojin + KaigoHoken.SyoyoJigyounushi).ToString("#0.000")
        ' Row 5 has only a _J box, so its label just repeats that value. DisplayWariai gives the
        ' same result when called with Nothing for the _K box.
        LabelKenko_5.Text = JidouKyosyutu.Jigyounushi.ToString("#0.000")
    End Sub

    ''' <summary>
    ''' Same pattern as DisplayKenkoHoken, for the two Kousei rows. A negative ID blanks the group;
    ''' otherwise the values are loaded by ID and shown.
    ''' </summary>
    Private Sub DisplayKouseiNenkin(ByVal ID As Integer)
        If ID < 0 Then
            TextBoxKouseiYear.Text = ""
            TextBoxKouseiMonth.Text = ""
            TextBoxKousei_1_K.Text = ""
            TextBoxKousei_1_J.Text = ""
            TextBoxKousei_2_K.Text = ""
            TextBoxKousei_2_J.Text = ""

            LabelKousei_1.Text = ""
            LabelKousei_2.Text = ""

            Exit Sub
        End If

        ' The values are read from the shared KouseiNenkin member only after this call for ID.
        ClassMasterHoken.GetKouseiNenkin(ID)

        ' The year is split from yyyymm by the same rounding CType conversion used for the Kenko
        ' group, and the month by Mod 100.
        TextBoxKouseiYear.Text = CType(KouseiNenkin.Rireki.yyyymm / 100, Integer).ToString()
        TextBoxKouseiMonth.Text = (KouseiNenkin.Rireki.yyyymm Mod 100).ToString()
        TextBoxKousei_1_K.Text = KouseiNenkin.KyuyoKojin.ToString("#0.000")
        TextBoxKousei_1_J.Text = KouseiNenkin.KyuyoJigyounushi.ToString("#0.000")
        TextBoxKousei_2_K.Text = KouseiNenkin.SyoyoKojin.ToString("#0.000")
        TextBoxKousei_2_J.Text = KouseiNenkin.SyoyoJigyounushi.ToString("#0.000")

        ' Each row total adds the _K and _J values and formats the sum to three decimals.
        LabelKousei_1.Text = (KouseiNenkin.KyuyoKojin + KouseiNenkin.KyuyoJigyounushi).ToString("#0.000")
        LabelKousei_2.Text = (KouseiNenkin.SyoyoKojin + KouseiNenkin.SyoyoJigyounushi).ToString("#0.000")
    End Sub

    Private Sub DisplayRoudouHoken(ByVal ID As Integer)
        If ID < 0 Then
            TextBoxRoudouYear.Text = ""
            TextBoxRoudouMonth.Text = ""
            TextBoxRoudou_1_K.Text = ""
            TextBoxRoudou_1_J.Text = ""
            TextBoxRoudou_2_J.Text = ""
            TextBoxRoudou_3_J.Text = ""

            LabelRoudou_1.Text = ""
            LabelRoudou_2.Text = ""
            LabelRoudou_3.Text = ""

            Exit Sub
        End If

        ' KoyouHoken, Rousai and IppanKyosyutu are read only after this call for ID.
        ClassMasterHoken.GetRoudouHoken(ID)

        ' Year and month come from KoyouHoken's yyyymm, split as in the other two groups.
        TextBoxRoudouYear.Text = CType(KoyouHoken.Rireki.yyyymm / 100, Integer).ToString()
        TextBoxRoudouMonth.Text = (KoyouHoken.Rireki.yyyymm Mod 100).ToString()
        TextBoxRoudou_1_K.Text = KoyouHoken.Kojin.ToString("#0.000")
        TextBoxRoudou_1_J.Text = KoyouHoken.Jigyounushi.ToString("#0.000")
        ' Rows 2 and 3 have only a _J value each, taken from Rousai and IppanKyosyutu.
        TextBoxRoudou_2_J.Text = Rousai.Jigyounushi.ToString("#0.000")
        TextBoxRoudou_3_J.Text = IppanKyosyutu.Jigyounushi.ToString("#0.000")

        ' Only row 1 is a true sum. The labels for rows 2 and 3 simply repeat their single _J
        ' value.
        LabelRoudou_1.Text = (KoyouHoken.Kojin + KoyouHoken.Jigyounushi).ToString("#0.000")
        LabelRoudou_2.Text = Rousai.Jigyounushi.ToString("#0.000")
        LabelRoudou_3.Text = IppanKyosyutu.Jigyounushi.ToString("#0.000")
    End Sub

    ''' <summary>
    ''' Recomputes one row total from the text of its two boxes. Any box that cannot be parsed
    ''' counts as 0. For example, "1.5" and "abc" give "1.500".
    ''' </summary>
    Private Sub DisplayWariai(ByVal HiHokensya As TextBox, ByVal Jigyousya As TextBox, ByVal Wariai As Label)
        Dim F_HiHoken, F_Jigyou As Single
        ' Single.Parse throws on empty or non-numeric text, and the Catch turns that into 0. When
        ' HiHokensya is Nothing, reading .Text throws as well and lands in the same Catch, so
        ' single-box rows total their _J value alone.
        Try
            F_HiHoken = Single.Parse(HiHokensya.Text)
        Catch ex As System.Exception
            F_HiHoken = 0.0F
        End Try
        ' The two parses are kept in separate Try blocks so that a bad value in one box does not
        ' zero the other.
        Try
            F_Jigyou = Single.Parse(Jigyousya.Text)
        Catch ex As System.Exception
            F_Jigyou = 0.0F
        End Try

        ' The total uses the same "#0.000" format as the Display routines, so a typed total
        ' matches a loaded one.
        Wariai.Text = (F_HiHoken + F_Jigyou).ToString("#0.000")
    End Sub

#End Region

#Region "Events"

    ''' <summary>
    ''' On leaving a rate box, the text is normalised, for example "3.5" to "3.500", and the row-1
    ''' total is refreshed. If parsing fails, such as on empty text, the Catch skips both steps and
    ''' leaves the text and label as they were.
    ''' </summary>
    Private Sub TextBoxKenko_1_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_1_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        ' Because the reformat and the total share one Try, the label is recomputed only after the
        ' sender's own text has parsed successfully.
        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_1_K, TextBoxKenko_1_J, LabelKenko_1)
        Catch
        End Try
        ' The lost colour is set outside the Try, so it is restored whether or not the value
        ' parsed. This pairs with SetFocusColor in TextBoxFutan_Enter.
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Same as the _1_K handler. Both boxes of row 1 feed LabelKenko_1, so leaving either one
    ''' refreshes the same total.
    ''' </summary>
    Private Sub TextBoxKenko_1_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_1_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_1_K, TextBoxKenko_1_J, LabelKenko_1)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Row 2 handler for the _K box. It reformats the box, then totals TextBoxKenko_2_K and
    ''' TextBoxKenko_2_J into LabelKenko_2.
    ''' </summary>
    Private Sub TextBoxKenko_2_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_2_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_2_K, TextBoxKenko_2_J, LabelKenko_2)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Row 2 handler for the _J box, writing to the same label as its _K partner.
    ''' </summary>
    Private Sub TextBoxKenko_2_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_2_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_2_K, TextBoxKenko_2_J, LabelKenko_2)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Row 3 handler for the _K box. The row-3 pair totals into LabelKenko_3.
    ''' </summary>
    Private Sub TextBoxKenko_3_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_3_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_3_K, TextBoxKenko_3_J, LabelKenko_3)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub


    ''' <summary>
    ''' Row 3 handler for the _J box, sharing LabelKenko_3 with the _K box.
    ''' </summary>
    Private Sub TextBoxKenko_3_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_3_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_3_K, TextBoxKenko_3_J, LabelKenko_3)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Row 4 handler for the _K box. The row-4 pair totals into LabelKenko_4.
    ''' </summary>
    Private Sub TextBoxKenko_4_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_4_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_4_K, TextBoxKenko_4_J, LabelKenko_4)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Row 4 handler for the _J box, sharing LabelKenko_4.
    ''' </summary>
    Private Sub TextBoxKenko_4_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_4_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKenko_4_K, TextBoxKenko_4_J, LabelKenko_4)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Row 5 has only a _J box, so there is no partner to combine.
    ''' </summary>
    Private Sub TextBoxKenko_5_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKenko_5_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            ' Nothing is passed for the missing _K box. DisplayWariai's Catch counts it as 0, so
            ' the label equals the _J value.
            DisplayWariai(Nothing, TextBoxKenko_5_J, LabelKenko_5)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Handler for Kousei row 1, _K box. It reformats and totals the row into LabelKousei_1.
    ''' </summary>
    Private Sub TextBoxKousei_1_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKousei_1_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKousei_1_K, TextBoxKousei_1_J, LabelKousei_1)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Handler for Kousei row 1, _J box, sharing LabelKousei_1.
    ''' </summary>
    Private Sub TextBoxKousei_1_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKousei_1_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKousei_1_K, TextBoxKousei_1_J, LabelKousei_1)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Handler for Kousei row 2, _K box, totalling into LabelKousei_2.
    ''' </summary>
    Private Sub TextBoxKousei_2_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKousei_2_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKousei_2_K, TextBoxKousei_2_J, LabelKousei_2)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Handler for Kousei row 2, _J box, sharing LabelKousei_2.
    ''' </summary>
    Private Sub TextBoxKousei_2_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxKousei_2_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxKousei_2_K, TextBoxKousei_2_J, LabelKousei_2)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Handler for Roudou row 1, _K box. This is the only Roudou row with two boxes.
    ''' </summary>
    Private Sub TextBoxRoudou_1_K_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxRoudou_1_K.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxRoudou_1_K, TextBoxRoudou_1_J, LabelRoudou_1)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Handler for Roudou row 1, _J box, sharing LabelRoudou_1.
    ''' </summary>
    Private Sub TextBoxRoudou_1_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxRoudou_1_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            DisplayWariai(TextBoxRoudou_1_K, TextBoxRoudou_1_J, LabelRoudou_1)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Roudou row 2 has only a _J box. Its label just mirrors the reformatted value.
    ''' </summary>
    Private Sub TextBoxRoudou_2_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxRoudou_2_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            ' Nothing stands in for the absent _K box and is counted as 0 by DisplayWariai.
            DisplayWariai(Nothing, TextBoxRoudou_2_J, LabelRoudou_2)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Roudou row 3 works like row 2, with a single _J box.
    ''' </summary>
    Private Sub TextBoxRoudou_3_J_Leave(ByVal sender As System.Object, _
                                Byval e As System.EventArgs) Handles TextBoxRoudou_3_J.Leave
        Dim iTextBox As TextBox = CType(Sender, TextBox)

        Try
            iTextBox.Text = Single.Parse(iTextBox.Text).ToString("#0.000")
            ' The total is the _J value plus 0 from the Nothing argument.
            DisplayWariai(Nothing, TextBoxRoudou_3_J, LabelRoudou_3)
        Catch
        End Try
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' One KeyPress filter serves every rate box in all three groups. The year and month boxes have
    ''' their own stricter filters below.
    ''' </summary>
    Private Sub TextBoxFutan_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles TextBoxKenko_1_K.KeyPress, TextBoxKenko_2_K.KeyPress, TextBoxKenko_3_K.KeyPress, TextBoxKenko_4_K.KeyPress, _
            TextBoxKenko_1_J.KeyPress, TextBoxKenko_2_J.KeyPress, TextBoxKenko_3_J.KeyPress, TextBoxKenko_4_J.KeyPress, TextBoxKenko_5_J.KeyPress, _
            TextBoxKousei_1_K.KeyPress, TextBoxKousei_2_K.KeyPress, _
            TextBoxKousei_1_J.KeyPress, TextBoxKousei_2_J.KeyPress, _
            TextBoxRoudou_1_K.KeyPress, _
            TextBoxRoudou_1_J.KeyPress, TextBoxRoudou_2_J.KeyPress, TextBoxRoudou_3_J.KeyPress
        ' A result of 0 from IsKeyNumericWithDecimal rejects the key. Setting Handled to True
        ' stops the character from reaching the box.
        If IsKeyNumericWithDecimal(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

#End Region

#Region "Edit Mode"
    ''' <summary>
    ''' Records the Kenko edit mode and sets that group's buttons to match. The other two Mode
    ''' routines follow the same rules.
    ''' </summary>
    Private Sub KenkoMode(ByVal Mode As enumMode)
        KenkoEditMode = Mode
        ' In Add mode, Add and Delete are disabled so that a second add or a delete cannot start
        ' over the blank record. Cancel and Save stay enabled.
        Select Case Mode
            Case enumMode.Add
                ButtonKenkoAdd.Enabled = False
                ButtonKenkoDel.Enabled = False
                ButtonKenkoCancel.Enabled = True
                ButtonKenkoSave.Enabled = True
            ' Every other mode enables all four buttons. Cancel and Save are enabled in both
            ' branches.
            Case Else
                ButtonKenkoAdd.Enabled = True
                ButtonKenkoDel.Enabled = True
                ButtonKenkoCancel.Enabled = True
                ButtonKenkoSave.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Kousei version of KenkoMode. It stores KouseiEditMode and toggles the Kousei buttons the
    ''' same way.
    ''' </summary>
    Private Sub KouseiMode(ByVal Mode As enumMode)
        KouseiEditMode = Mode
        Select Case Mode
            Case enumMode.Add
                ButtonKouseiAdd.Enabled = False
                ButtonKouseiDel.Enabled = False
                ButtonKouseiCancel.Enabled = True
                ButtonKouseiSave.Enabled = True
            Case Else
                ButtonKouseiAdd.Enabled = True
                ButtonKouseiDel.Enabled = True
                ButtonKouseiCancel.Enabled = True
                ButtonKouseiSave.Enabled = True
        End Select
    End Sub

    ''' <summary>
    ''' Roudou version. It stores RoudouEditMode and toggles the Roudou buttons the same way.
    ''' </summary>
    Private Sub RoudouMode(ByVal Mode As enumMode)
        RoudouEditMode = Mode
        Select Case Mode
            Case enumMode.Add
                ButtonRoudouAdd.Enabled = False
                ButtonRoudouDel.Enabled = False
                ButtonRoudouCancel.Enabled = True
                ButtonRoudouSave.Enabled = True
            Case Else
                ButtonRoudouAdd.Enabled = True
                ButtonRoudouDel.Enabled = True
                ButtonRoudouCancel.Enabled = True
                ButtonRoudouSave.Enabled = True
        End Select
    End Sub
#End Region

#Region "Add New Record For Editing"
    ''' <summary>
    ''' Switches the Kenko group to a blank record in Add mode. If there are unsaved edits, it first
    ''' asks before discarding them.
    ''' </summary>
    Private Sub ButtonKenkoAdd_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ButtonKenkoAdd.Click
        ' The question is asked only when KenkoIsModified is set. Otherwise the group is cleared
        ' without a prompt.
        If KenkoIsModified Then
            ' Button2 makes No the default answer, so pressing Enter keeps the edits. Answering No
            ' leaves the form and mode untouched.
            If MessageBox.Show(Me, "健康保険のデータは変更されています。" & ControlChars.CrLf & "変更をキャンセルして追加しますか？", Me.Text, _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' -1 marks the group as showing no stored record. It is also the negative value that makes
        ' DisplayKenkoHoken blank the boxes.
        KenkoDispID = -1
        DisplayKenkoHoken(KenkoDispID.Value)
        ' The mode is set after the form is cleared, so Add and Delete are disabled while the
        ' blank entry is shown.
        KenkoMode(enumMode.Add)
        ' Focus goes to the year box first, because entry starts with the year.
        TextBoxKenkoYear.Focus()
        ' The flag is reset last, once the blank form is in place, so the cleared group counts as
        ' unchanged.
        KenkoIsModified = False
    End Sub

    ''' <summary>
    ''' Same sequence as ButtonKenkoAdd_Click, applied to the Kousei fields and buttons.
    ''' </summary>
    Private Sub ButtonKouseiAdd_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ButtonKouseiAdd.Click
        If KouseiIsModified Then
            If MessageBox.Show(Me, "厚生年金のデータは変更されています。" & ControlChars.CrLf & "変更をキャンセルして追加しますか？", Me.Text, _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        KouseiDispID = -1
        DisplayKouseiNenkin(KouseiDispID.Value)
        KouseiMode(enumMode.Add)
        TextBoxKouseiYear.Focus()
        KouseiIsModified = False
    End Sub

    ''' <summary>
    ''' Same sequence again, for the Roudou fields and buttons.
    ''' </summary>
    Private Sub ButtonRoudouAdd_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles ButtonRoudouAdd.Click
        If RoudouIsModified Then
            If MessageBox.Show(Me, "労働保険のデータは変更されています。" & ControlChars.CrLf & "変更をキャンセルして追加しますか？", Me.Text, _
                MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, _
                MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        RoudouDispID = -1
        DisplayRoudouHoken(RoudouDispID.Value)
        RoudouMode(enumMode.Add)
        TextBoxRoudouYear.Focus()
        RoudouIsModified = False
    End Sub

#End Region

#Region "Text Box Enter & Lef"
    ''' <summary>
    ''' One handler sets the focus colour for every rate, year, month, office and code box. The matching lost
    ''' colour is set in each box's own Leave handler.
    ''' </summary>
    Private Sub TextBoxFutan_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles TextBoxKenko_1_K.Enter, TextBoxKenko_2_K.Enter, TextBoxKenko_3_K.Enter, TextBoxKenko_4_K.Enter, _
            TextBoxKenko_1_J.Enter, TextBoxKenko_2_J.Enter, TextBoxKenko_3_J.Enter, TextBoxKenko_4_J.Enter, TextBoxKenko_5_J.Enter, _
            TextBoxKenkoYear.Enter, TextBoxKenkoMonth.Enter, _
            TextBoxKousei_1_K.Enter, TextBoxKousei_2_K.Enter, _
            TextBoxKousei_1_J.Enter, TextBoxKousei_2_J.Enter, _
            TextBoxKouseiYear.Enter, TextBoxKouseiMonth.Enter, _
            TextBoxRoudou_1_K.Enter, _
            TextBoxRoudou_1_J.Enter, TextBoxRoudou_2_J.Enter, TextBoxRoudou_3_J.Enter, _
            TextBoxRoudouYear.Enter, TextBoxRoudouMonth.Enter, _
            TextBoxJigyousyo.Enter, TextBoxJigyouNushiName.Enter, TextBoxPostNo.Enter, TextBoxAddress.Enter, TextBoxTelNo.Enter, _
            TextBoxK_SeiriKigou_1.Enter, TextBoxK_SeiriKigou_2.Enter, TextBoxK_SeiriKigou_3.Enter, TextBoxK_JigyosyoNo.Enter, _
            TextBoxN_SeiriKigou_1.Enter, TextBoxN_SeiriKigou_2.Enter, TextBoxN_SeiriKigou_3.Enter, TextBoxN_JigyosyoNo.Enter, _
            TextBoxKY_JigyosyoNo_1.Enter, TextBoxKY_JigyosyoNo_2.Enter, TextBoxKY_JigyosyoNo_3.Enter, _
            TextBoxR_No_1.Enter, TextBoxR_No_2.Enter, TextBoxR_No_3.Enter, TextBoxR_No_4.Enter, TextBoxR_No_5.Enter
        ModuleControlColor.SetFocusColor(sender)
    End Sub


    ''' <summary>
    ''' Year and month boxes only restore their colour on Leave. Unlike the rate boxes, they are not
    ''' reformatted.
    ''' </summary>
    Private Sub TextBoxKenkoYear_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles TextBoxKenkoYear.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Year boxes use IsKeyNumeric rather than IsKeyNumericWithDecimal. A result of 0 rejects the
    ''' key.
    ''' </summary>
    Private Sub TextBoxKenkoYear_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKenkoYear.KeyPress
        ' A result of 0 rejects the key, and Handled stops the character from being inserted.
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The month box only restores its lost colour when left.
    ''' </summary>
    Private Sub TextBoxKenkoMonth_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles TextBoxKenkoMonth.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxKenkoMonth_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKenkoMonth.KeyPress
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Kousei year box: only its colour is restored on Leave.
    ''' </summary>
    Private Sub TextBoxKouseiYear_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles TextBoxKouseiYear.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxKouseiYear_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKouseiYear.KeyPress
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Kousei month box: only its colour is restored on Leave.
    ''' </summary>
    Private Sub TextBoxKouseiMonth_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles TextBoxKouseiMonth.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxKouseiMonth_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxKouseiMonth.KeyPress
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Roudou year box: only its colour is restored on Leave.
    ''' </summary>
    Private Sub TextBoxRoudouYear_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles TextBoxRoudouYear.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxRoudouYear_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxRoudouYear.KeyPress
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Roudou month box: only its colour is restored on Leave.
    ''' </summary>
    Private Sub TextBoxRoudouMonth_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles TextBoxRoudouMonth.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    Private Sub TextBoxRoudouMonth_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxRoudouMonth.KeyPress
        If IsKeyNumeric(e.KeyChar) = 0 Then
            e.Handled = True
        End If
    End Sub


#End Region

#Region "Check"
    ''' <summary>
    ''' Checks the Kenko office code boxes in order. It stops at the first blank one, shows a
    ''' message, moves focus there and returns False. Only boxes 1 and 2 of the SeiriKigou group and
    ''' the JigyosyoNo box are required; box 3 may stay blank.
    ''' </summary>
    Private Function checkKenkoJigyousyo() As Boolean
        ' Trim makes a box holding only spaces count as blank.
        If TextBoxK_SeiriKigou_1.Text.Trim() = "" Then
            MessageBox.Show(Me, "事業所整理記号番号を入力してください。", _
                            Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxK_SeiriKigou_1.Focus()
            Return False
        End If
        ' Box 2 is reached only when box 1 is filled, so only one message is shown per call.
        If TextBoxK_SeiriKigou_2.Text.Trim() = "" Then
            MessageBox.Show(Me, "事業所整理記号番号を入力してください。", _
                            Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxK_SeiriKigou_2.Focus()
            Return False
        End If
        ' The office number box is checked last, and it has its own message text.
        If TextBoxK_JigyosyoNo.Text.Trim() = "" Then
            MessageBox.Show(Me, "事業所番号を入力してください。", _
                            Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxK_JigyosyoNo.Focus()
            Return False
        End If
        ' Reached only when all three required boxes have non-blank text.
        Return True
    End Function

    ''' <summary>
    ''' Same checks for the Kousei code boxes, in the same order. Box 3 is likewise not required.
    ''' </summary>
    Private Function checkKouseiJigyousyo() As Boolean
        If TextBoxN_SeiriKigou_1.Text.Trim() = "" Then
            MessageBox.Show(Me, "事業所整理記号番号を入力してください。", _
                            Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxN_SeiriKigou_1.Focus()
            Return False
        End If
        If TextBoxN_SeiriKigou_2.Text.Trim() = "" Then
            MessageBox.Show(Me, "事業所整理記号番号を入力してください。", _
                            Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxN_SeiriKigou_2.Focus()
            Return False
        End If
        ' The Kousei office number is checked last. Focus moves to it when it is blank.
        If TextBoxN_JigyosyoNo.Text.Trim() = "" Then
            MessageBox.Show(Me, "事業所番号を入力してください。", _
                            Me.Text, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxN_JigyosyoNo.Focus()
            Return False
        End If
        Return True
    End Function

#End Region
End Class
