Imports AldaZo.ClassMasterHoken

Partial Public Class FormMas_Jigyosyo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shown is the only place here that sets FormLoaded. The three TextChanged handlers test
    ''' FormLoaded first, so text placed in the boxes before this point leaves every modified flag
    ''' as it was.
    ''' </summary>
    Private Sub FormMas_Jigyosyo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' From here on a typed change marks its tab as modified.
        FormLoaded = True
        TextBoxJigyousyo.Focus()
    End Sub

#Region "Text Box Leave & TextChanged"

    ''' <summary>
    ''' One Leave handler serves every box listed. It only passes the sender to
    ''' ModuleControlColor.SetLostColor, so a new box joins this colour handling only once it is
    ''' added to this Handles list.
    ''' </summary>
    Private Sub TextBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles TextBoxJigyousyo.Leave, TextBoxJigyouNushiName.Leave, TextBoxPostNo.Leave, TextBoxAddress.Leave, TextBoxTelNo.Leave, _
            TextBoxK_SeiriKigou_1.Leave, TextBoxK_SeiriKigou_2.Leave, TextBoxK_SeiriKigou_3.Leave, TextBoxK_JigyosyoNo.Leave, _
            TextBoxN_SeiriKigou_1.Leave, TextBoxN_SeiriKigou_2.Leave, TextBoxN_SeiriKigou_3.Leave, TextBoxN_JigyosyoNo.Leave, _
            TextBoxKY_JigyosyoNo_1.Leave, TextBoxKY_JigyosyoNo_2.Leave, TextBoxKY_JigyosyoNo_3.Leave, _
            TextBoxR_No_1.Leave, TextBoxR_No_2.Leave, TextBoxR_No_3.Leave, TextBoxR_No_4.Leave, TextBoxR_No_5.Leave
        ModuleControlColor.SetLostColor(sender)
    End Sub

    ''' <summary>
    ''' Each of the three TextChanged handlers covers the boxes of one tab and sets only that tab's
    ''' flag. The flag is cleared again only by a save, a delete, a cancel, a confirmed tab switch
    ''' or a history row being shown.
    ''' </summary>
    Private Sub TextBoxKenko_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles TextBoxK_SeiriKigou_1.TextChanged, TextBoxK_SeiriKigou_2.TextChanged, TextBoxK_JigyosyoNo.TextChanged, _
            TextBoxKenkoYear.TextChanged, TextBoxKenkoMonth.TextChanged, _
            TextBoxKenko_1_K.TextChanged, TextBoxKenko_2_K.TextChanged, TextBoxKenko_3_K.TextChanged, TextBoxKenko_4_K.TextChanged, _
            TextBoxKenko_1_J.TextChanged, TextBoxKenko_2_J.TextChanged, TextBoxKenko_3_J.TextChanged, TextBoxKenko_4_J.TextChanged, TextBoxKenko_5_J.TextChanged
        If FormLoaded Then KenkoIsModified = True
    End Sub

    ''' <summary>
    ''' Same rule as the Kenko handler, for the Kousei boxes and KouseiIsModified.
    ''' </summary>
    Private Sub TextBoxKousei_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles TextBoxN_SeiriKigou_1.TextChanged, TextBoxN_SeiriKigou_2.TextChanged, TextBoxN_JigyosyoNo.TextChanged, _
            TextBoxKouseiYear.TextChanged, TextBoxKouseiMonth.TextChanged, _
            TextBoxKousei_1_K.TextChanged, TextBoxKousei_2_K.TextChanged, TextBoxKousei_1_J.TextChanged, TextBoxKousei_2_J.TextChanged
        If FormLoaded Then KouseiIsModified = True
    End Sub

    ''' <summary>
    ''' Same rule again, for the Roudou boxes and KouseiIsModified's counterpart RoudouIsModified.
    ''' </summary>
    Private Sub TextBoxRoudou_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles TextBoxKY_JigyosyoNo_1.TextChanged, TextBoxKY_JigyosyoNo_2.TextChanged, TextBoxKY_JigyosyoNo_3.TextChanged, _
            TextBoxR_No_1.TextChanged, TextBoxR_No_2.TextChanged, TextBoxR_No_3.TextChanged, TextBoxR_No_4.TextChanged, TextBoxR_No_5.TextChanged, _
            TextBoxRoudouYear.TextChanged, TextBoxRoudouMonth.TextChanged, _
            TextBoxRoudou_1_K.TextChanged, TextBoxRoudou_1_J.TextChanged, TextBoxRoudou_2_J.TextChanged, TextBoxRoudou_3_J.TextChanged
        If FormLoaded Then RoudouIsModified = True
    End Sub

#End Region

#Region "TabControl1"

    ''' <summary>
    ''' Only the tab being left can hold unsaved changes, so any modified tab other than the one
    ''' being selected is asked about.
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' The tabs are checked in the fixed order Kenko, Kousei, Roudou. The first answer of No
        ' sets e.Cancel, which keeps the current tab, and the remaining tabs are not asked about.
        ' For example, with Kenko modified and tabKoseiNenkin chosen, e.TabPage is not
        ' tabKenkoHoken, so the question is asked. A Yes clears the flag, but this handler does
        ' not redisplay the record.
        If KenkoIsModified AndAlso e.TabPage IsNot tabKenkoHoken Then
            If ConfirmDiscard("健康保険") = False Then e.Cancel = True : Exit Sub
            KenkoIsModified = False
        End If
        If KouseiIsModified AndAlso e.TabPage IsNot tabKoseiNenkin Then
            If ConfirmDiscard("厚生年金") = False Then e.Cancel = True : Exit Sub
            KouseiIsModified = False
        End If
        If RoudouIsModified AndAlso e.TabPage IsNot tabRoudouHoken Then
            If ConfirmDiscard("労働保険") = False Then e.Cancel = True : Exit Sub
            RoudouIsModified = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True only for Yes. Button2 (No) is the default, so pressing Enter keeps the edits.
    ''' Every discard prompt in this class goes through here.
    ''' </summary>
    Private Function ConfirmDiscard(ByVal Title As String) As Boolean
        Return MessageBox.Show(Me, Title & "のデータは変更されています。" & ControlChars.CrLf & "変更をキャンセルしますか？", Me.Text, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes
    End Function

#End Region

#Region "履歴の選択"

    ''' <summary>
    ''' Column 0 of each history row holds the record ID, and a negative ID stands for the add row.
    ''' If the user refuses to discard, the handler exits with KenkoDispID and the shown fields
    ''' unchanged, even though the grid's current row has already moved.
    ''' </summary>
    Private Sub gridKenkoHoken_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKenkoHoken.SelectionChanged
        ' CurrentRow is Nothing when the grid has no current row, for example while it is empty.
        If gridKenkoHoken.CurrentRow Is Nothing Then Exit Sub
        Dim ID As Integer = CInt(gridKenkoHoken.CurrentRow.Cells(0).Value)
        ' -1 is the "履歴追加" button row.
        If ID < 0 Then ButtonKenkoAdd.PerformClick() : Exit Sub
        ' The ID is stored before DisplayKenkoHoken runs. The flag is cleared only after
        ' DisplayKenkoHoken and KenkoMode, so any TextChanged they raise while filling boxes
        ' cannot leave the tab marked modified.
        If KenkoIsModified AndAlso ConfirmDiscard("健康保険") = False Then Exit Sub
        KenkoDispID = ID
        DisplayKenkoHoken(ID)
        KenkoMode(enumMode.Edit)
        KenkoIsModified = False
    End Sub

    ''' <summary>
    ''' Same flow as the Kenko grid, using the Kousei add button, flag, ID and display.
    ''' </summary>
    Private Sub gridKouseiNenkin_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKouseiNenkin.SelectionChanged
        If gridKouseiNenkin.CurrentRow Is Nothing Then Exit Sub
        Dim ID As Integer = CInt(gridKouseiNenkin.CurrentRow.Cells(0).Value)
        If ID < 0 Then ButtonKouseiAdd.PerformClick() : Exit Sub
        If KouseiIsModified AndAlso ConfirmDiscard("厚生年金") = False Then Exit Sub
        KouseiDispID = ID
        DisplayKouseiNenkin(ID)
        KouseiMode(enumMode.Edit)
        KouseiIsModified = False
    End Sub

    ''' <summary>
    ''' Same flow as the Kenko grid, using the Roudou add button, flag, ID and display.
    ''' </summary>
    Private Sub gridRoudouHoken_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridRoudouHoken.SelectionChanged
        If gridRoudouHoken.CurrentRow Is Nothing Then Exit Sub
        Dim ID As Integer = CInt(gridRoudouHoken.CurrentRow.Cells(0).Value)
        If ID < 0 Then ButtonRoudouAdd.PerformClick() : Exit Sub
        If RoudouIsModified AndAlso ConfirmDiscard("労働保険") = False Then Exit Sub
        RoudouDispID = ID
        DisplayRoudouHoken(ID)
        RoudouMode(enumMode.Edit)
        RoudouIsModified = False
    End Sub

    ''' <summary>
    ''' Selects the history row of ID; SelectionChanged then shows it.
    ''' </summary>
    Private Sub SelectRireki(ByVal Grid As DataGridView, ByVal ID As Integer)
        ' Linear scan on column 0, stopping at the first row with a matching ID. Setting
        ' CurrentCell moves CurrentRow, which is what raises SelectionChanged. If no row has the
        ' ID, the selection does not change.
        For Each Row As DataGridViewRow In Grid.Rows
            If CInt(Row.Cells(0).Value) = ID Then
                Grid.CurrentCell = Row.Cells(2)
                Exit For
            End If
        Next
    End Sub

#End Region

#Region "入力チェック"

    ''' <summary>
    ''' 開始年月を yyyymm にします。年は4桁、月は1～12でなければメッセージを出して False を返します。
    ''' </summary>
    Private Function GetKaitei(ByVal TextBoxYear As TextBox, ByVal TextBoxMonth As TextBox, ByRef yyyymm As Integer) As Boolean
        ' On failure yyyymm is not assigned, so the caller's variable keeps its prior value. Focus
        ' goes to whichever box failed.
        Dim Year, Month As Integer
        ' A year that fails to parse and a year below 1000 get the same message. No upper bound is
        ' applied.
        If Integer.TryParse(TextBoxYear.Text, Year) = False OrElse Year < 1000 Then
            MessageBox.Show(Me, "開始年月を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxYear.Focus()
            Return False
        End If
        ' The month must parse and lie between 1 and 12 inclusive.
        If Integer.TryParse(TextBoxMonth.Text, Month) = False OrElse Month < 1 OrElse Month > 12 Then
            MessageBox.Show(Me, "開始年月を入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxMonth.Focus()
            Return False
        End If
        ' For example, Year 1234 and Month 5 give 123400 + 5 = 123405. Because the month is always
        ' below 100, these values sort in the same order as the year and month they encode.
        yyyymm = Year * 100 + Month
        Return True
    End Function

    ''' <summary>
    ''' 料率（‰）を読み取ります。空欄は 0 とします。
    ''' </summary>
    Private Function GetFutan(ByVal TextBoxFutan As TextBox, ByRef Futan As Single) As Boolean
        ' A blank or whitespace-only box is accepted as 0. Otherwise Single.TryParse, using the
        ' current culture, decides. On a failed parse TryParse has already stored 0 in Futan
        ' before the message is shown.
        If TextBoxFutan.Text.Trim = "" Then Futan = 0 : Return True
        If Single.TryParse(TextBoxFutan.Text, Futan) Then Return True
        MessageBox.Show(Me, "料率を正しく入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        TextBoxFutan.Focus()
        Return False
    End Function

#End Region

#Region "登録・削除・キャンセル"

    ''' <summary>
    ''' Checks run in this order: the Jigyousyo check, the start month, then the nine rates in box
    ''' order. Each GetFutan writes straight into its KenkoHoken, KaigoHoken or JidouKyosyutu
    ''' member. A failure part-way through therefore leaves the earlier rates already stored while
    ''' the remaining ones keep their old values.
    ''' </summary>
    Private Sub ButtonKenkoSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKenkoSave.Click
        If checkKenkoJigyousyo() = False Then Exit Sub
        Dim yyyymm As Integer
        If GetKaitei(TextBoxKenkoYear, TextBoxKenkoMonth, yyyymm) = False Then Exit Sub
        If GetFutan(TextBoxKenko_1_K, KenkoHoken.KyuyoKojin) = False Then Exit Sub
        If GetFutan(TextBoxKenko_1_J, KenkoHoken.KyuyoJigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxKenko_2_K, KenkoHoken.SyoyoKojin) = False Then Exit Sub
        If GetFutan(TextBoxKenko_2_J, KenkoHoken.SyoyoJigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxKenko_3_K, KaigoHoken.KyuyoKojin) = False Then Exit Sub
        If GetFutan(TextBoxKenko_3_J, KaigoHoken.KyuyoJigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxKenko_4_K, KaigoHoken.SyoyoKojin) = False Then Exit Sub
        If GetFutan(TextBoxKenko_4_J, KaigoHoken.SyoyoJigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxKenko_5_J, JidouKyosyutu.Jigyounushi) = False Then Exit Sub
        ' The start month is stored on the record only after every field has passed.
        KenkoHoken.Rireki.yyyymm = yyyymm

        Dim ID As Integer
        ' The insert path is taken in Add mode, or when no valid record is displayed. Otherwise
        ' the displayed record is updated in place. The duplicate start-month check runs only on
        ' the insert path.
        If KenkoEditMode = enumMode.Add OrElse Not KenkoDispID.HasValue OrElse KenkoDispID.Value < 0 Then
            If ClassMasterHoken.CheckKenkoHokenKaitei(yyyymm) Then
                MessageBox.Show(Me, "同じ開始年月の健康保険が登録されています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TextBoxKenkoYear.Focus()
                Exit Sub
            End If
            ' InsertKenkoHoken hands back the new ID ByRef. Mapping a failure to -1 lets a single
            ' test below cover both the insert and the update path.
            If ClassMasterHoken.InsertKenkoHoken(ID) = False Then ID = -1
        Else
            ID = KenkoDispID.Value
            If ClassMasterHoken.UpdateKenkoHoken(ID) = False Then ID = -1
        End If
        ' Because of OrElse, SaveKenkouJigyousyo runs only after the record write succeeded. If it
        ' then fails, the record is already written, but the flag, list and grid are left as they
        ' were.
        If ID < 0 OrElse SaveKenkouJigyousyo() = False Then
            MessageBox.Show(Me, "健康保険の登録に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The flag is cleared before the grid is rebuilt and a row is selected. That way the
        ' SelectionChanged those steps trigger shows the row without a discard prompt.
        KenkoIsModified = False
        ListKenkoHoken = ClassMasterHoken.KenkoHokenList
        RirekiGridKenkoHoken()
        SelectRireki(gridKenkoHoken, ID)
        ' The ID is set and the record displayed directly as well, so the saved record is shown
        ' even if SelectRireki found no matching row. The flag is cleared again afterwards for any
        ' TextChanged raised by the display.
        KenkoDispID = ID
        DisplayKenkoHoken(ID)
        KenkoMode(enumMode.Edit)
        KenkoIsModified = False
    End Sub

    ''' <summary>
    ''' Same save sequence as the Kenko tab, with four rates written into KouseiNenkin.
    ''' </summary>
    Private Sub ButtonKouseiSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKouseiSave.Click
        If checkKouseiJigyousyo() = False Then Exit Sub
        Dim yyyymm As Integer
        If GetKaitei(TextBoxKouseiYear, TextBoxKouseiMonth, yyyymm) = False Then Exit Sub
        If GetFutan(TextBoxKousei_1_K, KouseiNenkin.KyuyoKojin) = False Then Exit Sub
        If GetFutan(TextBoxKousei_1_J, KouseiNenkin.KyuyoJigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxKousei_2_K, KouseiNenkin.SyoyoKojin) = False Then Exit Sub
        If GetFutan(TextBoxKousei_2_J, KouseiNenkin.SyoyoJigyounushi) = False Then Exit Sub
        KouseiNenkin.Rireki.yyyymm = yyyymm

        Dim ID As Integer
        ' Same insert or update choice as the Kenko save, with the duplicate start-month check on
        ' the insert path only.
        If KouseiEditMode = enumMode.Add OrElse Not KouseiDispID.HasValue OrElse KouseiDispID.Value < 0 Then
            If ClassMasterHoken.CheckKouseiNenkinKaitei(yyyymm) Then
                MessageBox.Show(Me, "同じ開始年月の厚生年金が登録されています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TextBoxKouseiYear.Focus()
                Exit Sub
            End If
            If ClassMasterHoken.InsertKouseiNenkin(ID) = False Then ID = -1
        Else
            ID = KouseiDispID.Value
            If ClassMasterHoken.UpdateKouseiNenkin(ID) = False Then ID = -1
        End If
        ' SaveKouseiNenkinJigyousyo runs only if the record write succeeded.
        If ID < 0 OrElse SaveKouseiNenkinJigyousyo() = False Then
            MessageBox.Show(Me, "厚生年金の登録に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        KouseiIsModified = False
        ListKouseiNenkin = ClassMasterHoken.KouseiNenkinList
        RirekiGridKouseiNenkin()
        SelectRireki(gridKouseiNenkin, ID)
        KouseiDispID = ID
        DisplayKouseiNenkin(ID)
        KouseiMode(enumMode.Edit)
        KouseiIsModified = False
    End Sub

    ''' <summary>
    ''' Reads only the start month and four rates, spread over KoyouHoken, Rousai and IppanKyosyutu.
    ''' Success here depends only on the Roudou record write and SaveRoudouHokenJigyousyo.
    ''' </summary>
    Private Sub ButtonRoudouSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRoudouSave.Click
        Dim yyyymm As Integer
        If GetKaitei(TextBoxRoudouYear, TextBoxRoudouMonth, yyyymm) = False Then Exit Sub
        If GetFutan(TextBoxRoudou_1_K, KoyouHoken.Kojin) = False Then Exit Sub
        If GetFutan(TextBoxRoudou_1_J, KoyouHoken.Jigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxRoudou_2_J, Rousai.Jigyounushi) = False Then Exit Sub
        If GetFutan(TextBoxRoudou_3_J, IppanKyosyutu.Jigyounushi) = False Then Exit Sub
        ' The start month goes on KoyouHoken.Rireki, and only after every rate has parsed.
        KoyouHoken.Rireki.yyyymm = yyyymm

        Dim ID As Integer
        ' Same insert or update choice as the Kenko save.
        If RoudouEditMode = enumMode.Add OrElse Not RoudouDispID.HasValue OrElse RoudouDispID.Value < 0 Then
            If ClassMasterHoken.CheckRoudouHokenKaitei(yyyymm) Then
                MessageBox.Show(Me, "同じ開始年月の労働保険が登録されています。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TextBoxRoudouYear.Focus()
                Exit Sub
            End If
            If ClassMasterHoken.InsertRoudouHoken(ID) = False Then ID = -1
        Else
            ID = RoudouDispID.Value
            If ClassMasterHoken.UpdateRoudouHoken(ID) = False Then ID = -1
        End If
        If ID < 0 OrElse SaveRoudouHokenJigyousyo() = False Then
            MessageBox.Show(Me, "労働保険の登録に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' Same refresh order as the Kenko save: clear the flag, reload the list, rebuild the grid,
        ' select the row, then show the record explicitly.
        RoudouIsModified = False
        ListRoudouHoken = ClassMasterHoken.RoudouHokenList
        RirekiGridRoudouHoken()
        SelectRireki(gridRoudouHoken, ID)
        RoudouDispID = ID
        DisplayRoudouHoken(ID)
        RoudouMode(enumMode.Edit)
        RoudouIsModified = False
    End Sub

    ''' <summary>
    ''' Only a displayed record with a non-negative ID can be deleted. The flag and KenkoDispID are
    ''' cleared only after DeleteKenkoHoken succeeds. On failure the record stays displayed.
    ''' </summary>
    Private Sub ButtonKenkoDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKenkoDel.Click
        If Not KenkoDispID.HasValue OrElse KenkoDispID.Value < 0 Then Exit Sub
        If ConfirmDelete("健康保険") = False Then Exit Sub
        If ClassMasterHoken.DeleteKenkoHoken(KenkoDispID.Value) = False Then
            MessageBox.Show(Me, "健康保険の削除に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        KenkoIsModified = False
        KenkoDispID = Nothing
        ListKenkoHoken = ClassMasterHoken.KenkoHokenList
        RirekiGridKenkoHoken()
        ' The first remaining row is shown by SelectionChanged; with none left a new entry starts.
        If gridKenkoHoken.Rows.Count = 0 Then ButtonKenkoAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Same delete flow as the Kenko tab, for Kousei records.
    ''' </summary>
    Private Sub ButtonKouseiDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKouseiDel.Click
        If Not KouseiDispID.HasValue OrElse KouseiDispID.Value < 0 Then Exit Sub
        If ConfirmDelete("厚生年金") = False Then Exit Sub
        If ClassMasterHoken.DeleteKouseiNenkin(KouseiDispID.Value) = False Then
            MessageBox.Show(Me, "厚生年金の削除に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        KouseiIsModified = False
        KouseiDispID = Nothing
        ListKouseiNenkin = ClassMasterHoken.KouseiNenkinList
        RirekiGridKouseiNenkin()
        If gridKouseiNenkin.Rows.Count = 0 Then ButtonKouseiAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Same delete flow as the Kenko tab, for Roudou records.
    ''' </summary>
    Private Sub ButtonRoudouDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRoudouDel.Click
        If Not RoudouDispID.HasValue OrElse RoudouDispID.Value < 0 Then Exit Sub
        If ConfirmDelete("労働保険") = False Then Exit Sub
        If ClassMasterHoken.DeleteRoudouHoken(RoudouDispID.Value) = False Then
            MessageBox.Show(Me, "労働保険の削除に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        RoudouIsModified = False
        RoudouDispID = Nothing
        ListRoudouHoken = ClassMasterHoken.RoudouHokenList
        RirekiGridRoudouHoken()
        If gridRoudouHoken.Rows.Count = 0 Then ButtonRoudouAdd.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns True only for Yes, with No as the default button.
    ''' </summary>
    Private Function ConfirmDelete(ByVal Title As String) As Boolean
        Return MessageBox.Show(Me, "表示中の" & Title & "の履歴を削除しますか？", Me.Text, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes
    End Function

    ''' <summary>
    ''' Three outcomes. A displayed record with a valid ID is shown again in Edit mode. With no such
    ''' record but rows in the grid, the flag is cleared before the grid is rebuilt, so
    ''' SelectionChanged shows a row without prompting. With an empty grid, DisplayKenkoHoken(-1) is
    ''' called. The flag is cleared last in every case.
    ''' </summary>
    Private Sub ButtonKenkoCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKenkoCancel.Click
        If KenkoIsModified AndAlso ConfirmDiscard("健康保険") = False Then Exit Sub
        If KenkoDispID.HasValue AndAlso KenkoDispID.Value >= 0 Then
            DisplayKenkoHoken(KenkoDispID.Value)
            KenkoMode(enumMode.Edit)
        ElseIf gridKenkoHoken.Rows.Count > 0 Then
            KenkoIsModified = False
            RirekiGridKenkoHoken()
        Else
            DisplayKenkoHoken(-1)
        End If
        KenkoIsModified = False
    End Sub

    ''' <summary>
    ''' Same three outcomes as the Kenko cancel, for the Kousei tab.
    ''' </summary>
    Private Sub ButtonKouseiCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonKouseiCancel.Click
        If KouseiIsModified AndAlso ConfirmDiscard("厚生年金") = False Then Exit Sub
        If KouseiDispID.HasValue AndAlso KouseiDispID.Value >= 0 Then
            DisplayKouseiNenkin(KouseiDispID.Value)
            KouseiMode(enumMode.Edit)
        ElseIf gridKouseiNenkin.Rows.Count > 0 Then
            KouseiIsModified = False
            RirekiGridKouseiNenkin()
        Else
            DisplayKouseiNenkin(-1)
        End If
        KouseiIsModified = False
    End Sub

    ''' <summary>
    ''' Same three outcomes as the Kenko cancel, for the Roudou tab.
    ''' </summary>
    Private Sub ButtonRoudouCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRoudouCancel.Click
        If RoudouIsModified AndAlso ConfirmDiscard("労働保険") = False Then Exit Sub
        If RoudouDispID.HasValue AndAlso RoudouDispID.Value >= 0 Then
            DisplayRoudouHoken(RoudouDispID.Value)
            RoudouMode(enumMode.Edit)
        ElseIf gridRoudouHoken.Rows.Count > 0 Then
            RoudouIsModified = False
            RirekiGridRoudouHoken()
        Else
            DisplayRoudouHoken(-1)
        End If
        RoudouIsModified = False
    End Sub

#End Region

End Class
