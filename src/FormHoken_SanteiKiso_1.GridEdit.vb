Imports AldaZo.ModuleComboListBox
Imports System.Text
Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each editable column has its own label in testString and saves its value through
    ''' SaveSanteiData, keyed on employee number, column and row. Some branches also write into
    ''' other cells of the row. Assigning a cell's Value raises this handler again, so one edit can
    ''' cascade. Editing an amount column writes columns 18 and 19. Column 19 then writes 28, 30, 31
    ''' and 33, and each of those is saved by its own branch.
    ''' </summary>
    Private Sub gridSantei_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellValueChanged
        Dim gv As DataGridView = DirectCast(sender, DataGridView)
        ' Only the label differs between most branches; it is the name the save routines receive
        ' for the column being stored.
        Dim testString As String = ""   ''項目名を入れる.
        Dim SetVal As Integer = 0
        Dim i As Integer = 0
        Dim santeiData As String = ""

        ' CellValueChanged also fires while the grid is filled during load. Without this guard
        ' every loaded cell would be saved back and SanteiCount would drift.
        If FormLoadEnd = False Then Exit Sub 'フォームロード中は処理を行わない

        ' Column 2 holds the employee number that every save is keyed on. CInt throws if that cell
        ' is empty or not numeric.
        Dim syainNo As Integer = CInt(gv.Item(2, e.RowIndex).Value)

        ' Columns with no Case here are not saved: 1–4, 6–8, 22, 25, 29, 32, 35 and those from 37
        ' on. Columns 37 and 38 are still read below as lookup inputs.
        Select Case e.ColumnIndex
            Case 5
                santeiData = gv(e.ColumnIndex, e.RowIndex).Value.ToString.Trim
                ' An emptied cell is not saved, so the stored value stays as it was.
                If santeiData = "" Then
                Else
                    ' The trimmed text is passed as a string, not converted to a number, so the
                    ' value is stored exactly as typed apart from surrounding spaces.
                    SaveSeiriNo(syainNo, santeiData)
                End If

            ' Column 0 is the only branch that refreshes the head-count label after saving.
            Case 0
                ' Non-numeric input counts as 0. SanteiCount is counted again from the saved rows.
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "改定"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '人数の表示の更新
                SanteiCount = GetTaisyouNinzu()
                ' For example, if GetTaisyouNinzu returns 5, the label reads "合計 5名".
                LabelSanteiCount.Text = "合計 " + SanteiCount.ToString + "名"

            ' Columns 9, 12 and 15 store the month fields only and trigger no recalculation.
            ' CellValidating has already rejected values above 31 before this handler runs.
            Case 9
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届月_1"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            ' Each of the amount columns 10, 11, 13, 14, 16 and 17 saves first and then recomputes
            ' the row total with SoukeiCalc. The total is computed only after the new value is in
            ' the grid.
            Case 10
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届額_1"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '計算を行う
                i = SoukeiCalc(gridSantei, e.RowIndex)
                ' Writing column 18 re-enters this handler at Case 18, which saves it as the
                ' total. The next assignment puts the floor of one third into column 19, for
                ' example 1000 → 333.33 → 333. That assignment re-enters at Case 19 and recomputes
                ' the grades.
                gv.Item(18, e.RowIndex).Value = i
                '３月計算
                gv.Item(19, e.RowIndex).Value = CInt(ModuleRound.RoundDown(CDbl(i / 3), 0))

            ' This branch is identical to column 10 except for the label, and it triggers the same
            ' total and average update.
            Case 11

                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届現物_1"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '計算を行う
                i = SoukeiCalc(gridSantei, e.RowIndex)
                gv.Item(18, e.RowIndex).Value = i
                '３月計算
                gv.Item(19, e.RowIndex).Value = CInt(ModuleRound.RoundDown(CDbl(i / 3), 0))

            ' Columns 12–14 form the second month/amount set and 15–17 the third. Each set saves
            ' the same way as 9–11.
            Case 12
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届月_2"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            Case 13
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届額_2"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '計算を行う
                i = SoukeiCalc(gridSantei, e.RowIndex)
                gv.Item(18, e.RowIndex).Value = i
                '３月計算
                gv.Item(19, e.RowIndex).Value = CInt(ModuleRound.RoundDown(CDbl(i / 3), 0))

            ' This branch follows the same save-then-recompute steps as the other amount columns;
            ' only the label changes.
            Case 14

                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届現物_2"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '計算を行う
                i = SoukeiCalc(gridSantei, e.RowIndex)
                gv.Item(18, e.RowIndex).Value = i
                '３月計算
                gv.Item(19, e.RowIndex).Value = CInt(ModuleRound.RoundDown(CDbl(i / 3), 0))

            ' Like columns 9 and 12, this branch only saves; no dependent cells change.
            Case 15
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届月_3"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            Case 16

                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届額_3"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '計算を行う
                i = SoukeiCalc(gridSantei, e.RowIndex)
                gv.Item(18, e.RowIndex).Value = i
                '３月計算
                gv.Item(19, e.RowIndex).Value = CInt(ModuleRound.RoundDown(CDbl(i / 3), 0))

            Case 17

                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "変更届現物_3"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                '計算を行う
                i = SoukeiCalc(gridSantei, e.RowIndex)
                gv.Item(18, e.RowIndex).Value = i
                '３月計算
                gv.Item(19, e.RowIndex).Value = CInt(ModuleRound.RoundDown(CDbl(i / 3), 0))

            ' This branch is usually reached through the assignment in the amount branches. A
            ' direct edit here is also saved, but column 19 is not recalculated from it.
            Case 18
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "総計"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            ' The branch is reached either by direct entry or by the write from the amount
            ' branches. Either way it saves the average and then rederives both grades for the
            ' row.
            Case 19
                '3月平均
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "３月平均"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                Dim iHeikinNew As Integer = 0
                ' The chosen base is the three-month average unless column 20 holds a positive
                ' value. For example, an average of 300000 with a corrected value of 310000 uses
                ' 310000; with the corrected value at 0 it uses 300000.
                iHeikinNew = SetVal
                '修正平均が入力されている場合は修正平均を使用
                Dim iSyuseiHeikin As Integer = If(IsNumeric(gv(20, e.RowIndex).Value), CInt(gv(20, e.RowIndex).Value), 0)
                If iSyuseiHeikin > 0 Then
                    iHeikinNew = iSyuseiHeikin
                End If

                '計算を行う
                Dim syakaiHoken As New ClassSyakaiHoken
                ' The values in columns 37 and 38 become the first two arguments of the lookup; a
                ' non-numeric cell there becomes 0.
                Dim k As Integer = If(IsNumeric(gv(37, e.RowIndex).Value), CInt(gv(37, e.RowIndex).Value), 0)
                Dim l As Integer = If(IsNumeric(gv(38, e.RowIndex).Value), CInt(gv(38, e.RowIndex).Value), 0)
                ' This branch looks up the grade with SanteiMonth. The column 28 and 31 branches
                ' look it up with TekiyouMonth instead.
                Dim gh As ClassSyakaiHoken.stHousyuGetugaku = syakaiHoken.GetHousyuGetugaku(k, l, iHeikinNew, SanteiMonth)
                '表示
                '報酬月額
                gv.Item(28, e.RowIndex).Value = gh.KenpoGetugaku / 1000  '表示は千単位
                ' The writes to columns 28 and 31 re-enter this handler. Those branches convert
                ' the thousands back to yen, save them and look the grade up again before writing
                ' columns 30 and 33, which in turn are saved.
                gv.Item(30, e.RowIndex).Value = gh.KenpoToukyu
                gv.Item(31, e.RowIndex).Value = gh.NenkinGetugaku / 1000
                gv.Item(33, e.RowIndex).Value = gh.NenkinToukyu

            ' This branch is the counterpart of column 19 with the roles swapped: the entered
            ' corrected average wins, and column 19 is the fallback.
            Case 20
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "修正平均"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)
                Dim iHeikinNew As Integer = 0
                iHeikinNew = SetVal
                ' The three-month average is read from column 19 only when this branch needs the
                ' fallback.
                Dim heikin As Integer = If(IsNumeric(gv(19, e.RowIndex).Value), CInt(gv(19, e.RowIndex).Value), 0)
                ' 0 means no corrected average was entered, so the three-month average is used.
                ' With both at 0, the lookup runs on 0.
                If iHeikinNew = 0 Then
                    '修正平均が未入力の場合は３月平均を使用
                    iHeikinNew = heikin
                End If

                '計算を行う
                Dim syakaiHoken As New ClassSyakaiHoken
                Dim k As Integer = If(IsNumeric(gv(37, e.RowIndex).Value), CInt(gv(37, e.RowIndex).Value), 0)
                Dim l As Integer = If(IsNumeric(gv(38, e.RowIndex).Value), CInt(gv(38, e.RowIndex).Value), 0)
                ' The lookup uses a new ClassSyakaiHoken instance, as in the column 19 branch. The
                ' remaining branches call Syaho instead.
                Dim gh As ClassSyakaiHoken.stHousyuGetugaku = syakaiHoken.GetHousyuGetugaku(k, l, iHeikinNew, SanteiMonth)
                '表示
                '報酬月額
                gv.Item(28, e.RowIndex).Value = gh.KenpoGetugaku / 1000  '表示は千単位
                gv.Item(30, e.RowIndex).Value = gh.KenpoToukyu
                gv.Item(31, e.RowIndex).Value = gh.NenkinGetugaku / 1000
                gv.Item(33, e.RowIndex).Value = gh.NenkinToukyu

            ' Only the health-insurance grade (KenpoToukyu) is taken from the lookup result, and
            ' it is written to column 23.
            Case 21
                '従前報酬月額（健保）
                Dim k As Integer = If(IsNumeric(gv(37, e.RowIndex).Value), CInt(gv(37, e.RowIndex).Value), 0)
                Dim l As Integer = If(IsNumeric(gv(38, e.RowIndex).Value), CInt(gv(38, e.RowIndex).Value), 0)
                ' The cell holds thousands and is multiplied back to yen, so 280 becomes 280,000.
                ' The value saved is in yen, not the displayed figure.
                Dim m As Integer = CInt(If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0) * HOUSYU_GETUGAKU)  '報酬月額は千円単位
                Dim sh As Integer = Syaho.GetHousyuGetugaku(k, l, m, TekiyouMonth).KenpoToukyu
                testString = "従前報酬月額（健保）"
                ' The yen amount m is saved, not SetVal. The write to column 23 that follows
                ' re-enters this handler and saves that grade too.
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, m)
                '等級の再計算と表示

                gv(23, e.RowIndex).Value = sh

            ' This branch is reached by a direct edit or by the assignment from the column 21
            ' branch.
            Case 23
                '従前等級（健保）
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "従前等級（健保）"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            ' This branch mirrors column 21 for the pension side: it takes NenkinToukyu and writes
            ' it to column 26.
            Case 24
                Dim k As Integer = If(IsNumeric(gv(37, e.RowIndex).Value), CInt(gv(37, e.RowIndex).Value), 0)
                Dim l As Integer = If(IsNumeric(gv(38, e.RowIndex).Value), CInt(gv(38, e.RowIndex).Value), 0)
                Dim m As Integer = CInt(If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0) * HOUSYU_GETUGAKU)  '報酬月額は千円単位
                Dim sh As Integer = Syaho.GetHousyuGetugaku(k, l, m, TekiyouMonth).NenkinToukyu
                testString = "従前報酬月額（厚年）"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, m)
                '等級の再計算と表示

                gv(26, e.RowIndex).Value = sh

            ' The pension grade is saved as entered; nothing else in the row is recalculated.
            Case 26
                '従前等級（厚年）
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "従前等級（厚年）"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            ' The year-month is stored as an integer, and non-numeric input is saved as 0.
            Case 27
                '従前改定年月
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "従前改定年月"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            Case 28
                '決定（健保）報酬月額
                Dim k As Integer = If(IsNumeric(gv(37, e.RowIndex).Value), CInt(gv(37, e.RowIndex).Value), 0)
                Dim l As Integer = If(IsNumeric(gv(38, e.RowIndex).Value), CInt(gv(38, e.RowIndex).Value), 0)
                ' The cell may hold the Double written by the column 19 or 20 branch. CInt rounds
                ' it before the multiplication back to yen.
                Dim m As Integer = CInt(If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0) * HOUSYU_GETUGAKU)  '報酬月額は千円単位
                Dim sh As Integer = Syaho.GetHousyuGetugaku(k, l, m, TekiyouMonth).KenpoToukyu
                testString = "決定報酬月額（健保）"
                ' After saving the yen amount, the grade is written to column 30, whose branch
                ' saves it.
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, m)
                '等級の再計算と表示

                gv(30, e.RowIndex).Value = sh

            Case 30
                '決定（健保）等級
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "決定等級（健保）"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            ' This branch is the pension counterpart of column 28; its grade goes to column 33.
            Case 31
                Dim k As Integer = If(IsNumeric(gv(37, e.RowIndex).Value), CInt(gv(37, e.RowIndex).Value), 0)
                Dim l As Integer = If(IsNumeric(gv(38, e.RowIndex).Value), CInt(gv(38, e.RowIndex).Value), 0)
                Dim m As Integer = CInt(If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0) * HOUSYU_GETUGAKU)  '報酬月額は千円単位
                Dim sh As Integer = Syaho.GetHousyuGetugaku(k, l, m, TekiyouMonth).NenkinToukyu
                testString = "決定報酬月額（厚年）"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, m)
                '等級の再計算と表示

                gv(33, e.RowIndex).Value = sh

            Case 33
                '決定（厚年）等級
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "決定等級（厚年）"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)


            ' This branch only saves the value; it does not change TekiyouMonth, which the grade
            ' lookups above use.
            Case 34
                SetVal = If(IsNumeric(gv(e.ColumnIndex, e.RowIndex).Value), CInt(gv(e.ColumnIndex, e.RowIndex).Value), 0)
                testString = "適用年月"
                SaveSanteiData(syainNo, e.ColumnIndex, e.RowIndex, testString, SetVal)

            ' Unlike column 5, an empty or cleared note is still saved as an empty string. It goes
            ' through SaveSanteiBikou rather than SaveSanteiData.
            Case 36
                ' 備考
                Dim bikou As String = ""
                If gv(e.ColumnIndex, e.RowIndex).Value IsNot Nothing Then
                    bikou = gv(e.ColumnIndex, e.RowIndex).Value.ToString.Trim
                End If
                testString = "備考"
                SaveSanteiBikou(syainNo, testString, bikou)
        End Select
    End Sub

    ''' <summary>
    ''' The steps run in order: pick an output type and folder in the dialog, confirm any overwrite,
    ''' query the rows, build the data with ClassSyakaiHokenCsv, then write the file and report the
    ''' record count.
    ''' </summary>
    Private Sub ButtonCsv_Click(sender As Object, e As System.EventArgs) Handles ButtonCsv.Click
        Const DATAKBN As Integer = 1        '今回対象ファイルの書式データ区分　１：算定基礎、　11：適用

        'CSV出力対象選択画面
        Using frm As New FormHoken_SanteiKiso_CsvSelect(FormHoken_SanteiKiso_CsvSelect.enumSyahoType.Kyuyo)
            ' The Using block disposes the dialog on every exit, including the early Exit Sub
            ' paths below.
            Dim dlgret As DialogResult = frm.ShowDialog(Me)
            ' Lets the form repaint after the dialog closes, before the export runs.
            Application.DoEvents()

            If dlgret = Windows.Forms.DialogResult.OK Then
                'フォームコントロールに設定されている項目を取得
                Dim cmb As ComboBox = frm.ComboBoxType
                Dim folderName As String = frm.TextBoxFolder.Text    '格納フォルダ
                Dim fileName As String = ""

                ' Index 0 writes a .csv file and index 1 a .txt file. Any other index leaves
                ' fileName empty, and the write below then fails into the error message.
                If cmb.SelectedIndex = 0 Then
                    '更新データ時
                    fileName = folderName + "\" + "SHFD0006.csv"
                    If System.IO.File.Exists(fileName) Then
                        'すでにファイルが存在した場合は確認をする
                        If MessageBox.Show(Me, "すでにファイルが存在します。" + vbCrLf + " 上書きしてもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            gridSantei.Focus()
                            Exit Sub
                        End If
                    End If
                ElseIf cmb.SelectedIndex = 1 Then
                    fileName = folderName + "\" + "SHFD0006.txt"
                    If System.IO.File.Exists(fileName) Then
                        'すでにファイルが存在した場合は確認をする
                        If MessageBox.Show(Me, "すでにファイルが存在します。" + vbCrLf + " 上書きしてもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                            gridSantei.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                'データの設定されているレコードセットを作成
                Dim sb As New StringBuilder
                ' CreateSanteiSQL fills sb with the query text used to open the recordset.
                CreateSanteiSQL(sb, False)
                Dim adSanteiKiso As New ADODB.Recordset
                ' The recordset is read once, forward-only and read-only. The Finally below closes
                ' it even when the export throws.
                adSanteiKiso.Open(sb.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                Try
                    Dim sc As New ClassSyakaiHokenCsv
                    ' A return of 0 means the data was built. Any other value shows the failure
                    ' message and writes nothing.
                    If sc.CreateSanteiKisoData(adSanteiKiso, SanteiMonth, DATAKBN, False) = 0 Then
                        Try
                            ' The filing file must be Shift_JIS. WriteAllText replaces an existing
                            ' file, and the user has already agreed to that above.
                            System.IO.File.WriteAllText(fileName, sc.CsvRecordNenkin.ToString, System.Text.Encoding.GetEncoding("Shift_JIS"))
                            ' The shown count comes from CsvRecordCount; for example, 12 records
                            ' give "12件作成しました。".
                            MessageBox.Show(Me, sc.CsvRecordCount.ToString + "件作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            ' A failure while writing the file shows the exception message under
                            ' the same heading as a build failure.
                            MessageBox.Show(Me, "算定基礎データの作成に失敗しました。" + vbCrLf + ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        MessageBox.Show(Me, "算定基礎データの作成に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                Finally
                    adSanteiKiso.Close()
                End Try
            End If ' If dlgret = Windows.Forms.DialogResult.OK Then
        End Using
        ' Focus returns to the grid on every path except the early exits, which set it themselves.
        gridSantei.Focus()

    End Sub

    ''**********************************************************************
    ''*　処理名　：コンボチェック
    ''*
    ''*　機能　　：コンボボックスをチェックする
    ''*
    ''*　返り値　：True:成功 
    ''**********************************************************************
    Private Function checkComboBox() As Boolean
        '所属
        If ComboBoxSyozoku.SelectedIndex < 0 Then
            ' The checks run in order (所属, 配属, 職種) and return at the first combo whose
            ' SelectedIndex is −1, meaning nothing is selected.
            Return False
        End If
        '配属
        If ComboBoxHaizoku.SelectedIndex < 0 Then
            Return False
        End If

        '職種
        If ComboBoxKinmuSyubetu.SelectedIndex < 0 Then
            Return False
        End If

        ' This is reached only when all three combos have a selection, so the caller may index
        ' their Items directly.
        Return True
    End Function

    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged

        ' SelectedIndexChanged can fire while a combo has no selection. This check stops the grid
        ' from being reloaded until all three selections exist.
        If checkComboBox() = False Then
            Exit Sub
        End If

        '項目設定
        Dim cls As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
        ' The selected ComboItem objects are passed on, not their indexes.
        Dim cls2 As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
        Dim cls3 As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ComboItem)
        SetGridSanteiKiso( _
                    cls, _
                    cls2, _
                    cls3, "")

    End Sub

    ''' <summary>
    ''' The check runs before the value is committed, so a cancel here means CellValueChanged never
    ''' sees the rejected value.
    ''' </summary>
    Private Sub gridSantei_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridSantei.CellValidating
        'セル値検証
        Dim dgv As DataGridView = DirectCast(sender, DataGridView)

        'クローズボタンがクリックされた場合
        If MyBase.ActiveControl Is ButtonClose Then
            ' Skipping validation while the Close button is active lets the form close even if the
            ' current cell holds an out-of-range month.
            Exit Sub
        End If

        Select Case e.ColumnIndex
            Case 9, 12, 15
                ' Only values above 31 are rejected, and focus stays in the cell. Non-numeric
                ' input passes here and is saved as 0 in CellValueChanged.
                Dim iValue As Integer = If(IsNumeric(e.FormattedValue), CInt(e.FormattedValue), 0)
                ' For example, 32 is rejected while 31, 0 and negative numbers pass.
                If 31 < (iValue) Then
                    e.Cancel = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The steps run in order: processing-month check, count of checked rows, user confirmation,
    ''' then SetSyahoKakutei. Each earlier step can stop the confirm.
    ''' </summary>
    Private Sub ButtonSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSet.Click
        ''確定ボタンがクリックされた時
        '計算処理月が１０月より前の時は確定できない
        '計算処理月が１０月以降の時は確定できる
        If ClassApplication.SyoriMonth < 10 Then
            ' Processing months 1 to 9 are blocked; 10, 11 and 12 are allowed.
            MessageBox.Show(Me, "給与計算システムの処理月が１０月以降の場合に確定できます。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            gridSantei.Focus()
            Exit Sub
        End If

        'チェックされている確定者数の取得
        Dim cnt As Integer = GetKakuteiCount()
        ' With no rows checked there is nothing to confirm, so SetSyahoKakutei is never called
        ' with an empty selection.
        If cnt = 0 Then
            ' Unlike the month check above, this path returns without moving focus back to the
            ' grid.
            MessageBox.Show(Me, "確定する職員がありません。確定のチェックを行ってください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The count is shown in full-width digits, so 12 appears as "１２".
        If MessageBox.Show(Me, "算定基礎データを確定（更新）します。よろしいですか？" + vbCrLf + vbCrLf + "確定人数は" + StrConv(cnt.ToString, VbStrConv.Wide, 0) + "人です。", Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
            Exit Sub
        End If
        ' Runs only after the user answers Yes.
        SetSyahoKakutei()
        ' Focus goes back to the grid once the confirm has run.
        gridSantei.Focus()
    End Sub

End Class
