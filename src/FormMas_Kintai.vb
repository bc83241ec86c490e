''' <summary>
''' 勤怠項目情報：勤怠①（固定24項目の名称・桁数）、勤怠②（変動勤怠）、任意勤怠（列つき）。
''' 読み書きは ClassKintai が行い、完了で3つの表を入れ替える。
''' </summary>
Public Class FormMas_Kintai

    ''' <summary>R_勤怠② の 変動勤怠1～20、R_勤怠③ の 任意勤怠1～20 の数。</summary>
    Private Const MAX_ITEM As Integer = 20

    Private Kintai As New ClassKintai
    ''' <summary>列を gridKintai3Sub に出している任意勤怠の行。列は行の Tag（stNiniKintaiDetail の ArrayList）に持つ。</summary>
    Private Kintai3Row As DataGridViewRow = Nothing

    ''' <summary>
    ''' Loading fills each grid from the lists in Kintai. Each gridKintai3 row takes its column list
    ''' as Tag before ShowKintai3Sub reads the current row's Tag.
    ''' </summary>
    Private Sub FormMas_Kintai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            For Each grid As DataGridView In New DataGridView() {gridKintai1, gridKintai2, gridKintai3, gridKintai3Sub}
                grid.DefaultCellStyle.SelectionBackColor = ModuleControlColor.CellSelectionBackColor
                grid.DefaultCellStyle.SelectionForeColor = ModuleControlColor.CellSelectionForeColor
                ' Column 0 is coloured by its ReadOnly flag, so a read-only number column looks
                ' disabled and an editable one looks enabled.
                grid.Columns(0).DefaultCellStyle.BackColor = If(grid.Columns(0).ReadOnly, ModuleControlColor.CellDisableColor, ModuleControlColor.CellEnableColor)
            Next

            Kintai.LoadKintai_1()
            For Each kin As ClassKintai.stKintai In Kintai.KoteiKintai
                Dim idx As Integer = gridKintai1.Rows.Add(kin.KintaiNo, kin.KintaiName, kin.KintaiTansyuku, kin.Keta)
                ' LoadKintai_1 が名称を固定する項目は変更させない
                If kin.KintaiNo = ClassKintai.enumKoteiKintaiNo.IkuKyu_Kaigo OrElse kin.KintaiNo = ClassKintai.enumKoteiKintaiNo.IkuKyu_KaigoKokyu Then
                    gridKintai1.Rows(idx).ReadOnly = True
                    gridKintai1.Rows(idx).DefaultCellStyle.BackColor = ModuleControlColor.CellDisableColor
                End If
            Next

            Kintai.LoadKintai_2()
            For Each kin As ClassKintai.stKintai In Kintai.HendouKintai
                gridKintai2.Rows.Add(kin.KintaiNo, kin.KintaiName, kin.KintaiTansyuku)
            Next

            Kintai.LoadKintai_3()
            For Each kin As ClassKintai.stNiniKintai In Kintai.NiniKintai
                Dim idx As Integer = gridKintai3.Rows.Add(kin.KintaiNo, kin.KintaiName, kin.KintaiTansyuku)
                gridKintai3.Rows(idx).Tag = kin.KintaiSub
            Next
            ' With an empty gridKintai3 there is no current row, so Kintai3Row stays Nothing and
            ' SetButtons then disables the two column buttons.
            ShowKintai3Sub()
            SetButtons()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 表示中の任意勤怠の列を行の Tag に戻す。
    ''' </summary>
    Private Sub StoreKintai3Sub()
        ' EndEdit commits a cell still being typed into, so its text is already in Value when the
        ' rows are copied.
        gridKintai3Sub.EndEdit()
        ' A row removed from gridKintai3 has Index -1, so the columns shown for a deleted item are
        ' not written back anywhere.
        If Kintai3Row Is Nothing OrElse Kintai3Row.Index < 0 Then Exit Sub
        Dim list As New ArrayList
        For Each row As DataGridViewRow In gridKintai3Sub.Rows
            Dim kinsub As ClassKintai.stNiniKintaiDetail
            ' No comes from the grid position, so columns are renumbered 1..n on every store. For
            ' example, deleting the 2nd of 3 columns leaves Nos 1 and 2.
            kinsub.No = row.Index + 1
            kinsub.KoumokuName = Convert.ToString(row.Cells(0).Value).Trim
            kinsub.Shiki = Convert.ToString(row.Cells(1).Value).Trim
            ' The check cell is stored as 1 when ticked and 0 otherwise; ShowKintai3Sub turns it
            ' back into a Boolean with KingakuFormat <> 0.
            kinsub.KingakuFormat = If(CBool(row.Cells(2).Value), 1, 0)
            list.Add(kinsub)
        Next
        Kintai3Row.Tag = list
    End Sub

    ''' <summary>
    ''' 選ばれている任意勤怠の列を gridKintai3Sub に出す。
    ''' </summary>
    Private Sub ShowKintai3Sub()
        gridKintai3Sub.Rows.Clear()
        ' Kintai3Row is set even when the row has no Tag, so the next StoreKintai3Sub still writes
        ' that row's columns into its Tag.
        Kintai3Row = gridKintai3.CurrentRow
        ' 追加したばかりの行は Tag を付ける前に選ばれる
        If Kintai3Row Is Nothing OrElse Kintai3Row.Tag Is Nothing Then Exit Sub
        For Each kinsub As ClassKintai.stNiniKintaiDetail In CType(Kintai3Row.Tag, ArrayList)
            gridKintai3Sub.Rows.Add(kinsub.KoumokuName, kinsub.Shiki, kinsub.KingakuFormat <> 0)
        Next
    End Sub

    Private Sub gridKintai3_CurrentCellChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridKintai3.CurrentCellChanged
        ' Moving between cells of the same row leaves the sub grid alone. On a row change, the old
        ' row's columns are stored before Kintai3Row is replaced by ShowKintai3Sub.
        If gridKintai3.CurrentRow Is Kintai3Row Then Exit Sub
        StoreKintai3Sub()
        ShowKintai3Sub()
        SetButtons()
    End Sub

    Private Sub SetButtons()
        ' Items on TabPage1 are the fixed set, so rows can only be added or deleted on the other
        ' tabs.
        ButtonAdd.Enabled = TabControl1.SelectedTab IsNot TabPage1
        ButtonDelete.Enabled = TabControl1.SelectedTab IsNot TabPage1
        ButtonSubAdd.Enabled = Kintai3Row IsNot Nothing
        ButtonSubDelete.Enabled = Kintai3Row IsNot Nothing
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        SetButtons()
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' Every tab except TabPage2 maps to gridKintai3 here; TabPage1 never gets this far because
        ' SetButtons disables the button there.
        Dim grid As DataGridView = If(TabControl1.SelectedTab Is TabPage2, gridKintai2, gridKintai3)
        If grid.Rows.Count >= MAX_ITEM Then
            MessageBox.Show(Me, "項目は" & MAX_ITEM & "件まで登録できます。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim NewNo As Integer = 1
        ' For example, existing numbers 1, 2 and 4 give NewNo 3.
        If grid Is gridKintai2 Then
            ' 項目No は R_勤怠② の 変動勤怠N になるので、空いている番号を使う
            Do While grid.Rows.Cast(Of DataGridViewRow).Any(Function(r) CInt(r.Cells(0).Value) = NewNo)
                NewNo += 1
            Loop
        Else
            ' The new number is the larger of MaxIdKintai_3's value and one more than each shown
            ' number. For example, 5 with rows 1 and 7 gives 8.
            NewNo = Kintai.MaxIdKintai_3()
            For Each row As DataGridViewRow In grid.Rows
                NewNo = Math.Max(NewNo, CInt(row.Cells(0).Value) + 1)
            Next
        End If
        Dim idx As Integer = grid.Rows.Add(NewNo, "", "")
        ' An empty list as Tag lets the OK check and the save treat the new item as having no
        ' columns.
        grid.Rows(idx).Tag = New ArrayList
        grid.CurrentCell = grid.Rows(idx).Cells(1)
        ' BeginEdit(True) opens the name cell with its text selected.
        grid.BeginEdit(True)
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        Dim grid As DataGridView = If(TabControl1.SelectedTab Is TabPage2, gridKintai2, gridKintai3)
        If grid.CurrentRow Is Nothing Then Exit Sub
        If MessageBox.Show(Me, "「" & Convert.ToString(grid.CurrentRow.Cells(1).Value) & "」を削除してもよろしいですか？", Me.Text, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            ' Removing the current gridKintai3 row moves the current cell. The handler then finds
            ' Kintai3Row at Index -1, skips storing it, and shows the new current row.
            grid.Rows.Remove(grid.CurrentRow)
        End If
    End Sub

    Private Sub ButtonSubAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSubAdd.Click
        ' Each 任意勤怠 item holds at most MAX_ITEM columns, the same limit as the item count.
        If gridKintai3Sub.Rows.Count >= MAX_ITEM Then
            MessageBox.Show(Me, "列は" & MAX_ITEM & "列まで登録できます。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim idx As Integer = gridKintai3Sub.Rows.Add("", "", False)
        gridKintai3Sub.CurrentCell = gridKintai3Sub.Rows(idx).Cells(0)
        gridKintai3Sub.BeginEdit(True)
    End Sub

    Private Sub ButtonSubDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSubDelete.Click
        If gridKintai3Sub.CurrentRow IsNot Nothing Then
            gridKintai3Sub.Rows.Remove(gridKintai3Sub.CurrentRow)
        End If
    End Sub

    Private Sub buttonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonClose.Click
        Me.Close()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        gridKintai1.EndEdit()
        gridKintai2.EndEdit()
        gridKintai3.EndEdit()
        ' Stored first so the columns still shown in gridKintai3Sub are in the Tag that the check
        ' and the save below read.
        StoreKintai3Sub()

        ' 入力チェック（未入力の欄を開いて知らせる）
        For Each tab As TabPage In New TabPage() {TabPage1, TabPage2, TabPage3}
            ' Each tab's first control is taken as its grid. TabPage3 also holds gridKintai3Sub,
            ' so its grid is named directly.
            Dim grid As DataGridView = CType(tab.Controls(0), DataGridView)
            If tab Is TabPage3 Then grid = gridKintai3
            For Each row As DataGridViewRow In grid.Rows
                Dim Msg As String = ""
                ' Only the first missing field of the first failing row is reported. The focus
                ' goes to that row's name cell whichever field failed.
                If Convert.ToString(row.Cells(1).Value).Trim = "" Then
                    Msg = "項目名を入力してください。"
                ElseIf Convert.ToString(row.Cells(2).Value).Trim = "" Then
                    Msg = "短縮名を入力してください。"
                ElseIf grid Is gridKintai1 AndAlso Not IsNumeric(row.Cells(3).Value) Then
                    Msg = "桁数を入力してください。"
                ElseIf grid Is gridKintai3 AndAlso CType(row.Tag, ArrayList).Cast(Of ClassKintai.stNiniKintaiDetail).Any(Function(s) s.KoumokuName = "") Then
                    Msg = "列名を入力してください。"
                End If
                If Msg <> "" Then
                    TabControl1.SelectedTab = tab
                    grid.CurrentCell = row.Cells(1)
                    MessageBox.Show(Me, Msg, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
        Next

        ' The lists are rebuilt only after every row passes, so a failed check leaves Kintai as
        ' loaded.
        Kintai.KoteiKintai.Clear()
        For Each row As DataGridViewRow In gridKintai1.Rows
            Kintai.KoteiKintai.Add(New ClassKintai.stKintai(CInt(row.Cells(0).Value), Convert.ToString(row.Cells(1).Value).Trim, Convert.ToString(row.Cells(2).Value).Trim, CInt(row.Cells(3).Value)))
        Next
        Kintai.HendouKintai.Clear()
        For Each row As DataGridViewRow In gridKintai2.Rows
            ' Rows from gridKintai2 have no digit column, so 0 is passed as the digit count.
            Kintai.HendouKintai.Add(New ClassKintai.stKintai(CInt(row.Cells(0).Value), Convert.ToString(row.Cells(1).Value).Trim, Convert.ToString(row.Cells(2).Value).Trim, 0))
        Next
        Kintai.NiniKintai.Clear()
        For Each row As DataGridViewRow In gridKintai3.Rows
            Dim kin As ClassKintai.stNiniKintai
            kin.KintaiNo = CInt(row.Cells(0).Value)
            kin.KintaiName = Convert.ToString(row.Cells(1).Value).Trim
            kin.KintaiTansyuku = Convert.ToString(row.Cells(2).Value).Trim
            kin.KintaiSub = CType(row.Tag, ArrayList)
            ' RetuSu is simply the number of columns in the Tag list.
            kin.RetuSu = kin.KintaiSub.Count
            Kintai.NiniKintai.Add(kin)
        Next

        Me.Cursor = Cursors.WaitCursor
        ' The three delete/save pairs share one transaction. An exception rolls all of them back
        ' and keeps the dialog open with the grids unchanged.
        ClassDatabase.DB.BeginTrans()
        Try
            Kintai.DeleteKintai_1()
            Kintai.SaveKintai_1()
            Kintai.DeleteKintai_2()
            Kintai.SaveKintai_2()
            Kintai.DeleteKintai_3()
            Kintai.SaveKintai_3()
            ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            ClassDatabase.DB.RollbackTrans()
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Me.Cursor = Cursors.Default
        ' OK is set only after the commit, so the caller sees OK only when all three tables were
        ' written.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
