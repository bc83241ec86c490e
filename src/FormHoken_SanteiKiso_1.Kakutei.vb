' Confirms the social-insurance calculation grid and handles its editing. SetSyahoKakutei walks
' the checked rows of gridSantei. For each staff member it copies the decided monthly amounts,
' grades and applicable month from R_社会保険_月額変更届 into R_社会保険_確定, and all of these writes run in one
' database transaction. The enums give the grid column indexes that every handler uses to read
' cells. Other handlers cover: toggling the confirm checkboxes, choosing a key filter per column
' while editing, saving the part-type combo straight into M_職員, reloading after a sort change,
' opening a reusable search form, and notifying the main menu when the form is disposed.
Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    ''' <summary>一覧の列番号</summary>
    Private Enum enumGrid
        ''' <summary>
        ''' Values are the column indexes passed to row.Cells and grid.Item, so their order must
        ''' match the grid's column order. Counting from Kaitei = 0 gives, for example, SyokuinID =
        ''' 2, Santei_1_Nissuu = 9, Juzen_Kaitei_Month = 27, TekiyoMonth = 34 and Furigana = 39.
        ''' Inserting a member shifts every later index.
        ''' </summary>
        Kaitei = 0   '0 = 全解除／1 = 全選択
        Kakutei          '0 = 全解除／1 = 全選択
        SyokuinID        '職員ID
        Name             '名前
        PartKubun        'パート区分
        KenpoNo          '健康保険番号
        NenkinNo         '年金No
        SeinenGappi      '生年月日
        Seibetu          '性別
        Santei_1_Nissuu  '1ヶ月目日数
        Santei_1_Genkin  '1ヶ月目現金
        Santei_1_Genbutu '1ヶ月目現物
        Santei_2_Nissuu  '2ヶ月目日数
        Santei_2_Genkin  '2ヶ月目現金
        Santei_2_Genbutu '2ヶ月目現物
        Santei_3_Nissuu  '3ヶ月目日数
        Santei_3_Genkin  '3ヶ月目現金
        Santei_3_Genbutu '3ヶ月目現物
        Soukei           '総計
        Heikin_3Months   '平均（3ヶ月分）
        Syusei_Heikin    '修正平均
        Juzen_Kenpo_Getugaku '従前健保_月額
        Juzen_Kenpo_Tani     '従前健保_単位
        Juzen_Kenpo_Toukyu   '従前健保_等級
        Juzen_Nenkin_Getugaku    '従前年金_月額
        Juzen_Nenkin_Tani        '従前年金_単位
        Juzen_Nenkin_Toukyu      '従前年金_等級
        Juzen_Kaitei_Month       '従前改定月
        Kettei_Kenpo_Getugaku    '決定後健保_月額
        Kettei_Kenko_Tani        '決定後健保_単位
        Kettei_Kenpo_Toukyu      '決定後健保_等級
        Kettei_Nenkin_Getugaku   '決定後年金_月額
        Kettei_Nenkin_Tani       '決定後年金_単位
        Kettei_Nenkin_Toukyu     '決定後年金_等級
        TekiyoMonth              '適用月
        Sokyu                    '遡及
        Bikou                    '備考
        Nenkin                   '年金対象区分
        Kenpo                    '健保対象者
        Furigana                 'フリガナ
    End Enum

    ''' <summary>
    ''' Column indexes for a second grid layout, counted from Kaitei = 0, so Bikou = 7.
    ''' </summary>
    Private Enum enumGrid_1
        Kaitei = 0   '0 = 全解除／1 = 全選択
        KenpoNo      '保険者番号
        KanyuNo      '被保険者番号
        Name         '名前
        SeinenGappi  '生年月日
        Syubetu      '種別
        Kenpo_Juzen  '現在健保等級
        Nenkin_Juzen '現在年金等級
        Bikou        '備考
    End Enum

    ''' <summary>
    ''' There is no explicit start value, but VB enums start at 0, so Kaitei = 0, TaisyouMonth = 1
    ''' and Sokyu = 9.
    ''' </summary>
    Private Enum enumGrid_2
        Kaitei      '0 = 全解除／1 = 全選択
        TaisyouMonth '対象月
        KisoDays     '基礎日数
        Kingaku      '現金
        Genbutu     '現物
        Goukei_1     '合計1
        Goukei_2     '合計2
        Soukei      '総計
        TekiyouNengetu '適用年月
        Sokyu       '遡及
    End Enum

    ''' <summary>
    ''' Also numbered from 0, so HeikinGaku = 7 and SyuuseiHeikinGaku = 8.
    ''' </summary>
    Private Enum enumGrid_3
        Kaitei      '0 = 全解除／1 = 全選択
        TaisyouMonth    '対象月
        KisoDays   '基礎日数
        Kingaku    '現金額
        Getbutu     '現物額
        Goukei_1    '合計1
        Goukei_2    '合計2
        HeikinGaku 'シンプル平均額
        SyuuseiHeikinGaku   ' 修正平均額
    End Enum


    ''' <summary>
    ''' Numbered from 0, so Kenpo_Kettei = 7 and Nenkin_Kettei = 8.
    ''' </summary>
    Private Enum enumGrid_4
        Kaitei      '0 = 全解除／1 = 全選択
        TaisyouMonth    '対象月
        Kisodays   '基礎日数（月途中の就任又は退職者）
        Kingaku    '現金額（月途中の就任又は退職者）
        Genbutu     '現物額
        Goukei_1    '合計1
        Goukei_2    '合計2
        Kenpo_Kettei      '決定後健保
        Nenkin_Kettei     '決定後年金
    End Enum


    ''' <summary>
    ''' Copies the confirmed results for each checked row. The whole R_社会保険_確定 table is opened once
    ''' as an updatable recordset. For each checked staff ID, a parameterised query reads that
    ''' person's change-notification row for the current SanteiMonth. The confirmed table is then
    ''' narrowed to the same ID with Filter, and the method either inserts a row, overwrites it or
    ''' leaves it alone. The outcome depends on how the two applicable months compare, and sometimes
    ''' on the user's answer in a dialog.
    ''' </summary>
    Private Sub SetSyahoKakutei()

        '確定処理
        Dim row As DataGridViewRow
        Dim gsantei As ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder
        Dim gsantei_Kettei As ADODB.Recordset
        Dim lngJukensya As Integer
        Dim cmd As ADODB.Command
        Dim intOldTekiyouNengetu As Integer
        Dim intNewTekiyouNengetu As Integer
        Dim intCount As Integer = 0

        ' The transaction opens before any reads, so every row written in the loop is committed
        ' together, or rolled back together in the Catch below.
        ClassDatabase.DB.BeginTrans()
        Try


            '社会保険（月額変更届）
            strSQL.AppendLine("SELECT")
            strSQL.AppendLine("  *")
            strSQL.AppendLine("FROM")
            strSQL.AppendLine("  R_社会保険_確定")
            gsantei = New ADODB.Recordset
            ' A keyset cursor with pessimistic locking allows AddNew and Update on the filtered
            ' rows without re-querying the table for each staff member.
            gsantei.Open(strSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockPessimistic)

            Try

                '社会保険（月額変更届）
                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("SELECT")
                strSQL.AppendLine("  R_社会保険_月額変更届.職員ID,")
                strSQL.AppendLine("  R_社会保険_月額変更届.決定報酬月額（健保）,")
                strSQL.AppendLine("  R_社会保険_月額変更届.決定等級（健保）,")
                strSQL.AppendLine("  R_社会保険_月額変更届.決定報酬月額（厚年）,")
                strSQL.AppendLine("  R_社会保険_月額変更届.決定等級（厚年）,")
                strSQL.AppendLine("  R_社会保険_月額変更届.適用年月,")
                strSQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名")
                strSQL.AppendLine("FROM")
                strSQL.AppendLine("  R_社会保険_月額変更届")
                strSQL.AppendLine("  LEFT JOIN LINK_職員マスター ON R_社会保険_月額変更届.職員ID = LINK_職員マスター.職員ID")
                strSQL.AppendLine("WHERE")
                strSQL.AppendLine("  R_社会保険_月額変更届.職員ID = @職員ID")
                ' Only notification rows for the current calculation month with 月額変更 = 0 are
                ' picked up. Both values are placed into the SQL text; only the staff ID goes in
                ' as a parameter.
                strSQL.AppendLine("  AND R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
                strSQL.AppendLine("  AND R_社会保険_月額変更届.月額変更 = " & 0)

                cmd = New ADODB.Command
                cmd.ActiveConnection = ClassDatabase.DB
                cmd.CommandText = strSQL.ToString
                cmd.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput)
                Me.Cursor = Cursors.WaitCursor
                Try
                    ' Only rows whose Kakutei cell converts to True are processed. The select-all
                    ' button writes 1 or 0 there, and CBool(1) is True.
                    For Each row In gridSantei.Rows
                        If CBool(row.Cells(enumGrid.Kakutei).Value) Then
                            lngJukensya = CInt(row.Cells(enumGrid.SyokuinID).Value)
                            cmd.Parameters("@職員ID").Value = lngJukensya
                            Dim b As Boolean = False
                            gsantei_Kettei = cmd.Execute

                            Try

                                ' A staff member with no matching notification row is skipped. The
                                ' Finally below still closes that empty recordset before the next
                                ' iteration.
                                If gsantei_Kettei.EOF Then Continue For

                                '一致するレコードの検索
                                gsantei.Filter = "職員ID = " & gsantei_Kettei.Fields("職員ID").Value.ToString

                                '見つからない場合（新規の場合）
                                If gsantei.EOF Then
                                    '新規登録は社保確定が空の場合のみ。
                                    gsantei.AddNew()
                                    ' This is a new confirmed row, so it receives only the decided
                                    ' values and applicable month. The previous-value (従前) columns
                                    ' are left unset.
                                    gsantei.Fields("職員ID").Value = gsantei_Kettei.Fields("職員ID").Value
                                    gsantei.Fields("決定報酬月額（健保）").Value = gsantei_Kettei.Fields("決定報酬月額（健保）").Value
                                    gsantei.Fields("決定等級（健保）").Value = gsantei_Kettei.Fields("決定等級（健保）").Value
                                    gsantei.Fields("決定報酬月額（厚年）").Value = gsantei_Kettei.Fields("決定報酬月額（厚年）").Value
                                    gsantei.Fields("決定等級（厚年）").Value = gsantei_Kettei.Fields("決定等級（厚年）").Value
                                    gsantei.Fields("適用年月").Value = gsantei_Kettei.Fields("適用年月").Value
                                    gsantei.Update()
                                Else
                                    ' The applicable months are compared as integers. Integer
                                    ' division by 100 drops the last two digits before the second
                                    ' comparison.
                                    intOldTekiyouNengetu = CInt(gsantei.Fields("適用年月").Value)
                                    intNewTekiyouNengetu = CInt(gsantei_Kettei.Fields("適用年月").Value)
                                    b = False
                                    ' If the new month is larger, the row is overwritten without
                                    ' asking. If the months differ but share the same value after
                                    ' \100 (so the new one is smaller), the user is asked. If the
                                    ' months are equal, or the new one is smaller with a different
                                    ' \100 value, nothing changes. Example: old 510 and new 507
                                    ' give 5 = 5, so the dialog opens; old 507 and new 507 update
                                    ' nothing.
                                    If intOldTekiyouNengetu < intNewTekiyouNengetu Then
                                        b = True
                                    ElseIf intOldTekiyouNengetu <> intNewTekiyouNengetu And intOldTekiyouNengetu \ 100 = intNewTekiyouNengetu \ 100 Then
                                        ' The pointer is reset so the dialog shows a normal
                                        ' cursor; the wait cursor is restored once the dialog
                                        ' closes.
                                        Me.Cursor = Cursors.Default
                                        Dim frm As New FormHoken_SanteiKiso_KakuteiMsg
                                        frm.LabelName.Text = gsantei_Kettei.Fields("職員氏名").Value.ToString
                                        ' Amounts are shown in thousands with digit grouping, and
                                        ' DBNull is shown as 0. For example, 280000 / 1000 = 280
                                        ' and displays as "280千円".
                                        frm.LabelGenzaiKenpoGaku.Text = String.Format("{0:#,0}", If(IsDBNull(gsantei.Fields("決定報酬月額（健保）").Value), 0, CInt(gsantei.Fields("決定報酬月額（健保）").Value) / 1000)) & "千円"
                                        frm.LabelGenzaiKenpoToukyu.Text = (If(IsDBNull(gsantei.Fields("決定等級（健保）").Value), 0, CInt(gsantei.Fields("決定等級（健保）").Value))).ToString & "等級"
                                        frm.LabelGenzaiNenkinGaku.Text = String.Format("{0:#,0}", If(IsDBNull(gsantei.Fields("決定報酬月額（厚年）").Value), 0, CInt(gsantei.Fields("決定報酬月額（厚年）").Value) / 1000)) & "千円"
                                        frm.LabelGenzainenkinToukyu.Text = (If(IsDBNull(gsantei.Fields("決定等級（厚年）").Value), 0, CInt(gsantei.Fields("決定等級（厚年）").Value))).ToString & "等級"
                                        frm.LabelKakuteiKenpoGaku.Text = String.Format("{0:#,0}", If(IsDBNull(gsantei_Kettei.Fields("決定報酬月額（健保）").Value), 0, CInt(gsantei_Kettei.Fields("決定報酬月額（健保）").Value) / 1000)) & "千円"
                                        frm.LabelKakuteiKenpoToukyu.Text = (If(IsDBNull(gsantei_Kettei.Fields("決定等級（健保）").Value), 0, CInt(gsantei_Kettei.Fields("決定等級（健保）").Value))).ToString & "等級"
                                        frm.LabelKakuteiNenkinGaku.Text = String.Format("{0:#,0}", If(IsDBNull(gsantei_Kettei.Fields("決定報酬月額（厚年）").Value), 0, CInt(gsantei_Kettei.Fields("決定報酬月額（厚年）").Value) / 1000)) & "千円"
                                        frm.LabelKakuteiNenkinToukyu.Text = (If(IsDBNull(gsantei_Kettei.Fields("決定等級（厚年）").Value), 0, CInt(gsantei_Kettei.Fields("決定等級（厚年）").Value))).ToString & "等級"
                                        ' Only the OK result marks the row for overwriting; any
                                        ' other way of closing the dialog keeps the existing
                                        ' confirmed values.
                                        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                                            b = True
                                        End If
                                        frm.Dispose()
                                        Me.Cursor = Cursors.WaitCursor
                                    End If

                                    ' The order matters. The current decided amounts, grades and
                                    ' month are moved into the 従前 columns before the new values
                                    ' overwrite them; reversing the two blocks would lose the
                                    ' previous grade.
                                    If b Then
                                        gsantei.Fields("従前報酬月額（健保）").Value = gsantei.Fields("決定報酬月額（健保）").Value
                                        gsantei.Fields("従前等級（健保）").Value = gsantei.Fields("決定等級（健保）").Value
                                        gsantei.Fields("従前報酬月額（厚年）").Value = gsantei.Fields("決定報酬月額（厚年）").Value
                                        gsantei.Fields("従前等級（厚年）").Value = gsantei.Fields("決定等級（厚年）").Value
                                        gsantei.Fields("従前改定年月").Value = gsantei.Fields("適用年月").Value
                                        gsantei.Fields("決定報酬月額（健保）").Value = gsantei_Kettei.Fields("決定報酬月額（健保）").Value
                                        gsantei.Fields("決定等級（健保）").Value = gsantei_Kettei.Fields("決定等級（健保）").Value
                                        gsantei.Fields("決定報酬月額（厚年）").Value = gsantei_Kettei.Fields("決定報酬月額（厚年）").Value
                                        gsantei.Fields("決定等級（厚年）").Value = gsantei_Kettei.Fields("決定等級（厚年）").Value
                                        gsantei.Fields("適用年月").Value = gsantei_Kettei.Fields("適用年月").Value
                                        gsantei.Update()
                                    End If
                                End If
                            Finally
                                ' Closing here runs on every path, including Continue For and
                                ' exceptions, so no per-row recordset is left open.
                                gsantei_Kettei.Close()
                            End Try
                        End If
                    Next

                    ' The commit happens only after every checked row is handled. An exception
                    ' from any row, including one thrown while the dialog is shown, jumps to the
                    ' Catch and rolls back the rows already updated.
                    ClassDatabase.DB.CommitTrans()
                    MessageBox.Show(Me, "算定基礎の確定が完了しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Finally
                    ' The cursor is restored whether the loop finishes or throws.
                    Me.Cursor = Cursors.Default
                End Try
            Finally
                ' The confirmed-table recordset is closed before the outer Catch rolls back.
                gsantei.Close()
            End Try
        Catch ex As Exception
            ' This undoes every AddNew and Update made since BeginTrans, and the error text is
            ' shown to the user.
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Counts the rows whose Kakutei cell holds a nonzero numeric value. A cell that is not
    ''' numeric, such as an empty or Nothing cell, counts as 0. For example, cells of 1, 0 and empty
    ''' give 1.
    ''' </summary>
    Private Function GetKakuteiCount() As Integer

        Dim resultKakugei As Integer = 0

        Dim row As DataGridViewRow
        Dim intKakugei As Integer
        For Each row In gridSantei.Rows
            intKakugei = If(IsNumeric(row.Cells(enumGrid.Kakutei).Value), CInt(row.Cells(enumGrid.Kakutei).Value), 0)
            If intKakugei <> 0 Then
                resultKakugei += 1
            End If
        Next


        Return resultKakugei

    End Function


    ''' <summary>
    ''' Committing the edit at once makes a checkbox click change the cell's Value straight away, so
    ''' code that reads Kakutei sees the new state without the user leaving the cell.
    ''' </summary>
    Private Sub gridSantei_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellContentClick
        Dim CurrentCell As DataGridViewCell
        Dim grid As DataGridView = CType(sender, DataGridView)

        'カレントセルを変更する
        CurrentCell = grid.CurrentCell
        CurrentCell.Selected = True

        'チェックボックス等１回のクリックで変更をコミットする
        grid.CommitEdit(CType(0, DataGridViewDataErrorContexts))
    End Sub

    ''' <summary>
    ''' For the previous-revision month and the applicable month columns, typed text is converted by
    ''' InputMonthToInteger. The integer is stored only when the result is positive; otherwise the
    ''' grid's normal parsing is used. Empty input is not converted.
    ''' </summary>
    Private Sub gridSantei_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles gridSantei.CellParsing

        Dim nengetu As Integer
        Select Case e.ColumnIndex
            Case enumGrid.Juzen_Kaitei_Month, enumGrid.TekiyoMonth
                If Not e.Value.ToString = "" Then

                    nengetu = InputMonthToInteger(e.Value.ToString)
                    If nengetu > 0 Then
                        e.Value = nengetu
                        e.ParsingApplied = True
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Sets every row's Kakutei cell to the opposite of the current all-selected state, then flips
    ''' that state and relabels the button. When PrintAll is False, every cell becomes 1, PrintAll
    ''' becomes True, and the button offers 全解除.
    ''' </summary>
    Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click

        Dim row As DataGridViewRow
        Dim intAll As Integer
        Dim blnChange As Boolean = True

        Me.Cursor = Cursors.WaitCursor
        Try
            If PrintAll = False Then
                intAll = 1
            Else
                intAll = 0
            End If

            For Each row In gridSantei.Rows
                row.Cells(enumGrid.Kakutei).Value = intAll
            Next

            ' Xor with True simply negates PrintAll.
            PrintAll = PrintAll Xor blnChange

            If PrintAll Then
                ButtonAllSelect.Text = "確　定" & vbCrLf & "全解除(&S)"
                ButtonAllSelect.BackColor = Color.Plum
            Else
                ButtonAllSelect.Text = "確　定" & vbCrLf & "全選択(&S)"
                ButtonAllSelect.BackColor = Color.Aquamarine
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' The grid reuses one editing control across cells, so all three KeyPress handlers are
    ''' detached before one is attached. Without this, handlers would pile up and run together.
    ''' Detaching a handler that is not attached has no effect.
    ''' </summary>
    Private Sub gridSantei_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridSantei.EditingControlShowing

        Dim dataGridView1 As DataGridView = CType(sender, DataGridView)

        '編集のために表示されているコントロールがComboBoxかどうか調べる
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' The combo is kept in a form field so CellEndEdit can detach the handler from this
            ' same instance.
            dataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)

            'ComboBoxのSelectedIndexChangedイベントハンドラを追加
            AddHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf Me.dataGridViewComboBox_SelectedIndexChanged

        Else
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                Dim dgv As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)

                '一度イベントをはずしてから追加する
                RemoveHandler dgv.KeyPress, AddressOf DataGridViewNumeric_KeyPress
                RemoveHandler dgv.KeyPress, AddressOf DataGridView_KeyPress
                RemoveHandler dgv.KeyPress, AddressOf DataGridViewCurrency_KeyPress

                Select Case dataGridView1.CurrentCell.ColumnIndex
                    Case enumGrid.Santei_1_Nissuu,
                        enumGrid.Santei_2_Nissuu,
                        enumGrid.Santei_3_Nissuu,
                        enumGrid.Juzen_Kenpo_Toukyu,
                        enumGrid.Juzen_Nenkin_Toukyu,
                        enumGrid.Kettei_Kenpo_Toukyu,
                        enumGrid.Kettei_Nenkin_Toukyu

                        ' Day counts and grade columns get the numeric key filter; Bikou gets the
                        ' general handler; every other text column gets the currency filter.
                        AddHandler dgv.KeyPress, AddressOf DataGridViewNumeric_KeyPress
                    Case enumGrid.Bikou
                        AddHandler dgv.KeyPress, AddressOf DataGridView_KeyPress
                    Case Else
                        AddHandler dgv.KeyPress, AddressOf DataGridViewCurrency_KeyPress
                End Select

            End If
        End If

    End Sub

    Private Sub gridSantei_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellEndEdit

        ' The handler is detached when editing ends. Otherwise the reused combo control would save
        ' again when it is next shown for a different row.
        If Not dataGridViewComboBox Is Nothing Then

            'ComboBoxのSelectedIndexChangedイベントハンドラを削除
            RemoveHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf Me.dataGridViewComboBox_SelectedIndexChanged

            dataGridViewComboBox = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Maps the part-type combo selection to 1 for any index above 0 and to 0 otherwise, including
    ''' -1. It writes the value to M_職員 at once, outside the confirm transaction, and only when the
    ''' current row's staff ID is numeric.
    ''' </summary>
    Private Sub dataGridViewComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)

        Dim comboBox1 As DataGridViewComboBoxEditingControl
        Dim intSyokuin As Integer

        If IsNumeric(Me.gridSantei.Item(enumGrid.SyokuinID, Me.gridSantei.CurrentCell.RowIndex).Value) Then
            intSyokuin = CInt(Me.gridSantei.Item(enumGrid.SyokuinID, Me.gridSantei.CurrentCell.RowIndex).Value)


            comboBox1 = CType(sender, DataGridViewComboBoxEditingControl)


            Dim intSeikimatu As Integer = 0
            If comboBox1.SelectedIndex > 0 Then
                intSeikimatu = 1
            End If
            SaveSyokuinPartKubun(intSyokuin, "パート区分", intSeikimatu)
        End If
    End Sub

    ''' <summary>
    ''' Reads the staff ID with a read-only forward cursor to see whether it exists. If it does not,
    ''' a row is inserted with only 職員ID and パート区分; if it does, just that column is updated. The
    ''' statement runs directly on the shared connection.
    ''' </summary>
    Private Sub SaveSyokuinPartKubun(ByVal SyokuinID As Integer, ByVal FieldName As String, ByVal Value As Integer)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        Dim gsyokuin As ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  職員ID")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  M_職員")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  職員ID = " & SyokuinID.ToString)
        gsyokuin = New ADODB.Recordset
        gsyokuin.Open(strSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If gsyokuin.EOF = True Then
                '登録

                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("INSERT INTO M_職員 (")
                strSQL.AppendLine("  職員ID,")
                strSQL.AppendLine("  パート区分")
                strSQL.AppendLine(") VALUES (")

                strSQL.AppendLine(SyokuinID.ToString & ",")
                strSQL.AppendLine(Value.ToString)
                strSQL.AppendLine(")")

                cmd.CommandText = strSQL.ToString
                cmd.Execute()
            Else
                strSQL = New System.Text.StringBuilder
                strSQL.AppendLine("UPDATE M_職員 SET")
                strSQL.AppendLine("  パート区分 = " & Value.ToString)
                strSQL.AppendLine("WHERE")
                strSQL.AppendLine("  職員ID = " & SyokuinID.ToString)

                cmd.CommandText = strSQL.ToString
                cmd.Execute()
            End If
        Finally
            gsyokuin.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Opens the sort dialog seeded with the current setting. Only when the user presses OK and
    ''' picks a different order is the order saved. After a successful save, the in-memory setting
    ''' is updated and the grid is reloaded with the three current filter selections. Focus returns
    ''' to the grid in every case.
    ''' </summary>
    Private Sub ButtonSortOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSortOrder.Click

        Dim sa As ModuleSortDisplay.enumSyahoSort = ModuleSortDisplay.SyahoSort
        Dim f As New FormHoken_Sort
        Dim combo1 As ModuleComboListBox.ComboItem
        Dim combo2 As ModuleComboListBox.ComboItem
        Dim combo3 As ModuleComboListBox.ComboItem
        Try
            f.SelectSort = CInt(ModuleSortDisplay.SyahoSort)    'システム設定
            If f.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                Dim sa1 As ModuleSortDisplay.enumSyahoSort = CType(f.SelectSort, ModuleSortDisplay.enumSyahoSort)
                If CInt(sa) <> f.SelectSort Then
                    If ModuleSortDisplay.SaveSyahoSort(sa1) Then
                        ModuleSortDisplay.SyahoSort = sa1
                        ' The grid is reloaded with the same three filter combo items used by the
                        ' work-type change handler.
                        combo1 = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                        combo2 = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                        combo3 = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
                        SetGridSanteiKiso(combo1, combo2, combo3, "")
                    Else
                        MessageBox.Show(Me, "表示順番の設定に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End If
            End If
        Finally
            f.Dispose()
        End Try

        gridSantei.Focus()

    End Sub

    ''' <summary>
    ''' Reloads the grid with the department, assignment and work-type filters whenever the work
    ''' type changes, but only after checkComboBox returns True.
    ''' </summary>
    Private Sub ComboBoxKinmuSyubetu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxKinmuSyubetu.SelectedIndexChanged

        Dim combo1 As ModuleComboListBox.ComboItem
        Dim combo2 As ModuleComboListBox.ComboItem
        Dim combo3 As ModuleComboListBox.ComboItem

        If Not checkComboBox() Then
            Exit Sub
        End If

        combo1 = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        combo2 = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        combo3 = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

        SetGridSanteiKiso(combo1, combo2, combo3, "")

    End Sub

    Private Sub gridSantei_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles gridSantei.RowPostPaint

        ' Row painting after each row is handled by the shared helper.
        Call ClassDataGridViewRow.RowSelectDraw(sender, e)

    End Sub

    ''' <summary>
    ''' Holds a cell's column index, row index and text value.
    ''' </summary>
    Private Structure stCellDate
        Public ColIndex As Integer
        Public RowIndex As Integer
        Public CellValue As String
    End Structure


    ''' <summary>
    ''' The search form is created only once and kept in FormSearch. Later clicks just show it
    ''' again. It searches gridSantei on the Furigana and Name columns and stays on top.
    ''' </summary>
    Private Sub ButtonSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSearch.Click

        If FormSearch Is Nothing Then
            FormSearch = New FormSyokuin_Search
            FormSearch.Owner = Me
            FormSearch.TopMost = True
            search.GridData = gridSantei
            search.Column = New ArrayList
            search.Column.Add(enumGrid.Furigana)
            search.Column.Add(enumGrid.Name)
            FormSearch.Search = search
            FormSearch.Show()
        Else
            FormSearch.TopMost = True
            FormSearch.Show()
        End If

    End Sub

    ''' <summary>
    ''' Closes the search form along with this form so it does not outlive its grid.
    ''' </summary>
    Private Sub FormHoken_SanteiKiso_1_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        'サーチフォームを終了する
        FormSearch_Close()

    End Sub

    ''' <summary>
    ''' When the form is disposed, the main menu form, if it is found, is sent the
    ''' WM_USER_SYAHO_MENU message through SendMessage. SendMessage waits until the menu has handled
    ''' the message.
    ''' </summary>
    Private Sub FormHoken_SanteiKiso_1_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        Dim f As Form = ClassShare.FindForm(My.Forms.FormMainMenu)
        If f IsNot Nothing Then
            SendMessage(f.Handle, WM_USER_SYAHO_MENU, 0, 0)
        End If

    End Sub

End Class
