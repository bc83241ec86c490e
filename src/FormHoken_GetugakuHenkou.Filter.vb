' Fills the monthly-change grid for the current calculation month from one ADO query over the
' staff master, calculation flags, affiliation and assignment masters, and the monthly-change
' report table. The loader first turns the three combo selections and an optional name prefix into
' extra WHERE fragments, calls SetGetugakuHenkou, then builds the SELECT with fixed month, flag
' and retirement conditions and an ORDER BY picked from SyahoSort. Each record becomes one grid
' row whose cells are written by column position, partly out of order. Both combo handlers reload
' only when every combo has a selection, and the count label is refreshed after each load.
Imports AldaZo.ModuleComboListBox
Imports System.Text

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 月額変更グリッドの設定
    ''' </summary>
    Private Sub SetGridGetugakuHenkou(ByRef Bumon As ModuleComboListBox.ComboItem, ByVal Haizoku As ModuleComboListBox.ComboItem, ByVal Kinmu As ModuleComboListBox.ComboItem, ByVal GetugakuHenkousya As Boolean, Optional ByVal SyokuinName As String = "")
        ' The wait cursor and redraw suspension are set before the outer Try, whose Finally
        ' restores both even if the query or a cell conversion throws.
        Me.Cursor = Cursors.WaitCursor
        ModuleMessages.SetRedraw(gridSantei.Handle, 0)
        Dim rs As ADODB.Recordset
        Dim sql As StringBuilder
        Dim i As Integer
        ' Holds complete boolean expressions; each is later appended after the fixed conditions
        ' with a leading AND.
        Dim WhereArray As New ArrayList

        '部門条件の作成
        If Bumon.Data >= 0 Then WhereArray.Add("LINK_職員マスター.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")

        '配属条件の作成
        If Haizoku.Data >= 0 Then WhereArray.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")

        '勤務種別条件の作成
        If Kinmu.Data >= 0 Then WhereArray.Add("LINK_職員マスター.勤務種別 = " & Kinmu.Data)

        ' Prefix match on either the concatenated surname and given name or the kana reading, so
        ' input 山 matches 山田 as well as a reading starting with it.
        If SyokuinName <> "" Then
            Dim strsei_mei As String
            Dim safeName As String = Replace(SyokuinName, "'", "''")
            strsei_mei = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & safeName & "%' OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & safeName & "%')"
            WhereArray.Add(strsei_mei)
        End If

        ' Called on every reload, before the grid is cleared and the query is built.
        SetGetugakuHenkou()

        Try
            ' Rows are cleared before querying, so a reload with no matches leaves the grid empty.
            gridSantei.Rows.Clear()

            '月額変更グリッドのセット
            sql = New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
            sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
            sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
            sql.AppendLine("  LINK_職員マスター.生年月日,")
            sql.AppendLine("  LINK_職員マスター.性別,")
            sql.AppendLine("  LINK_所属マスター.所属ID,")
            sql.AppendLine("  LINK_配属マスター.配属ID,")
            sql.AppendLine("  R_社会保険_月額変更届.*,")
            sql.AppendLine("  M_職員.被保険者整理番号,")
            sql.AppendLine("  M_職員.パート区分")
            sql.AppendLine("FROM")
            ' Each LEFT JOIN is wrapped in its own parentheses, the form Access SQL requires when
            ' chaining several joins.
            sql.AppendLine("  ((((((LINK_職員マスター")
            sql.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
            ' Because the WHERE clause tests columns of this table, staff without a matching
            ' report row are dropped, so this join behaves like an inner join.
            sql.AppendLine("  LEFT JOIN R_社会保険_月額変更届 ON LINK_職員マスター.職員ID = R_社会保険_月額変更届.職員ID)")
            sql.AppendLine("  LEFT JOIN M_職員_社会保険 ON LINK_職員マスター.職員ID = M_職員_社会保険.職員ID)")
            sql.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
            sql.AppendLine("  LEFT JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
            sql.AppendLine("WHERE")
            ' Only report rows for SanteiMonth whose monthly-change flag is 1 are listed.
            sql.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
            sql.AppendLine("  AND R_社会保険_月額変更届.月額変更 = " & 1)

            '月額変更届のみ、定時改定のみかの条件分岐
            If GetugakuHenkousya = True Then
                sql.AppendLine("  AND R_社会保険_月額変更届.改定 = True")
            End If

            ' A staff member stays if at least one of the pension or health-insurance calculation
            ' flags is 1.
            sql.AppendLine("  AND (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)") '非計算対象者を除外する
            ' Staff with no retirement date, or retiring on or after taisyokuDate, are kept; the
            ' date is inlined as an Access # literal.
            sql.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")

            If WhereArray.Count > 0 Then
                For i = 0 To WhereArray.Count - 1
                    sql.AppendLine("AND " & WhereArray.Item(i))
                Next
            End If

            sql.AppendLine("ORDER BY")
            ' Sorting by insured number pads it to ten digits so text order matches numeric order,
            ' e.g. 42 becomes 0000000042 and sorts before 0000000100.
            Select Case SyahoSort
                Case enumSyahoSort.Furigana
                    sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
                Case enumSyahoSort.TuutiNo
                    sql.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")
                Case Else
                    sql.AppendLine("  LINK_所属マスター.所属ID,")
                    sql.AppendLine("  LINK_配属マスター.配属ID,")
                    sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            End Select

            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB)
            ' The inner Try guarantees the recordset is closed even if filling a row fails
            ' partway.
            Try
                Do Until rs.EOF
                    Dim row As New DataGridViewRow
                    Dim intSogaku As Integer = 0
                    Dim intKei As Integer = 0
                    ' CreateCells gives the row the grid's column layout so cells can be addressed
                    ' by index before the row is added.
                    row.CreateCells(gridSantei)

                    ' pos walks the columns left to right; column 5 is left blank and columns 8 to
                    ' 21 are skipped here and filled further down.
                    Dim pos As Integer = 0      '列位置
                    row.Cells(pos).Value = rs.Fields("改定").Value : pos += 1
                    row.Cells(pos).Value = CInt(rs.Fields("職員ID").Value) : pos += 1
                    row.Cells(pos).Value = rs.Fields("職員氏名").Value.ToString : pos += 1            '２

                    'パート区分
                    If IsNumeric(rs.Fields("パート区分").Value) Then
                        If CInt(rs.Fields("パート区分").Value) = 1 Then
                            row.Cells(pos).Value = strPartKubun(1)
                        Else
                            row.Cells(pos).Value = strPartKubun(0)
                        End If
                    Else
                        row.Cells(pos).Value = strPartKubun(0)
                    End If
                    pos += 1

                    row.Cells(pos).Value = rs.Fields("被保険者整理番号").Value.ToString : pos += 1    '４
                    pos += 1    '５
                    row.Cells(pos).Value = rs.Fields("生年月日").Value.ToString : pos += 1            '６
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("性別").Value), CInt(rs.Fields("性別").Value), 0) : pos += 1
                    ' Jumps from column 8 to 22; the previous and decided amounts fill 8 to 20 and
                    ' the application month fills 21 later.
                    pos += 14   '８～２１は後でセット

                    ' The three month groups write month, cash and in-kind into columns 22 to 30,
                    ' with non-numeric values as 0; intKei sums cash and in-kind per month into
                    ' intSogaku, e.g. 200000+5000, 210000+0 and 190000+5000 give 610000.
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届月_1").Value), CInt(rs.Fields("変更届月_1").Value), 0) : pos += 1     '２２＝１ヶ月目の月
                    intKei += If(IsNumeric(rs.Fields("変更届額_1").Value), CInt(rs.Fields("変更届額_1").Value), 0)      '現金給与額
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届額_1").Value), CInt(rs.Fields("変更届額_1").Value), 0) : pos += 1     '２３＝１ヶ月目の現金
                    intKei += If(IsNumeric(rs.Fields("変更届現物_1").Value), CInt(rs.Fields("変更届現物_1").Value), 0)  '現物給与額
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届現物_1").Value), CInt(rs.Fields("変更届現物_1").Value), 0) : pos += 1 '２４＝現物
                    intSogaku += intKei : intKei = 0

                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届月_2").Value), CInt(rs.Fields("変更届月_2").Value), 0) : pos += 1
                    intKei += If(IsNumeric(rs.Fields("変更届額_2").Value), CInt(rs.Fields("変更届額_2").Value), 0)
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届額_2").Value), CInt(rs.Fields("変更届額_2").Value), 0) : pos += 1
                    intKei += If(IsNumeric(rs.Fields("変更届現物_2").Value), CInt(rs.Fields("変更届現物_2").Value), 0)
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届現物_2").Value), CInt(rs.Fields("変更届現物_2").Value), 0) : pos += 1
                    intSogaku += intKei : intKei = 0

                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届月_3").Value), CInt(rs.Fields("変更届月_3").Value), 0) : pos += 1
                    intKei += If(IsNumeric(rs.Fields("変更届額_3").Value), CInt(rs.Fields("変更届額_3").Value), 0)
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届額_3").Value), CInt(rs.Fields("変更届額_3").Value), 0) : pos += 1
                    intKei += If(IsNumeric(rs.Fields("変更届現物_3").Value), CInt(rs.Fields("変更届現物_3").Value), 0)
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("変更届現物_3").Value), rs.Fields("変更届現物_3").Value, 0) : pos += 1
                    intSogaku += intKei

                    ' Columns 31 to 33 take the stored total, three-month average and corrected
                    ' average, with DBNull shown as 0.
                    row.Cells(pos).Value = If(IsDBNull(rs.Fields("総計").Value), 0, CInt(rs.Fields("総計").Value)) : pos += 1
                    row.Cells(pos).Value = If(IsDBNull(rs.Fields("３月平均").Value), 0, CInt(rs.Fields("３月平均").Value)) : pos += 1
                    row.Cells(pos).Value = If(IsDBNull(rs.Fields("修正平均").Value), 0, CInt(rs.Fields("修正平均").Value)) : pos += 1

                    pos = 21
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("適用年月").Value), CInt(rs.Fields("適用年月").Value), 0)   '２１＝適用年月

                    pos = 8
                    ' Columns 8 to 20 hold previous and decided amounts in thousands of yen, each
                    ' followed by a 千円 label cell and a grade, plus the previous revision month in
                    ' 14; CInt rounds half to even, so 236500 shows 236 and 237500 shows 238.
                    row.Cells(pos).Value = CInt(CInt(If(IsNumeric(rs.Fields("従前報酬月額（健保）").Value), rs.Fields("従前報酬月額（健保）").Value, 0)) / 1000) : pos += 1
                    row.Cells(pos).Value = "千円" : pos += 1
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("従前等級（健保）").Value), rs.Fields("従前等級（健保）").Value, 0) : pos += 1
                    row.Cells(pos).Value = CInt(CInt(If(IsNumeric(rs.Fields("従前報酬月額（厚年）").Value), rs.Fields("従前報酬月額（厚年）").Value, 0)) / 1000) : pos += 1
                    row.Cells(pos).Value = "千円" : pos += 1
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("従前等級（厚年）").Value), rs.Fields("従前等級（厚年）").Value, 0) : pos += 1
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("従前改定年月").Value), rs.Fields("従前改定年月").Value, 0) : pos += 1
                    row.Cells(pos).Value = CInt(CInt(If(IsNumeric(rs.Fields("決定報酬月額（健保）").Value), rs.Fields("決定報酬月額（健保）").Value, 0)) / 1000) : pos += 1
                    row.Cells(pos).Value = "千円" : pos += 1
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("決定等級（健保）").Value), rs.Fields("決定等級（健保）").Value, 0) : pos += 1
                    row.Cells(pos).Value = CInt(CInt(If(IsNumeric(rs.Fields("決定報酬月額（厚年）").Value), rs.Fields("決定報酬月額（厚年）").Value, 0)) / 1000) : pos += 1
                    row.Cells(pos).Value = "千円" : pos += 1
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("決定等級（厚年）").Value), rs.Fields("決定等級（厚年）").Value, 0)

                    ' The retroactive payment goes to column 34, column 35 is skipped and the
                    ' remarks go to column 36.
                    pos = 34
                    row.Cells(pos).Value = If(IsNumeric(rs.Fields("遡及支払額").Value), rs.Fields("遡及支払額").Value, 0) : pos += 1

                    pos += 1
                    row.Cells(pos).Value = rs.Fields("備考").Value.ToString : pos += 1

                    gridSantei.Rows.Add(row)
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try

            ' Moves focus to column 8, the first previous-amount cell, in the current row once
            ' rows exist.
            If gridSantei.Rows.Count > 0 Then
                gridSantei.CurrentCell = gridSantei.Rows(gridSantei.CurrentCell.RowIndex).Cells(8)
            End If

        Finally
            ModuleMessages.SetRedraw(gridSantei.Handle, 1)
            gridSantei.Refresh()
            Me.Cursor = Cursors.Default
        End Try

        ' The label uses GetGetugakuHenkouCount, which is not passed the combo or name filters,
        ' rather than the grid's row count.
        SanteiCount = GetGetugakuHenkouCount()
        LabelSanteiCount.Text = "合計 " & SanteiCount.ToString & "名"

    End Sub

    ''' <summary>
    ''' Returns False while any combo has no selection, since the handlers index Items with
    ''' SelectedIndex and -1 would throw.
    ''' </summary>
    Private Function checkComboBox() As Boolean
        If ComboBoxSyozoku.SelectedIndex < 0 Then Return False
        If ComboBoxHaizoku.SelectedIndex < 0 Then Return False
        If ComboBoxKinmuSyubetu.SelectedIndex < 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Reloads with the three current combo items and the checkbox state; no name is passed, so the
    ''' name filter is not applied from here.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSyozoku.SelectedIndexChanged
        If checkComboBox() = True Then
            Dim Bumon As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Haizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Kinmu As ModuleComboListBox.ComboItem = DirectCast(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridGetugakuHenkou(Bumon, Haizoku, Kinmu, CheckBoxGetugakuHenkou.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Same reload as the affiliation handler, triggered by a change of assignment.
    ''' </summary>
    Private Sub ComboBoxHaizoku_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHaizoku.SelectedIndexChanged
        If checkComboBox() = True Then
            Dim Bumon As ModuleComboListBox.ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Haizoku As ModuleComboListBox.ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim Kinmu As ModuleComboListBox.ComboItem = DirectCast(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridGetugakuHenkou(Bumon, Haizoku, Kinmu, CheckBoxGetugakuHenkou.Checked)
        End If
    End Sub

End Class
