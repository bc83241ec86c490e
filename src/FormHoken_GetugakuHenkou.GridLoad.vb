' Loads the grid of monthly-change notifications and its two filter combo boxes through ADODB. The
' SQL is built in StringBuilders and read with forward-only, read-only recordsets. SetComboSyozoku
' and SetComboHaizoku each put an "all" item with Data -1 first, then the master rows.
' SetGridGetugakuHenkou takes the selected items and adds no filter for a Data of -1. The grid
' query and the count query read shared form state: SanteiMonth picks the processing month and
' taisyokuDate the retirement cut-off, so both must be set before either query runs. Each
' recordset is closed in a Finally block.
Imports ADODB

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

    ' 算定処理年月

    ' 算定人数

    ' 職員の退職年月日

    ' 社保の配列

    Private Sub SetGridGetugakuHenkou(ByRef Bumon As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, ByVal Kinmu As ModuleComboListBox.ComboItem)

        ' マウスカーソルをビジー状態にする
        Me.Cursor = Cursors.WaitCursor
        ' Painting of the grid is suspended here and resumed in the outer Finally, so a failed
        ' load still leaves the grid redrawable and the cursor reset.
        SetRedraw(gridSantei.Handle, 0)

        ' 変数宣言
        Dim rs As ADODB.Recordset
        Dim sql As System.Text.StringBuilder
        ' Holds extra WHERE clauses. Each entry is later appended with a leading AND, so an empty
        ' list leaves the base query unchanged.
        Dim aryDisplayCondition As New ArrayList
        ' onHand holds one month's cash amount plus in-kind amount, and sumMonth adds up the three
        ' months.
        Dim onHand As Integer
        Dim sumMonth As Integer
        Dim Row As DataGridViewRow

        ' データグリッドの表示条件をセット
        If Bumon.Data >= 0 Then
            ' A Data of -1 marks the "all" item, so only a real selection adds a filter. The name
            ' is put into the SQL text with single quotes doubled, so A'B becomes 'A''B' and the
            ' quote cannot end the literal.
            aryDisplayCondition.Add("LINK_職員マスター.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            aryDisplayCondition.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If
        If Kinmu.Data >= 0 Then
            ' The work-type Data is numeric and concatenated without quotes, so it compares
            ' against the column as a number.
            aryDisplayCondition.Add("LINK_職員マスター.勤務種別 = " & Kinmu.Data)
        End If

        ' This Try has no Catch. An exception reaches the caller and skips the head-count update
        ' at the end, but the Finally still restores redraw and the cursor.
        Try

            ' 決定データの算定人数を取得
            SetGetugakuHenkou()

            ' グリッドをクリア
            gridSantei.Rows.Clear()

            ' SQL文の生成
            sql = New System.Text.StringBuilder
            ' Returns one row per joined staff record. R_社会保険_月額変更届.* supplies the fields read
            ' below, such as 改定, 変更届月_1 to _3 and the previous and decided amounts and grades.
            sql.AppendLine("SELECT")
            sql.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
            sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
            sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
            sql.AppendLine("  LINK_職員マスター.生年月日,")
            sql.AppendLine("  LINK_職員マスター.性別,")
            sql.AppendLine("  LINK_所属マスター.所属ID,")
            sql.AppendLine("  LINK_配属マスター.配属ID,")
            sql.AppendLine("  LINK_計算区分.年金,")
            sql.AppendLine("  LINK_計算区分.医療保険,")
            sql.AppendLine("  R_社会保険_月額変更届.*,")
            sql.AppendLine("  M_職員.被保険者整理番号,")
            sql.AppendLine("  M_職員.パート区分")
            sql.AppendLine("FROM")
            ' Access/Jet SQL needs these nested parentheses to chain several LEFT JOINs, and each
            ' added join needs one more opening parenthesis here.
            sql.AppendLine("  ((((((LINK_職員マスター")
            sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
            sql.AppendLine("  LEFT JOIN R_社会保険_月額変更届 ON LINK_職員マスター.職員ID = R_社会保険_月額変更届.職員ID)")
            sql.AppendLine("  LEFT JOIN M_職員_社会保険 ON LINK_職員マスター.職員ID = M_職員_社会保険.職員ID)")
            sql.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
            sql.AppendLine("  LEFT JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
            sql.AppendLine("WHERE")
            ' Even though the joins are LEFT JOINs, these WHERE conditions on the change table and
            ' LINK_計算区分 drop staff with no matching row. Only staff with a record for SanteiMonth
            ' and 月額変更 = 1 remain.
            sql.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
            sql.AppendLine("  AND R_社会保険_月額変更届.月額変更 = " & 1)
            ' The staff member must be covered by pension, health insurance, or both.
            sql.AppendLine("  AND (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
            ' taisyokuDate goes between # delimiters as a Jet date literal. Staff who retired
            ' before that date are excluded, and those with no retirement date are kept.
            sql.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")


            ' 条件がある場合は付加
            If aryDisplayCondition.Count > 0 Then

                ' 条件
                For i As Integer = 0 To aryDisplayCondition.Count - 1

                    ' 付加
                    sql.AppendLine("AND " & aryDisplayCondition(i))
                Next
            End If

            ' ORDER BY is always written, so every branch of the Select Case must supply at least
            ' one sort key.
            sql.AppendLine("ORDER BY")
            ' ソート条件付加
            Select Case SyahoSort

                Case enumSyahoSort.Furigana
                    sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

                Case enumSyahoSort.TuutiNo
                    ' Zero-padding to ten digits makes the numbers order correctly even as text: 5
                    ' becomes 0000000005 and comes before 0000000012.
                    sql.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")

                Case Else
                    ' The default order groups by department ID, then assignment ID, then reading
                    ' kana.
                    sql.AppendLine("  LINK_所属マスター.所属ID,")
                    sql.AppendLine("  LINK_配属マスター.配属ID,")
                    sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

            End Select

            ' レコードオープン
            rs = New ADODB.Recordset
            ' The rows are read once from start to end, so a forward-only, read-only cursor is
            ' enough. The -1 options argument leaves the command type unspecified.
            rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
            ' This Finally closes the recordset even if a field conversion throws partway through.
            ' Rows added before the error stay in the grid.
            Try

                ' データリード
                Do Until rs.EOF

                    ' グリッドに表示
                    Row = New DataGridViewRow
                    ' Both totals are reset for each record, so amounts never carry over from the
                    ' previous staff member.
                    onHand = 0
                    sumMonth = 0
                    ' CreateCells builds cells matching gridSantei's columns, so the indexes below
                    ' must follow the grid's column order. Cells 5 and 35 are not set and keep
                    ' their defaults.
                    Row.CreateCells(gridSantei)

                    ' 対象データ
                    Row.Cells(0).Value = rs.Fields("改定").Value

                    ' 職員ID
                    Row.Cells(1).Value = CInt(rs.Fields("職員ID").Value)

                    ' 職員氏名
                    Row.Cells(2).Value = rs.Fields("職員氏名").Value.ToString

                    ' パート区分
                    If IsNumeric(rs.Fields("パート区分").Value) Then
                        ' Only the value 1 selects strPartKubun(1). Any other number, a null or a
                        ' non-numeric value shows strPartKubun(0).
                        If CInt(rs.Fields("パート区分").Value) = 1 Then
                            Row.Cells(3).Value = strPartKubun(1)
                        Else
                            Row.Cells(3).Value = strPartKubun(0)
                        End If
                    Else
                        Row.Cells(3).Value = strPartKubun(0)
                    End If

                    ' 被保険者整理番号
                    Row.Cells(4).Value = rs.Fields("被保険者整理番号").Value.ToString

                    ' 生年月日
                    Row.Cells(6).Value = rs.Fields("生年月日").Value.ToString

                    ' 性別
                    Row.Cells(7).Value = If(IsNumeric(rs.Fields("性別").Value), CInt(rs.Fields("性別").Value), 0)

                    ' 月額変更届の変更列を取得(１回目)
                    Row.Cells(22).Value = If(IsNumeric(rs.Fields("変更届月_1").Value), CInt(rs.Fields("変更届月_1").Value), 0) ' 月
                    ' Each month's total is the cash amount plus the in-kind amount. For example,
                    ' 額 250000 and 現物 8000 give 258000 added to sumMonth. IsNumeric is False for
                    ' DBNull, so a missing value counts as 0.
                    onHand += If(IsNumeric(rs.Fields("変更届額_1").Value), CInt(rs.Fields("変更届額_1").Value), 0)                               ' 額を加算
                    Row.Cells(23).Value = If(IsNumeric(rs.Fields("変更届額_1").Value), CInt(rs.Fields("変更届額_1").Value), 0) ' 額
                    onHand += If(IsNumeric(rs.Fields("変更届現物_1").Value), CInt(rs.Fields("変更届現物_1").Value), 0)                           ' 額を加算
                    Row.Cells(24).Value = If(IsNumeric(rs.Fields("変更届現物_1").Value), CInt(rs.Fields("変更届現物_1").Value), 0) ' 額
                    sumMonth += onHand
                    ' onHand is cleared so the second month starts from zero. The same steps
                    ' repeat for months two and three.
                    onHand = 0

                    ' 月額変更届の変更列を取得(２回目)
                    Row.Cells(25).Value = If(IsNumeric(rs.Fields("変更届月_2").Value), CInt(rs.Fields("変更届月_2").Value), 0) ' 月
                    onHand += If(IsNumeric(rs.Fields("変更届額_2").Value), CInt(rs.Fields("変更届額_2").Value), 0)
                    Row.Cells(26).Value = If(IsNumeric(rs.Fields("変更届額_2").Value), CInt(rs.Fields("変更届額_2").Value), 0) ' 額
                    onHand += If(IsNumeric(rs.Fields("変更届現物_2").Value), CInt(rs.Fields("変更届現物_2").Value), 0)
                    Row.Cells(27).Value = If(IsNumeric(rs.Fields("変更届現物_2").Value), CInt(rs.Fields("変更届現物_2").Value), 0) ' 額
                    sumMonth += onHand
                    onHand = 0

                    ' 月額変更届の変更列を取得(３回目)
                    Row.Cells(28).Value = If(IsNumeric(rs.Fields("変更届月_3").Value), CInt(rs.Fields("変更届月_3").Value), 0) ' 月
                    onHand += If(IsNumeric(rs.Fields("変更届額_3").Value), CInt(rs.Fields("変更届額_3").Value), 0)
                    Row.Cells(29).Value = If(IsNumeric(rs.Fields("変更届額_3").Value), CInt(rs.Fields("変更届額_3").Value), 0) ' 額
                    onHand += If(IsNumeric(rs.Fields("変更届現物_3").Value), CInt(rs.Fields("変更届現物_3").Value), 0)
                    Row.Cells(30).Value = If(IsNumeric(rs.Fields("変更届現物_3").Value), rs.Fields("変更届現物_3").Value, 0) ' 額
                    ' After the third month, sumMonth holds the sum of all six amount fields.
                    sumMonth += onHand

                    ' 平均の計を取得
                    Row.Cells(31).Value = If(IsDBNull(rs.Fields("総計").Value), 0, CInt(rs.Fields("総計").Value))

                    ' 平均を取得
                    Row.Cells(32).Value = If(IsDBNull(rs.Fields("３月平均").Value), 0, CInt(rs.Fields("３月平均").Value))
                    ' Like the two cells above, this checks only for DBNull. Any non-null value
                    ' must therefore be convertible by CInt, or the loop throws.
                    Row.Cells(33).Value = If(IsDBNull(rs.Fields("修正平均").Value), 0, CInt(rs.Fields("修正平均").Value))

                    ' 適用年月
                    Row.Cells(21).Value = If(IsNumeric(rs.Fields("適用年月").Value), CInt(rs.Fields("適用年月").Value), 0)

                    ' 従前報酬月額（健保）
                    Row.Cells(8).Value = CInt(CInt(If(IsNumeric(rs.Fields("従前報酬月額（健保）").Value), rs.Fields("従前報酬月額（健保）").Value, 0)) / 1000)
                    ' Amount cells 8, 11, 15 and 18 show yen divided by 1000. The value is made an
                    ' Integer, divided with the floating-point /, and CInt rounds half to even. So
                    ' 285500 shows 286 and 284500 shows 284, and the unit label goes in the next
                    ' cell.
                    Row.Cells(9).Value = "千円"

                    ' 従前等級（健保）
                    Row.Cells(10).Value = If(IsNumeric(rs.Fields("従前等級（健保）").Value), rs.Fields("従前等級（健保）").Value, 0)

                    ' 従前報酬月額（厚年）
                    Row.Cells(11).Value = CInt(CInt(If(IsNumeric(rs.Fields("従前報酬月額（厚年）").Value), rs.Fields("従前報酬月額（厚年）").Value, 0)) / 1000)
                    Row.Cells(12).Value = "千円"

                    ' 従前等級（厚年）
                    Row.Cells(13).Value = If(IsNumeric(rs.Fields("従前等級（厚年）").Value), rs.Fields("従前等級（厚年）").Value, 0)

                    ' 従前改定年月
                    Row.Cells(14).Value = If(IsNumeric(rs.Fields("従前改定年月").Value), rs.Fields("従前改定年月").Value, 0)

                    ' 決定報酬月額（健保）
                    Row.Cells(15).Value = CInt(CInt(If(IsNumeric(rs.Fields("決定報酬月額（健保）").Value), rs.Fields("決定報酬月額（健保）").Value, 0)) / 1000)
                    Row.Cells(16).Value = "千円"

                    ' 決定等級（健保）
                    Row.Cells(17).Value = If(IsNumeric(rs.Fields("決定等級（健保）").Value), rs.Fields("決定等級（健保）").Value, 0)

                    ' 決定報酬月額（厚年）
                    Row.Cells(18).Value = CInt(CInt(If(IsNumeric(rs.Fields("決定報酬月額（厚年）").Value), rs.Fields("決定報酬月額（厚年）").Value, 0)) / 1000)
                    Row.Cells(19).Value = "千円"

                    ' 決定等級（厚年）
                    Row.Cells(20).Value = If(IsNumeric(rs.Fields("決定等級（厚年）").Value), rs.Fields("決定等級（厚年）").Value, 0)

                    ' 遡及支払額
                    Row.Cells(34).Value = If(IsNumeric(rs.Fields("遡及支払額").Value), rs.Fields("遡及支払額").Value, 0)

                    ' 備考
                    Row.Cells(36).Value = rs.Fields("備考").Value.ToString

                    ' 年金フラグ
                    Row.Cells(37).Value = rs.Fields("年金").Value

                    ' 健康保険フラグ
                    Row.Cells(38).Value = rs.Fields("医療保険").Value

                    ' データグリッドに行追加
                    gridSantei.Rows.Add(Row)

                    ' 次のレコード
                    rs.MoveNext()
                Loop
            Finally
                ' レコードクローズ
                rs.Close()
            End Try

            ' なんかある場合
            If gridSantei.Rows.Count > 0 Then
                ' After loading, the current cell moves to column 8, the previous health-insurance
                ' amount, on the row that is already current.
                gridSantei.CurrentCell = gridSantei.Rows(gridSantei.CurrentCell.RowIndex).Cells(8)
            End If
        Finally

            ' 再描画輪
            SetRedraw(gridSantei.Handle, 1)
            ' Rows added while painting was off are not drawn until this refresh.
            gridSantei.Refresh()
            Me.Cursor = Cursors.Default
        End Try

        ' 人数を取得
        SanteiCount = GetGetugakuHenkouCount()
        ' Runs only after a successful load. The count uses its own query, which ignores the combo
        ' filters and counts only records whose 改定 is nonzero, so it can differ from the number of
        ' grid rows.
        LabelSanteiCount.Text = "合計 " & SanteiCount.ToString & "名"

    End Sub

    ' 処理概要：月額変更届テーブルから算定人数を返す関数
    ' パラメータ：なし
    ' 返り値　　：算定人数
    Private Function GetGetugakuHenkouCount() As Integer

        ' 変数宣言
        Dim rs As ADODB.Recordset
        Dim sql As New System.Text.StringBuilder

        ' 初期値セット
        GetGetugakuHenkouCount = 0

        ' データ数取得SQL文の生成
        sql.AppendLine("SELECT")
        ' Uses the same base conditions as the grid query plus 改定 <> 0. COUNT counts joined rows,
        ' so a staff member with several matching change records for the month is counted once per
        ' record.
        sql.AppendLine("  COUNT(LINK_職員マスター.職員ID) AS 職員数")
        sql.AppendLine("FROM")
        sql.AppendLine("  (LINK_職員マスター")
        sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        sql.AppendLine("  LEFT JOIN R_社会保険_月額変更届 ON LINK_職員マスター.職員ID = R_社会保険_月額変更届.職員ID")
        sql.AppendLine("WHERE")
        sql.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
        sql.AppendLine("  AND R_社会保険_月額変更届.月額変更 = " & 1)
        sql.AppendLine("  AND (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
        sql.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")
        sql.AppendLine("  AND R_社会保険_月額変更届.改定 <> 0")


        ' レコードオープン
        rs = New ADODB.Recordset
        rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)
        Try
            ' データリード
            If Not rs.EOF Then
                ' COUNT returns one row. The EOF and DBNull checks still fall back to 0.
                GetGetugakuHenkouCount = If(IsDBNull(rs.Fields("職員数").Value), 0, CInt(rs.Fields("職員数").Value))
            End If
        Finally
            ' レコードクローズ
            rs.Close()
        End Try

    End Function

    ' 処理概要：所属マスターから所属コンボボックスに値をセット
    ' パラメータ：なし
    ' 備考：なし
    Private Sub SetComboSyozoku()

        ' 再描画止め
        SetRedraw(ComboBoxSyozoku.Handle, 0)
        ' Painting of the combo resumes in the Finally even if the query fails.
        Try

            ' アイテムのクリア
            ComboBoxSyozoku.Items.Clear()

            ' A Data of -1 marks "all departments". SetGridGetugakuHenkou treats any Data below 0
            ' as no filter.
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

            ' SQL文の生成
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  LINK_所属マスター")
            sql.AppendLine("ORDER BY")
            ' Sorting by ID makes the combo list follow 所属ID order rather than name order.
            sql.AppendLine("  所属ID")

            ' レコードオープン
            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            ' Each item carries the name as its text and 所属ID as its Data. The grid filter matches
            ' on the text against 所属名, not on the ID.
            Try
                ' データリード
                Do Until rs.EOF

                    ' アイテムのセット
                    ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("所属名").Value.ToString, CInt(rs.Fields("所属ID").Value), ""))

                    ' 次のレコード
                    rs.MoveNext()
                Loop

            Finally

                ' レコードクローズ
                rs.Close()
            End Try
        Finally
            ' 再描画許可
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try

        ' データがある場合
        If ComboBoxSyozoku.Items.Count > 0 Then
            ' ComboBox.MaxDropDownItems accepts only 1 to 100, so the value is capped at 100.
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ' Selecting index 0 picks the "all" item and raises SelectedIndexChanged, which runs
            ' any handler attached to the combo.
            ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub


    ' 処理概要：配属マスターから配属コンボボックスに値をセット
    ' パラメータ：なし
    ' 備考：なし
    Private Sub SetComboHaizoku()

        ' マウスカーソルをビジー状態にする
        Me.Cursor = Cursors.WaitCursor
        ' Unlike SetComboSyozoku, this method also shows the wait cursor, and it sets the
        ' selection inside the Try, before painting resumes.
        SetRedraw(ComboBoxHaizoku.Handle, 0)
        Try
            ' アイテムのクリア
            ComboBoxHaizoku.Items.Clear()

            ' A Data of -1 marks "all assignments" and adds no filter to the grid query.
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))

            ' SQL文の生成
            Dim sql As New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  LINK_配属マスター")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  配属ID")

            ' レコードオープン
            Dim rs As ADODB.Recordset
            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

            ' The assignment name becomes the item text and 配属ID its Data. The grid filter uses
            ' the text against 配属名.
            Try

                ' データリード
                Do Until rs.EOF

                    ' アイテムのセット
                    ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("配属名").Value.ToString, CInt(rs.Fields("配属ID").Value), ""))

                    ' 次のレコード
                    rs.MoveNext()
                Loop

            Finally

                ' レコードクローズ
                rs.Close()
            End Try

            ' データがある場合
            If ComboBoxHaizoku.Items.Count > 0 Then
                ' SelectedIndex is set while painting is still off, and any SelectedIndexChanged
                ' handler runs at that point.
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
            End If
        Finally
            ' 再描画許可
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            ' マウスカーソルをもとにもどす
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ' 処理概要：算定データがあるかをチェック
    ' パラメータ：SyokuinID・・・職員ID（コード）
    Private Function checkSanteiData(ByVal SyokuinID As Integer, ByVal SanteiMonth As Integer) As Boolean

        ' 変数宣言
        Dim rs As ADODB.Recordset
        ' The SanteiMonth parameter hides the form member of the same name, so the month passed in
        ' is used. Unlike the grid query, this check ignores 改定, the insurance flags and the
        ' retirement date.
        Dim sql As New System.Text.StringBuilder

        ' データ数取得SQL文の生成
        sql.AppendLine("SELECT")
        sql.AppendLine("  職員ID")
        sql.AppendLine("FROM")
        sql.AppendLine("  R_社会保険_月額変更届")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
        sql.AppendLine("  AND 算定処理年月 = " & SanteiMonth.ToString)
        sql.AppendLine("  AND 月額変更 = " & 1)

        ' レコードオープン
        rs = New ADODB.Recordset
        rs.Open(sql.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, -1)

        ' Returning inside Try still runs the Finally, so the recordset is closed before the
        ' result reaches the caller.
        Try

            ' データリード
            If rs.EOF Then
                ' No row for that staff ID, month and 月額変更 = 1. One or more matching rows give
                ' True.
                Return False
            Else
                Return True
            End If

        Finally

            ' レコードクローズ
            rs.Close()
        End Try

    End Function

End Class
