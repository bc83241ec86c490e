' Loads one staff member's record into this edit form's controls. LoadSyokuin builds a single Jet
' SQL query around TMP_職員_退職含む. It left-joins the master, department and qualification tables and
' a derived table read from 給与マスター in a second database file. Scalar subqueries fetch the latest
' R_社会保険_確定 values and the R_有給管理 row for SyoriNendo. Each field is copied into text boxes, combo
' boxes (through ComboBoxSelect) and the qualification rows, with dates converted by
' ConvertWarekiDate and ConvertWarekiMonth. While the first recordset is still open,
' LoadSyoguKaizen runs a second query for the 俸給 boxes and the four 常勤/非常勤 grids. Both recordsets
' are forward-only, read-only and closed in Finally blocks.
Partial Public Class FormMas_SyokuinEdit
    Inherits System.Windows.Forms.Form

    Private Sub LoadSyokuin()

        ' A SyokuinID of zero or below returns at once and changes no control, so the form keeps
        ' whatever values it already holds.
        If SyokuinID <= 0 Then
            Return
        End If

        ' The query is plain text with SyokuinID, SyoriNendo and a column name concatenated in, so
        ' every value placed into it must already be valid SQL.
        Dim cmd As New System.Text.StringBuilder

        cmd.AppendLine("SELECT")
        cmd.AppendLine("  TMP_職員_退職含む.職員ID,")
        cmd.AppendLine("  TMP_職員_退職含む.職員氏名,")
        cmd.AppendLine("  TMP_職員_退職含む.所属名,")
        cmd.AppendLine("  TMP_職員_退職含む.配属名,")
        cmd.AppendLine("  TMP_職員_退職含む.入職年月日,")
        cmd.AppendLine("  TMP_職員_退職含む.退職年月日,")

        cmd.AppendLine("  M_職員.採用年月日,")
        cmd.AppendLine("  M_職員.基礎年金番号,")
        cmd.AppendLine("  M_職員.被保険者整理番号,")
        cmd.AppendLine("  M_職員.資格取得年月日,")
        cmd.AppendLine("  M_職員.資格喪失年月日,")

        cmd.AppendLine("  M_職員.備考,")

        '社会保険_確定から抽出取得
        cmd.AppendLine("  (")
        ' Each of these four subqueries picks the member's R_社会保険_確定 row whose 適用年月 equals that
        ' member's maximum 適用年月, that is, the latest month. More than one row at that month makes
        ' the subquery return several values and the query fails. No row yields NULL, which the
        ' IsNumeric checks below skip.
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      決定報酬月額（健保）")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_社会保険_確定")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = " & SyokuinID.ToString)
        cmd.AppendLine("      AND 適用年月 = (SELECT MAX(適用年月) FROM R_社会保険_確定 WHERE 職員ID = TMP_職員_退職含む.職員ID)")
        cmd.AppendLine("  ) AS 決定報酬月額（健保）,")

        cmd.AppendLine("  (")
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      決定等級（健保）")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_社会保険_確定")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = " & SyokuinID.ToString)
        cmd.AppendLine("      AND 適用年月 = (SELECT MAX(適用年月) FROM R_社会保険_確定 WHERE 職員ID = TMP_職員_退職含む.職員ID)")
        cmd.AppendLine("  ) AS 決定等級（健保）,")

        cmd.AppendLine("  (")
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      決定報酬月額（厚年）")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_社会保険_確定")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = " & SyokuinID.ToString)
        cmd.AppendLine("      AND 適用年月 = (SELECT MAX(適用年月) FROM R_社会保険_確定 WHERE 職員ID = TMP_職員_退職含む.職員ID)")
        cmd.AppendLine("  ) AS 決定報酬月額（厚年）,")

        cmd.AppendLine("  (")
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      決定等級（厚年）")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_社会保険_確定")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = " & SyokuinID.ToString)
        cmd.AppendLine("      AND 適用年月 = (SELECT MAX(適用年月) FROM R_社会保険_確定 WHERE 職員ID = TMP_職員_退職含む.職員ID)")
        cmd.AppendLine("  ) AS 決定等級（厚年）,")

        cmd.AppendLine("  (")
        cmd.AppendLine("    SELECT")
        ' 改定年月 is that same latest 適用年月, so it always describes the month the four amounts and
        ' grades above were read from.
        cmd.AppendLine("      MAX(適用年月)")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_社会保険_確定")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
        cmd.AppendLine("  ) AS 改定年月,")

        cmd.AppendLine("  (")
        ' The R_有給管理 subqueries match the form's SyoriNendo. A year with no row gives NULL, and
        ' the paid-leave boxes then keep their previous text.
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      付与日数")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_有給管理")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
        cmd.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        cmd.AppendLine("  ) AS 付与日数,")

        cmd.AppendLine("  (")
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      繰越日数")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_有給管理")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
        cmd.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        cmd.AppendLine("  ) AS 繰越日数,")

        cmd.AppendLine("  (")
        cmd.AppendLine("    SELECT")
        cmd.AppendLine("      合計日数")
        cmd.AppendLine("    FROM")
        cmd.AppendLine("      R_有給管理")
        cmd.AppendLine("    WHERE")
        cmd.AppendLine("      職員ID = TMP_職員_退職含む.職員ID")
        cmd.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        cmd.AppendLine("  ) AS 合計日数,")

        '職員_部署
        cmd.AppendLine("  M_職員_部署.部署名,")
        cmd.AppendLine("  M_職員_部署.常勤換算,")

        '職員_資格
        cmd.AppendLine("  M_職員_資格.資格_1,")
        cmd.AppendLine("  M_職員_資格.資格_1_取得年月,")
        cmd.AppendLine("  M_職員_資格.資格_2,")
        cmd.AppendLine("  M_職員_資格.資格_2_取得年月,")
        cmd.AppendLine("  M_職員_資格.資格_3,")
        cmd.AppendLine("  M_職員_資格.資格_3_取得年月,")
        cmd.AppendLine("  M_職員_資格.資格_4,")
        cmd.AppendLine("  M_職員_資格.資格_4_取得年月,")
        cmd.AppendLine("  M_職員_資格.資格_5,")
        cmd.AppendLine("  M_職員_資格.資格_5_取得年月,")
        cmd.AppendLine("  M_職員_資格.資格_6,")
        cmd.AppendLine("  M_職員_資格.資格_6_取得年月,")

        '住民税
        If JuminzeiField.Over6gatu <> "" Then
            ' Over6gatu is inserted as a column name. This check and the one at 156 must stay in
            ' step, or the outer select names a column the T_KIHON derived table does not expose.
            cmd.AppendLine("  T_KIHON." & JuminzeiField.Over6gatu & ",")
        End If
        cmd.AppendLine("  T_KIHON.[6月住民税],")

        '自治体コード
        cmd.AppendLine("  M_職員.自治体コード,")

        '職員区分
        cmd.AppendLine("  M_職員.職員区分")

        cmd.AppendLine("FROM")

        ' Jet requires each additional join to be nested in parentheses. The three opening
        ' parentheses are closed one by one by the next three LEFT JOIN lines, and the fourth join
        ' stays outside them.
        cmd.AppendLine("  (((TMP_職員_退職含む")

        ' LEFT JOINs keep the TMP_職員_退職含む row even when a joined table has no row for the member;
        ' those columns then come back NULL.
        cmd.AppendLine("  LEFT JOIN M_職員 ON TMP_職員_退職含む.職員ID = M_職員.職員ID)")

        '職員_部署
        cmd.AppendLine("  LEFT JOIN M_職員_部署 ON TMP_職員_退職含む.職員ID = M_職員_部署.職員ID)")

        '職員_資格
        cmd.AppendLine("  LEFT JOIN M_職員_資格 ON TMP_職員_退職含む.職員ID = M_職員_資格.職員ID)")

        '住民税4月～
        cmd.AppendLine("  LEFT JOIN")
        ' The derived table reads 給与マスター from a separate database file through the IN clause. Its
        ' path is the first DB_KYUYO entry's FolderName joined to ClassDatabase.KYUYO.
        cmd.AppendLine("    (SELECT")
        cmd.AppendLine("       職員ID,")

        If JuminzeiField.Over6gatu <> "" Then
            cmd.AppendLine(JuminzeiField.Over6gatu & ",")
        End If
        cmd.AppendLine("       [6月住民税]")

        cmd.AppendLine("    FROM")
        cmd.AppendLine("      給与マスター IN '" & ClassDatabase.DB_KYUYO(0).FolderName & "\" & ClassDatabase.KYUYO & "') AS T_KIHON ON TMP_職員_退職含む.職員ID = T_KIHON.職員ID")

        cmd.AppendLine("WHERE")
        cmd.AppendLine("  TMP_職員_退職含む.職員ID = " & SyokuinID.ToString)

        Dim R As New ADODB.Recordset
        ' Open sits before the Try, so an error while opening propagates without reaching R.Close.
        ' Only the first row is read, even if the filter matches several.
        R.Open(cmd.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            If R.EOF = False Then

                ' Null text columns become an empty string, because DBNull.ToString returns
                ' String.Empty.
                TextBoxSyokuinID.Text = R.Fields("職員ID").Value.ToString
                TextBoxName.Text = R.Fields("職員氏名").Value.ToString
                TextBoxSyozoku.Text = R.Fields("所属名").Value.ToString
                TextBoxHaizoku.Text = R.Fields("配属名").Value.ToString

                If IsDate(R.Fields("入職年月日").Value) Then
                    Dim D As Date = CDate(R.Fields("入職年月日").Value)
                    ' The date is packed into an eight-digit yyyymmdd integer, year times 10000
                    ' plus month times 100 plus day. This is the form ConvertWarekiDate takes. A
                    ' NULL or non-date value leaves the box unchanged.
                    TextBoxSyusyokuDate.Text = ConvertWarekiDate(D.Year * 10000 + D.Month * 100 + D.Day)
                End If

                If IsDate(R.Fields("退職年月日").Value) Then
                    Dim D As Date = CDate(R.Fields("退職年月日").Value)
                    TextBoxTaisyokuDate.Text = ConvertWarekiDate(D.Year * 10000 + D.Month * 100 + D.Day)
                End If

                If IsDate(R.Fields("採用年月日").Value) Then
                    Dim D As Date = CDate(R.Fields("採用年月日").Value)
                    TextBoxSaiyouDate.Text = ConvertWarekiDate(D.Year * 10000 + D.Month * 100 + D.Day)
                End If

                TextBoxNenkinNo.Text = R.Fields("基礎年金番号").Value.ToString
                TextBoxSeiriNo.Text = R.Fields("被保険者整理番号").Value.ToString

                ' 資格取得年月日 and 資格喪失年月日 are already stored as numbers, so IsNumeric guards them and
                ' they go to ConvertWarekiDate without the packing used above.
                If IsNumeric(R.Fields("資格取得年月日").Value) Then
                    TextBoxNenkinSyutokuDate.Text = ConvertWarekiDate(CInt(R.Fields("資格取得年月日").Value))
                End If

                If IsNumeric(R.Fields("資格喪失年月日").Value) Then
                    TextBoxNenkinSousituDate.Text = ConvertWarekiDate(CInt(R.Fields("資格喪失年月日").Value))
                End If

                If IsNumeric(R.Fields("決定報酬月額（健保）").Value) Then
                    ' The amount is shown in thousands. CInt rounds half to even, so 280000 shows
                    ' "280" and 282500 (282.5) shows "282". Zero shows "0" under "#,##0".
                    TextBoxKenpoGetugaku.Text = CInt(CInt(R.Fields("決定報酬月額（健保）").Value) / 1000).ToString("#,##0")
                End If
                If IsNumeric(R.Fields("決定等級（健保）").Value) Then
                    TextBoxKenpoToukyu.Text = CInt(R.Fields("決定等級（健保）").Value).ToString
                End If

                If IsNumeric(R.Fields("決定報酬月額（厚年）").Value) Then
                    TextBoxKounenGetugaku.Text = CInt(CInt(R.Fields("決定報酬月額（厚年）").Value) / 1000).ToString("#,##0")
                End If
                If IsNumeric(R.Fields("決定等級（厚年）").Value) Then
                    TextBoxKounenTopukyu.Text = CInt(R.Fields("決定等級（厚年）").Value).ToString
                End If

                If IsNumeric(R.Fields("改定年月").Value) Then
                    TextBoxKaiteiMonth.Text = ConvertWarekiMonth(CInt(R.Fields("改定年月").Value))
                End If

                If IsNumeric(R.Fields("6月住民税").Value) Then
                    ' The "#,###" format prints nothing for zero, so a 0 tax amount leaves the box
                    ' blank rather than showing "0".
                    TextBoxJuminZei6.Text = CInt(R.Fields("6月住民税").Value).ToString("#,###")
                End If
                ' With no Over6gatu column TextBoxJuminZei7 is cleared. With the column present
                ' but NULL, the box keeps its earlier text.
                If JuminzeiField.Over6gatu <> "" Then
                    If IsNumeric(R.Fields(JuminzeiField.Over6gatu).Value) Then
                        TextBoxJuminZei7.Text = CInt(R.Fields(JuminzeiField.Over6gatu).Value).ToString("#,###")
                    End If
                Else
                    TextBoxJuminZei7.Text = ""
                End If

                If IsNumeric(R.Fields("自治体コード").Value) Then
                    ComboBoxSelect(ComboBoxJuminZeiNoufu, CInt(R.Fields("自治体コード").Value))
                End If

                If IsNumeric(R.Fields("付与日数").Value) Then
                    ' "##0.00" always shows two decimals, so 10.5 displays as "10.50".
                    TextBoxYukyuFuyo.Text = CDbl(R.Fields("付与日数").Value).ToString("##0.00")
                End If
                If IsNumeric(R.Fields("繰越日数").Value) Then
                    TextBoxYukyuKurikosi.Text = CDbl(R.Fields("繰越日数").Value).ToString("##0.00")
                End If
                If IsNumeric(R.Fields("合計日数").Value) Then
                    TextBoxFuyoDays.Text = CDbl(R.Fields("合計日数").Value).ToString("##0.00")
                End If

                ' The department name is written straight into the combo's text, so a name missing
                ' from its list still appears, and NULL gives an empty text.
                ComboBoxBusyo.Text = R.Fields("部署名").Value.ToString

                If IsNumeric(R.Fields("常勤換算").Value) Then
                    ' One decimal is shown: 0.5 displays as "0.5" and 1 as "1.0".
                    TextBoxJoukinKanzan.Text = CDbl(R.Fields("常勤換算").Value).ToString("0.0")
                End If

                '資格
                For n As Integer = 0 To Shikaku.Count - 1

                    Dim code As Integer = If(IsDBNull(R.Fields("資格_" & (n + 1).ToString).Value), 0, CInt(R.Fields("資格_" & (n + 1).ToString).Value))
                    If code <> 0 Then
                        ' A nonzero code ticks the box, but a zero or NULL code never unticks it,
                        ' so ticks already on the form survive.
                        Shikaku(n).Check.Checked = True
                    End If

                    ' A NULL month becomes 0 and is still passed to ConvertWarekiMonth, so each
                    ' month box is overwritten on every load, unlike the guarded fields above.
                    Dim month As Integer = If(Not IsDBNull(R.Fields("資格_" & (n + 1).ToString & "_取得年月").Value), CInt(R.Fields("資格_" & (n + 1).ToString & "_取得年月").Value), 0)
                    Shikaku(n).Month.Text = ConvertWarekiMonth(month)

                Next

                If IsNumeric(R.Fields("職員区分").Value) Then
                    ComboBoxSelect(ComboBoxSyokuinKubun, CInt(R.Fields("職員区分").Value))
                End If

                '処遇改善
                LoadSyoguKaizen(SyoguKaizenBaseNendo)

                TextBoxBiko.Text = R.Fields("備考").Value.ToString

            Else
                ' A missing member only shows an error; every control keeps its prior contents.
                MessageBox.Show(Me, "職員ID = " & SyokuinID.ToString & "は取得できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Finally
            ' Close runs even when a field lookup or conversion throws partway through filling the
            ' controls.
            R.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The selection is cleared first, so an index matching no item leaves nothing selected. Every
    ''' item must be a ComboItem or CType throws. Index is compared to ComboItem.Data, not list
    ''' position, and the first match wins.
    ''' </summary>
    Private Sub ComboBoxSelect(cmb As ComboBox, index As Integer)

        cmb.SelectedIndex = -1

        For n As Integer = 0 To cmb.Items.Count - 1
            Dim item As ModuleComboListBox.ComboItem = CType(cmb.Items(n), ModuleComboListBox.ComboItem)
            If item.Data = index Then
                cmb.SelectedIndex = n
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' The SyoriNendo parameter hides the form's SyoriNendo used in LoadSyokuin, so this query
    ''' filters on the year the caller passes.
    ''' </summary>
    Private Sub LoadSyoguKaizen(SyoriNendo As Integer)

        Dim cmd As New System.Text.StringBuilder

        cmd.AppendLine("SELECT")
        cmd.AppendLine("  *")
        cmd.AppendLine("FROM")
        cmd.AppendLine("  M_職員_処遇改善")
        cmd.AppendLine("WHERE")
        cmd.AppendLine("  M_職員_処遇改善.職員ID = " & SyokuinID.ToString)
        cmd.AppendLine("  AND M_職員_処遇改善.処理年度 = " & SyoriNendo.ToString)

        Dim R As New ADODB.Recordset
        R.Open(cmd.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' With no matching row, the 俸給 boxes and all four grids are left exactly as they were.
            If R.EOF = False Then

                Dim code As Integer

                '俸給表
                code = If(IsDBNull(R.Fields("俸給_コード").Value), 0, CInt(R.Fields("俸給_コード").Value))
                If code > 0 Then
                    TextBoxHoukyu_1.Text = code.ToString
                Else
                    TextBoxHoukyu_1.Text = ""
                End If

                code = If(IsDBNull(R.Fields("俸給_級").Value), 0, CInt(R.Fields("俸給_級").Value))
                If code > 0 Then
                    TextBoxHoukyu_2.Text = code.ToString
                Else
                    TextBoxHoukyu_2.Text = ""
                End If

                code = If(IsDBNull(R.Fields("俸給_号").Value), 0, CInt(R.Fields("俸給_号").Value))
                If code > 0 Then
                    TextBoxHoukyu_3.Text = code.ToString
                Else
                    TextBoxHoukyu_3.Text = ""
                End If

                '常勤
                If gridJoukin_1.Rows.Count > 0 AndAlso gridJoukin_2.Rows.Count > 0 Then

                    Dim allCount As Integer = gridJoukin_1.ColumnCount
                    Dim kanriCount As Integer = gridJoukin_2.ColumnCount

                    For n As Integer = 0 To allCount + kanriCount - 1
                        If n < allCount Then
                            If IsNumeric(R.Fields("処遇改善_" & (n + 1).ToString).Value) Then
                                Dim code2 As Double = 0
                                ' Fields 処遇改善_10 and 処遇改善_11 (n = 9 or 10) are divided by 1000 and
                                ' passed to RoundDown with 3 digits, so 12345 becomes 12.345
                                ' before rounding. The test uses the overall n, so these land in
                                ' whichever grid n falls in.
                                If n = 9 OrElse n = 10 Then
                                    code2 = RoundDown(CInt(R.Fields("処遇改善_" & (n + 1).ToString).Value) / 1000, 3)
                                Else
                                    code2 = CInt(R.Fields("処遇改善_" & (n + 1).ToString).Value)
                                End If
                                ' Zero values are not written, so the cell keeps whatever it held
                                ' before.
                                If code2 <> 0 Then
                                    gridJoukin_1.Rows(0).Cells(n).Value = code2
                                End If
                            End If
                        ElseIf n >= allCount AndAlso n < allCount + kanriCount Then
                            If IsNumeric(R.Fields("処遇改善_" & (n + 1).ToString).Value) Then
                                Dim code2 As Double = 0
                                If n = 9 OrElse n = 10 Then
                                    code2 = RoundDown(CInt(R.Fields("処遇改善_" & (n + 1).ToString).Value) / 1000, 3)
                                Else
                                    code2 = CInt(R.Fields("処遇改善_" & (n + 1).ToString).Value)
                                End If
                                If code2 <> 0 Then
                                    gridJoukin_2.Rows(0).Cells(n - allCount).Value = code2
                                End If
                            End If
                        End If
                    Next

                End If

                '非常勤
                If gridHijoukin_1.Rows.Count > 0 AndAlso gridHijoukin_2.Rows.Count > 0 Then

                    Dim col As Integer = gridHijoukin_1.ColumnCount
                    Dim col2 As Integer = gridHijoukin_2.ColumnCount

                    ' The 非常勤 grids are numbered separately from 1: gridHijoukin_1 reads 非常勤_時間_1
                    ' onward and gridHijoukin_2 reads 非常勤_日_1 onward. Both are converted to
                    ' Integer.
                    For n As Integer = 0 To col - 1

                        If IsNumeric(R.Fields("非常勤_時間_" & (n + 1).ToString).Value) Then
                            Dim code2 As Integer = CInt(R.Fields("非常勤_時間_" & (n + 1).ToString).Value)
                            If code2 <> 0 Then
                                gridHijoukin_1.Rows(0).Cells(n).Value = code2
                            End If

                        End If

                    Next

                    For n As Integer = 0 To col2 - 1

                        If IsNumeric(R.Fields("非常勤_日_" & (n + 1).ToString).Value) Then
                            Dim code2 As Integer = CInt(R.Fields("非常勤_日_" & (n + 1).ToString).Value)
                            If code2 <> 0 Then
                                gridHijoukin_2.Rows(0).Cells(n).Value = code2
                            End If

                        End If

                    Next

                End If

            End If

        Finally

            ' The recordset is closed whether or not a row was found or a conversion threw.
            R.Close()

        End Try

    End Sub

    Private Function CheckSyokuinData() As Boolean

        ' result starts at True and is returned unchanged, so callers receive True whatever the
        ' form holds.
        Dim result As Boolean = True

        Return result

    End Function

End Class
