' Fills the calculation-basis grid and its two filter combo boxes from the database, and builds a
' summary query over the same records. SetComboSyozoku and SetComboHaizoku load the department and
' assignment lists, each headed by an "all" entry whose value is -1. SetGridSanteiKiso reads those
' selections, plus a work type and an optional name, and treats any value of 0 or more as a
' filter. It first calls SetSanteiKiso and refreshes the head count, then queries the rows for
' SanteiMonth and copies each one into fixed grid columns. CreateSanteiSQL writes a similar query
' without the staff filters and sorts it by the same SyahoSort rule.
Imports AldaZo.ModuleComboListBox
Imports AldaZo.ClassDatabase
Imports AldaZo.ModuleMessages
Imports AldaZo.ModuleSortDisplay

Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

#Region "メンバー"

#End Region

#Region "基礎データ[算定者]を表示"

    ''' <summary>
    ''' Rebuilds gridSantei from scratch. Each ComboItem acts as a filter only when its Data is 0 or
    ''' more, and an empty SyokuinName adds no name filter.
    ''' </summary>
    Private Sub SetGridSanteiKiso(ByRef Bumon As ComboItem, ByVal Haizoku As ComboItem, ByVal Kinmu As ComboItem, Optional ByVal SyokuinName As String = "")

        Me.Cursor = Cursors.WaitCursor
        ' Redraw stays off while rows are added, and the outer Finally turns it back on even if
        ' the query or a field conversion throws.
        SetRedraw(gridSantei.Handle, 0)

        Dim rs As ADODB.Recordset
        Dim strSQL As System.Text.StringBuilder
        Dim wList As ArrayList = New ArrayList
        Dim sqlWhere As String
        Dim i As Integer
        Dim r As DataGridViewRow
        Dim preMonth As Integer
        Dim Member As Integer       'メンバー計
        ' Department and assignment are matched by their text, because LINK_職員マスター stores names
        ' and the master tables are joined on those names.
        If Bumon.Data >= 0 Then
            ' Single quotes are doubled so a name containing one stays inside the SQL literal. For
            ' example, 山'田 becomes '山''田'.
            wList.Add("LINK_職員マスター.所属名 = '" & Replace(Bumon.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            wList.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If
        If Kinmu.Data >= 0 Then
            ' Work type is compared as a number, so it needs no quoting.
            wList.Add("LINK_職員マスター.勤務種別 = " & Kinmu.Data)
        End If
        If SyokuinName <> "" Then
            ' Prefix match on either the surname and given name run together with no space, or the
            ' kana reading. Typing 山田 matches 山田太郎 as well as a reading that starts with 山田.
            sqlWhere = "(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & Replace(SyokuinName, "'", "''") & "%' OR " & "LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & Replace(SyokuinName, "'", "''") & "%')"
            wList.Add(sqlWhere)
        End If

        ' Runs before the grid query, so the SELECT below sees whatever this step writes for the
        ' month.
        SetSanteiKiso()     '算定基礎作成
        ' Counted once the rows are made, on first open and after a recount alike.
        SanteiCount = GetTaisyouNinzu()
        LabelSanteiCount.Text = "合計 " & SanteiCount.ToString() & "名"

        Try
            gridSantei.Rows.Clear()

            strSQL = New System.Text.StringBuilder
            strSQL.AppendLine("SELECT")
            strSQL.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
            strSQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
            strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
            strSQL.AppendLine("  LINK_職員マスター.生年月日,")
            strSQL.AppendLine("  LINK_職員マスター.性別,")
            strSQL.AppendLine("  LINK_所属マスター.所属ID,")
            strSQL.AppendLine("  LINK_配属マスター.配属ID,")
            strSQL.AppendLine("  LINK_計算区分.年金,")
            strSQL.AppendLine("  LINK_計算区分.医療保険,")
            strSQL.AppendLine("  R_社会保険_月額変更届.*,")    '算定者
            strSQL.AppendLine("  M_職員.被保険者整理番号,")
            strSQL.AppendLine("  M_職員.パート区分")
            strSQL.AppendLine("FROM")
            ' The nested parentheses are the form Access SQL needs for several joins. Because the
            ' WHERE clause tests R_社会保険_月額変更届 columns, staff with no report row for SanteiMonth
            ' drop out despite the LEFT JOIN.
            strSQL.AppendLine("  ((((((LINK_職員マスター")
            strSQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
            strSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
            strSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
            strSQL.AppendLine("  LEFT JOIN R_社会保険_月額変更届 ON LINK_職員マスター.職員ID = R_社会保険_月額変更届.職員ID)")
            strSQL.AppendLine("  LEFT JOIN M_職員_社会保険 ON LINK_職員マスター.職員ID = M_職員_社会保険.職員ID)")
            strSQL.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
            strSQL.AppendLine("WHERE")
            strSQL.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
            ' Keeps only records whose 月額変更 flag is unset or 0.
            strSQL.AppendLine("  AND (R_社会保険_月額変更届.月額変更 IS NULL OR R_社会保険_月額変更届.月額変更 = " & 0 & ")")
            ' Only staff covered by pension or health insurance are listed.
            strSQL.AppendLine("  AND (LINK_計算区分.年金 = 1 OR LINK_計算区分.医療保険 = 1)")
            ' taisyokuDate is written as an Access #date# literal. Staff with no retirement date,
            ' or one on or after it, are kept.
            strSQL.AppendLine("  AND (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & taisyokuDate & "#)")
            If wList.Count > 0 Then
                For i = 0 To wList.Count - 1
                    ' Each filter from the combos or the name box is added with AND after the
                    ' fixed conditions.
                    strSQL.AppendLine("AND " & CStr(wList(i)))
                Next
            End If

            'Sort順序
            strSQL.AppendLine("ORDER BY")
            Select Case SyahoSort
                Case enumSyahoSort.Furigana
                    strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
                Case enumSyahoSort.TuutiNo
                    ' Zero-padding makes numeric text sort by value. For example, 12 becomes
                    ' 0000000012 and sorts after 0000000009 instead of before it.
                    strSQL.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")
                ' Default order is department, then assignment, then reading.
                Case Else
                    strSQL.AppendLine("  LINK_所属マスター.所属ID,")
                    strSQL.AppendLine("  LINK_配属マスター.配属ID,")
                    strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            End Select
            rs = New ADODB.Recordset
            ' A forward-only, read-only cursor is enough because the rows are read once, in order.
            rs.Open(strSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until rs.EOF
                    r = New DataGridViewRow
                    Member = 0
                    preMonth = 0
                    r.CreateCells(gridSantei)
                    ' Cell indexes are tied to the grid's column layout, so any column change must
                    ' be mirrored here. Column 1 starts unchecked and column 39 holds the reading.
                    r.Cells(0).Value = rs.Fields("改定").Value
                    r.Cells(1).Value = False
                    r.Cells(2).Value = CInt(rs.Fields("職員ID").Value)
                    r.Cells(3).Value = rs.Fields("職員氏名").Value.ToString
                    ' vbWide converts the reading to full-width characters, so half-width kana are
                    ' stored full-width in the grid.
                    r.Cells(39).Value = StrConv(rs.Fields("ﾌﾘｶﾞﾅ").Value.ToString, vbWide)

                    ' A 1 selects strPartKubun(1). Any other number, a null or a non-numeric value
                    ' falls back to strPartKubun(0).
                    If IsNumeric(rs.Fields("パート区分").Value) Then    'パート区分
                        If CInt(rs.Fields("パート区分").Value) = 1 Then
                            r.Cells(4).Value = strPartKubun(1)
                        Else
                            r.Cells(4).Value = strPartKubun(0)
                        End If
                    Else
                        r.Cells(4).Value = strPartKubun(0)
                    End If

                    r.Cells(5).Value = rs.Fields("被保険者整理番号").Value.ToString
                    r.Cells(7).Value = rs.Fields("生年月日").Value.ToString  '生年月日
                    ' This pattern turns a null or non-numeric field into 0, so cells never hold
                    ' DBNull.
                    r.Cells(8).Value = If(IsNumeric(rs.Fields("性別").Value), CInt(rs.Fields("性別").Value), 0) '性別
                    ' The three 変更届 month groups each fill three cells: month, cash amount and
                    ' in-kind amount.
                    r.Cells(9).Value = If(IsNumeric(rs.Fields("変更届月_1").Value), CInt(rs.Fields("変更届月_1").Value), 0)
                    Member += If(IsNumeric(rs.Fields("変更届額_1").Value), CInt(rs.Fields("変更届額_1").Value), 0)
                    r.Cells(10).Value = If(IsNumeric(rs.Fields("変更届額_1").Value), CInt(rs.Fields("変更届額_1").Value), 0)
                    Member += If(IsNumeric(rs.Fields("変更届現物_1").Value), CInt(rs.Fields("変更届現物_1").Value), 0)
                    r.Cells(11).Value = If(IsNumeric(rs.Fields("変更届現物_1").Value), CInt(rs.Fields("変更届現物_1").Value), 0)
                    preMonth += Member
                    Member = 0
                    r.Cells(12).Value = If(IsNumeric(rs.Fields("変更届月_2").Value), CInt(rs.Fields("変更届月_2").Value), 0)
                    Member += If(IsNumeric(rs.Fields("変更届額_2").Value), CInt(rs.Fields("変更届額_2").Value), 0)
                    r.Cells(13).Value = If(IsNumeric(rs.Fields("変更届額_2").Value), CInt(rs.Fields("変更届額_2").Value), 0)
                    Member += If(IsNumeric(rs.Fields("変更届現物_2").Value), CInt(rs.Fields("変更届現物_2").Value), 0)
                    r.Cells(14).Value = If(IsNumeric(rs.Fields("変更届現物_2").Value), CInt(rs.Fields("変更届現物_2").Value), 0)
                    preMonth += Member
                    Member = 0
                    r.Cells(15).Value = If(IsNumeric(rs.Fields("変更届月_3").Value), CInt(rs.Fields("変更届月_3").Value), 0)
                    Member += If(IsNumeric(rs.Fields("変更届額_3").Value), CInt(rs.Fields("変更届額_3").Value), 0)
                    r.Cells(16).Value = If(IsNumeric(rs.Fields("変更届額_3").Value), CInt(rs.Fields("変更届額_3").Value), 0)
                    Member += If(IsNumeric(rs.Fields("変更届現物_3").Value), CInt(rs.Fields("変更届現物_3").Value), 0)
                    r.Cells(17).Value = If(IsNumeric(rs.Fields("変更届現物_3").Value), rs.Fields("変更届現物_3").Value, 0)
                    preMonth += Member
                    ' These totals are tested with IsDBNull rather than IsNumeric, so a non-null,
                    ' non-numeric value would make CInt throw.
                    r.Cells(18).Value = If(IsDBNull(rs.Fields("総計").Value), 0, CInt(rs.Fields("総計").Value))
                    r.Cells(19).Value = If(IsDBNull(rs.Fields("３月平均").Value), 0, CInt(rs.Fields("３月平均").Value))

                    r.Cells(20).Value = If(IsDBNull(rs.Fields("修正平均").Value), 0, CInt(rs.Fields("修正平均").Value))
                    r.Cells(34).Value = If(IsNumeric(rs.Fields("適用年月").Value), CInt(rs.Fields("適用年月").Value), 0)
                    ' Yen amounts are shown in thousands. CInt rounds halves to even, so 250500
                    ' gives 250 and 251500 gives 252.
                    r.Cells(21).Value = CInt(CInt(If(IsNumeric(rs.Fields("従前報酬月額（健保）").Value), rs.Fields("従前報酬月額（健保）").Value, 0)) / 1000)
                    ' Each thousand-yen amount is followed by a fixed unit-label cell.
                    r.Cells(22).Value = "千円"
                    r.Cells(23).Value = If(IsNumeric(rs.Fields("従前等級（健保）").Value), rs.Fields("従前等級（健保）").Value, 0)
                    '厚生年金
                    r.Cells(24).Value = CInt(CInt(If(IsNumeric(rs.Fields("従前報酬月額（厚年）").Value), rs.Fields("従前報酬月額（厚年）").Value, 0)) / 1000)
                    r.Cells(25).Value = "千円"
                    r.Cells(26).Value = If(IsNumeric(rs.Fields("従前等級（厚年）").Value), rs.Fields("従前等級（厚年）").Value, 0)
                    r.Cells(27).Value = If(IsNumeric(rs.Fields("従前改定年月").Value), rs.Fields("従前改定年月").Value, 0)
                    '決定分
                    '健保
                    r.Cells(28).Value = CInt(CInt(If(IsNumeric(rs.Fields("決定報酬月額（健保）").Value), rs.Fields("決定報酬月額（健保）").Value, 0)) / 1000)
                    r.Cells(29).Value = "千円"
                    r.Cells(30).Value = If(IsNumeric(rs.Fields("決定等級（健保）").Value), rs.Fields("決定等級（健保）").Value, 0)
                    '厚生
                    r.Cells(31).Value = CInt(CInt(If(IsNumeric(rs.Fields("決定報酬月額（厚年）").Value), rs.Fields("決定報酬月額（厚年）").Value, 0)) / 1000)
                    r.Cells(32).Value = "千円"
                    r.Cells(33).Value = If(IsNumeric(rs.Fields("決定等級（厚年）").Value), rs.Fields("決定等級（厚年）").Value, 0)
                    r.Cells(35).Value = If(IsNumeric(rs.Fields("遡及支払額").Value), rs.Fields("遡及支払額").Value, 0)


                    r.Cells(36).Value = rs.Fields("備考").Value.ToString

                    r.Cells(37).Value = rs.Fields("年金").Value
                    r.Cells(38).Value = rs.Fields("医療保険").Value

                    gridSantei.Rows.Add(r)
                    rs.MoveNext()
                Loop
            Finally
                ' The recordset is closed even when filling a row fails partway.
                rs.Close()
            End Try
            If gridSantei.Rows.Count > 0 Then
                ' Keeps the current row and moves focus to column 9, the first month cell.
                gridSantei.CurrentCell = gridSantei.Rows(gridSantei.CurrentCell.RowIndex).Cells(9)
            End If
        Finally
            SetRedraw(gridSantei.Handle, 1)
            ' Refresh forces a repaint now that redraw is back on.
            gridSantei.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "コンボボックスの値を設定 基礎"

    Private Sub SetComboSyozoku()

        SetRedraw(ComboBoxSyozoku.Handle, 0)

        Try

            ComboBoxSyozoku.Items.Clear()
            ' The sentinel value -1 is what makes SetGridSanteiKiso skip the department filter.
            ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", -1, ""))
            Dim rs As ADODB.Recordset
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("SELECT")
            strSQL.AppendLine("  *")
            strSQL.AppendLine("FROM")
            strSQL.AppendLine("  LINK_所属マスター")
            strSQL.AppendLine("ORDER BY")
            strSQL.AppendLine("  所属ID")
            rs = New ADODB.Recordset
            rs.Open(strSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until rs.EOF
                    ' Entries come back ordered by 所属ID. Each one carries the name as text and the
                    ' ID as Data, and only the text is used for filtering.
                    ComboBoxSyozoku.Items.Add(New ComboItem(rs.Fields("所属名").Value.ToString, CInt(rs.Fields("所属ID").Value), ""))
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)

            ComboBoxSyozoku.Refresh()
        End Try

        If ComboBoxSyozoku.Items.Count > 0 Then
            ' Shows up to 100 entries at once before the drop-down scrolls. A list of 3
            ' departments plus "all" shows 4.
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ' Index 0 is the "all" entry, so a fresh load leaves the grid unfiltered by
            ' department.
            ComboBoxSyozoku.SelectedIndex = 0
        End If
    End Sub

#End Region

#Region "コンボボックスの値を設定 基礎"

    Private Sub SetComboHaizoku()

        ' Same pattern as the department list, but this one also shows the wait cursor, and the
        ' selection is set inside the Try block.
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxHaizoku.Handle, 0)

        Try
            ComboBoxHaizoku.Items.Clear()
            ComboBoxHaizoku.Items.Add(New ComboItem("すべての配属", -1, ""))
            Dim rs As ADODB.Recordset
            Dim strSQL As New System.Text.StringBuilder

            strSQL.AppendLine("SELECT")
            strSQL.AppendLine("  *")
            strSQL.AppendLine("FROM")
            strSQL.AppendLine("  LINK_配属マスター")
            strSQL.AppendLine("ORDER BY")
            strSQL.AppendLine("  配属ID")
            rs = New ADODB.Recordset
            rs.Open(strSQL.ToString(), DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until rs.EOF
                    ComboBoxHaizoku.Items.Add(New ComboItem(rs.Fields("配属名").Value.ToString, CInt(rs.Fields("配属ID").Value), ""))
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try

            ' The "all" entry added above guarantees at least one item whenever this point is
            ' reached.
            If ComboBoxHaizoku.Items.Count > 0 Then
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
            End If

        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region "SQL summary"
    ''' <summary>
    ''' Appends a complete query to the caller's builder and adds nothing else, so the caller should
    ''' pass an empty builder. allList chooses between every record for SanteiMonth and only the
    ''' revised ones.
    ''' </summary>
    Private Sub CreateSanteiSQL(ByRef strSQL As System.Text.StringBuilder, allList As Boolean)
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  R_社会保険_月額変更届.*,")    '算定者
        ' The name is joined with a full-width space here, while the grid query uses a half-width
        ' space.
        strSQL.AppendLine("  (LINK_職員マスター.名字 + '　' + LINK_職員マスター.名前) AS 職員氏名,")
        strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        strSQL.AppendLine("  LINK_職員マスター.性別,")
        strSQL.AppendLine("  LINK_職員マスター.生年月日,")
        strSQL.AppendLine("  M_職員.被保険者整理番号,")
        strSQL.AppendLine("  M_職員.パート区分,")
        strSQL.AppendLine("  LINK_所属マスター.所属ID,")
        strSQL.AppendLine("  LINK_配属マスター.配属ID")
        strSQL.AppendLine("FROM")
        ' The report table is the base of these joins, so every record for the month is returned
        ' even without a matching staff row. Unlike the grid query, it has no retirement,
        ' insurance or combo filters.
        strSQL.AppendLine("  (((R_社会保険_月額変更届")
        strSQL.AppendLine("  LEFT JOIN LINK_職員マスター ON R_社会保険_月額変更届.職員ID = LINK_職員マスター.職員ID)")
        strSQL.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_月額変更届.職員ID = M_職員.職員ID)")
        strSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        strSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        strSQL.AppendLine("WHERE")
        strSQL.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
        strSQL.AppendLine("  AND (R_社会保険_月額変更届.月額変更 IS NULL OR R_社会保険_月額変更届.月額変更 = " & 0 & ")")

        ' When allList is False, only records with a non-zero 改定 are returned.
        If allList = False Then strSQL.AppendLine("  AND R_社会保険_月額変更届.改定 <> 0")
        strSQL.AppendLine("ORDER BY")
        ' Uses the same three orderings as the grid, so both queries list staff in the same
        ' sequence.
        Select Case SyahoSort
            Case enumSyahoSort.Furigana
                strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            Case enumSyahoSort.TuutiNo
                strSQL.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")
            Case Else
                strSQL.AppendLine("  LINK_所属マスター.所属ID,")
                strSQL.AppendLine("  LINK_配属マスター.配属ID,")
                strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
        End Select
    End Sub
#End Region
End Class
