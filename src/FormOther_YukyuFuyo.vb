' Implements a Windows Forms screen for reviewing and editing each staff member's paid-leave
' figures for one April-to-March processing year, with a printed report and a CSV export of the
' same data. Loading, every filter change, a year change and a name received through WM_COPYDATA
' all funnel into SetGridYukyu. SetGridYukyu first runs SetZennenYukyu to fill missing
' previous-year figures in R_有給管理, then rebuilds the grid from CreateYukyuSQL. Grid edits are
' checked in CellValidating and written straight to M_職員 or R_有給管理 from CellValueChanged, one
' field per change, with 合計日数 recomputed as carry-over plus grant. Printing and CSV share
' CreateYukyuList, and the shared field SyoriNendo decides every year range used by all of these.
Imports System.Windows.Forms

Public Class FormOther_YukyuFuyo
    ''' <summary>
    ''' Column positions of gridYukyu: each member's value (SyokuinID = 0 through SyukinDays = 15)
    ''' is used as a column index. Several handlers use the bare numbers instead (6, 8, 9, 10, 11,
    ''' 12, 13, 15), so moving a member also shifts what those handlers read and write.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        Haizoku
        Name
        Kubun
        SaiyoDate
        KinzokuYear
        ZennenGoukei
        ZennenFuyoDays
        ZennendoZan
        KurikoshiDays
        FuyoDate
        FuyoDays
        SouGoukei
        ZennenSyukkinDays
        SyoukaDays
        SyukinDays
    End Enum

    ''' <summary>
    ''' One month of a processing year: yyyymm is year*100+month and MaxDays is that month's day
    ''' count. SetZennenYukyu fills NendoList with twelve of these.
    ''' </summary>
    Public Structure stNendo
        Dim yyyymm As Integer
        Dim MaxDays As Integer
    End Structure

    ''' <summary>
    ''' Processing year used by every query, save and range check; a processing year Y runs from Y04
    ''' to (Y+1)03. It starts as ClassApplication.SyoriYear, Load may move it back one year, and
    ''' ButtonYearChange_Click replaces it.
    ''' </summary>
    Private SyoriNendo As Integer = ClassApplication.SyoriYear
    ''' <summary>
    ''' Twelve stNendo entries for the previous processing year, rebuilt on each SetZennenYukyu
    ''' call; its first and last yyyymm bound the attendance query there.
    ''' </summary>
    Private NendoList As New ArrayList
    ''' <summary>
    ''' CStr of an enum value gives its numeric text, which is appended to 固定勤怠 to name the
    ''' attendance column summed as leave taken (this field) or as days attended (SyukkinKintaiNo).
    ''' </summary>
    Private YukyuKintaiNo As ClassKintai.enumKoteiKintaiNo = ClassKintai.enumKoteiKintaiNo.Yukyu
    Private SyukkinKintaiNo As ClassKintai.enumKoteiKintaiNo = ClassKintai.enumKoteiKintaiNo.SyukkinNissuu
    ''' <summary>
    ''' Latest editing control handed out by the grid, kept so CellValidating can overwrite the
    ''' typed text with the normalized yyyymmdd value.
    ''' </summary>
    Private editingControl As Control
    ''' <summary>
    ''' Report title with a space after each character, built by YukyuList_TitleSet before the first
    ''' page is started.
    ''' </summary>
    Private PrintTitle As String

    ''' <summary>
    ''' Attendance item settings loaded in Load; CellFormatting and the printer read the digit
    ''' format of the attendance-days item from it.
    ''' </summary>
    Private kintai As New ClassKintai

    ''' <summary>
    ''' Handles WM_COPYDATA, whose payload is used as a staff-name filter: the three combos are
    ''' reset to their 'all' entries and the grid is reloaded with that name as a prefix filter.
    ''' Every other message goes to the base class.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Select Case m.Msg
            Case &H4A 'WM_COPYDATA
                Dim copyData As New ModuleSearch.COPYDATASTRUCT
                copyData = CType(m.GetLParam(copyData.GetType), ModuleSearch.COPYDATASTRUCT)
                ' The handlers are detached while the three indexes are reset; otherwise each
                ' assignment would rebuild the grid once more before the name-filtered load below.
                RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmukeitai_SelectedIndexChanged

                ComboBoxSyozoku.SelectedIndex = 0
                ComboBoxHaizoku.SelectedIndex = 0
                ComboBoxKinmuSyubetu.SelectedIndex = 0

                AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
                AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
                AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmukeitai_SelectedIndexChanged

                ' Index 0 of each combo is its 'all' entry with Data -1, so these reads yield
                ' items that add no filter condition.
                Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
                ' copyData.lpData is passed as the name text, which CreateYukyuSQL matches as a
                ' prefix of the full name or the furigana.
                SetGridYukyu(syozoku, haizoku, kinmuSyubetu, copyData.lpData)
                gridYukyu.Focus()

            Case Else
                MyBase.WndProc(m)
        End Select
    End Sub

    Private Sub ButtonClose_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds and opens the grid query: one row per staff member not retired before April 1 of
    ''' SyoriNendo, filtered by the three combo items and an optional name prefix. This year's
    ''' R_有給管理 values and the attendance sums come from correlated subqueries. Returns an open
    ''' forward-only, read-only recordset that the caller must close.
    ''' </summary>
    Private Function CreateYukyuSQL( _
                            ByVal Syozoku As ModuleComboListBox.ComboItem, _
                            ByVal Haizoku As ModuleComboListBox.ComboItem, _
                            ByVal KinmuSyubetu As ModuleComboListBox.ComboItem, _
                            ByVal SyokuinName As String _
                            ) As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim sql As System.Text.StringBuilder
        Dim WhereSQL As ArrayList

        ' Retirement cutoff: staff with no 退職年月日, or with one on or after April 1 of the
        ' processing year, stay in the list.
        Dim YukyuWorkDate As Date = Date.Parse(SyoriNendo.ToString & "/4/1")

        WhereSQL = New ArrayList

        ' A Data value of -1 marks an 'all' entry, so only a real selection adds a condition.
        ' Single quotes in the text are doubled so they stay inside the SQL literal; each
        ' collected condition is later appended with AND.
        If Syozoku.Data >= 0 Then
            WhereSQL.Add("LINK_職員マスター.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            WhereSQL.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If
        If KinmuSyubetu.Data >= 0 Then
            WhereSQL.Add("LINK_職員マスター.勤務種別 = " & CStr(KinmuSyubetu.Data))
        End If
        ' Both tests use LIKE with a trailing %, so the input matches the start of surname plus
        ' given name (joined without the space used for display) or the start of ﾌﾘｶﾞﾅ.
        If SyokuinName <> "" Then
            WhereSQL.Add("(LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE '" & Replace(SyokuinName, "'", "''") & "%'" & _
                          " OR " & _
                          "LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE '" & Replace(SyokuinName, "'", "''") & "%')")
        End If

        sql = New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  LINK_職員マスター.職員ID,")
        sql.AppendLine("  LINK_所属マスター.所属名,")
        sql.AppendLine("  LINK_職員マスター.配属名,")
        sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        sql.AppendLine("  LINK_職員マスター.勤務種別,")
        sql.AppendLine("  M_職員.採用年月日,")
        ' Each R_有給管理 column is fetched by its own scalar subquery for (職員ID, SyoriNendo); a staff
        ' member without that row still appears, with NULLs that SetGridYukyu shows as empty
        ' cells.
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      付与年月日")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        sql.AppendLine("  ) AS 付与年月日,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      付与日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        sql.AppendLine("  ) AS 付与日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      前年度合計日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        sql.AppendLine("  ) AS 前年度合計日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      前年度有給残")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        sql.AppendLine("  ) AS 前年度有給残,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      繰越日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        sql.AppendLine("  ) AS 繰越日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      合計日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & SyoriNendo.ToString)
        sql.AppendLine("  ) AS 合計日数,")
        ' Leave taken this year is the leave item summed over 処理年月 Y*100+4 to (Y+1)*100+3, that is
        ' Y04 through (Y+1)03 for processing year Y.
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      SUM(R_勤怠①.固定勤怠" & CStr(YukyuKintaiNo) & ")")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_勤怠①")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      R_勤怠①.職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND R_勤怠①.処理年月 >= " & CStr(SyoriNendo * 100 + 4).ToString & " AND R_勤怠①.処理年月 <= " & CStr((SyoriNendo + 1) * 100 + 3).ToString)
        sql.AppendLine("  ) AS 本年度消化日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      付与日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        ' The previous year's grant comes from the R_有給管理 row whose 処理年度 is SyoriNendo - 1.
        sql.AppendLine("      AND 処理年度 = " & CStr(SyoriNendo - 1).ToString)
        sql.AppendLine("  ) AS 前年度付与日数,")
        ' Previous-year attendance sums the attendance item over (Y-1)04 to Y03; the subquery
        ' after it repeats the same sum for Y04 to (Y+1)03.
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      SUM(R_勤怠①.固定勤怠" & CStr(SyukkinKintaiNo) & ")")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_勤怠①")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      R_勤怠①.職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND R_勤怠①.処理年月 >= " & CStr((SyoriNendo - 1) * 100 + 4).ToString & " AND R_勤怠①.処理年月 <= " & CStr(SyoriNendo * 100 + 3).ToString)
        sql.AppendLine("  ) AS 前年度出勤日数,")
        '今年度の出勤日数も計算
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      SUM(R_勤怠①.固定勤怠" & CStr(SyukkinKintaiNo) & ")") '4月～3月
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_勤怠①")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      R_勤怠①.職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND R_勤怠①.処理年月 >= " & CStr(SyoriNendo * 100 + 4).ToString & " AND R_勤怠①.処理年月 <= " & CStr((SyoriNendo + 1) * 100 + 3).ToString)
        sql.AppendLine("  ) AS 今年度出勤日数")
        sql.AppendLine("FROM")
        ' The nested parentheses around the joins are the form Access/Jet SQL uses for more than
        ' one JOIN; the affiliation and assignment masters supply the IDs used by ORDER BY.
        sql.AppendLine("  ((LINK_職員マスター")
        sql.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        sql.AppendLine("WHERE")
        ' The retirement condition is always present, so each collected WhereSQL entry can be
        ' added with a leading AND.
        sql.AppendLine("  (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= #" & YukyuWorkDate & "#)")
        If WhereSQL.Count > 0 Then
            For i As Integer = 0 To WhereSQL.Count - 1
                sql.AppendLine("  AND " & WhereSQL(i).ToString)
            Next
        End If
        sql.AppendLine("ORDER BY")
        sql.AppendLine("  LINK_所属マスター.所属ID,")
        sql.AppendLine("  LINK_配属マスター.配属ID,")
        sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        ' The caller owns this recordset; SetGridYukyu closes it in a Finally block.
        rs = New ADODB.Recordset
        rs.Open(sql.ToString, ClassDatabase.DB, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, _
                ADODB.LockTypeEnum.adLockReadOnly)

        Return rs
    End Function

    ''' <summary>
    ''' Rebuilds the whole grid for the given filters: SetZennenYukyu first fills missing
    ''' previous-year fields in the database, then each row of CreateYukyuSQL is copied into a new
    ''' grid row and the count label is updated. NULL values, and zeros in some columns, become
    ''' empty strings so they show blank and fail the IsNumeric checks used by the other handlers.
    ''' Called from Load, each combo change, the year change, the WM_COPYDATA search result and the
    ''' previous-year reset.
    ''' </summary>
    Private Sub SetGridYukyu( _
                            ByVal Syozoku As ModuleComboListBox.ComboItem, _
                            ByVal Haizoku As ModuleComboListBox.ComboItem, _
                            ByVal KinmuSyubetu As ModuleComboListBox.ComboItem, _
                            Optional ByVal SyokuinName As String = "" _
                            )
        ' SetZennenYukyu runs before the query so that the previous-year columns it writes into
        ' R_有給管理 are already there when the grid is read.
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(gridYukyu.Handle, 0)

        '前年度有給を取得する
        SetZennenYukyu()

        Try
            ' Rows.Clear runs inside the Try so redraw and cursor are restored even if the query
            ' fails.
            gridYukyu.Rows.Clear()

            Dim rs As ADODB.Recordset = CreateYukyuSQL(Syozoku, Haizoku, KinmuSyubetu, SyokuinName)
            Try
                Do Until rs.EOF
                    Dim row As New DataGridViewRow
                    row.CreateCells(gridYukyu)
                    ' Column 0 holds the staff ID that every save handler reads to pick the
                    ' database row.
                    row.Cells(enumGrid.SyokuinID).Value = CInt(rs.Fields("職員ID").Value)
                    row.Cells(enumGrid.Haizoku).Value = rs.Fields("配属名").Value.ToString
                    row.Cells(enumGrid.Name).Value = rs.Fields("職員氏名").Value.ToString
                    row.Cells(enumGrid.Kubun).Value = CInt(rs.Fields("勤務種別").Value)

                    ' 採用年月日 is stored in the cell as a yyyymmdd integer, e.g. year Y, month 4, day
                    ' 1 gives Y*10000+401. CellFormatting turns it into the era display and
                    ' derives 勤続年数 from it, so KinzokuYear gets no value here when the date
                    ' exists.
                    If IsDate(rs.Fields("採用年月日").Value) Then
                        Dim dt As Date = Date.Parse(rs.Fields("採用年月日").Value.ToString)
                        row.Cells(enumGrid.SaiyoDate).Value = dt.Year * 10000 + dt.Month * 100 + dt.Day
                    Else
                        row.Cells(enumGrid.SaiyoDate).Value = ""
                        row.Cells(enumGrid.KinzokuYear).Value = ""
                    End If

                    '前年度合計日数
                    If IsNumeric(rs.Fields("前年度合計日数").Value) Then
                        row.Cells(enumGrid.ZennenGoukei).Value = CSng(rs.Fields("前年度合計日数").Value)
                    Else
                        row.Cells(enumGrid.ZennenGoukei).Value = ""
                    End If

                    '前年度付与日数
                    If IsNumeric(rs.Fields("前年度付与日数").Value) Then
                        row.Cells(enumGrid.ZennenFuyoDays).Value = CSng(rs.Fields("前年度付与日数").Value)
                    Else
                        row.Cells(enumGrid.ZennenFuyoDays).Value = ""
                    End If

                    '前年度残があれば
                    If IsNumeric(rs.Fields("前年度有給残").Value) AndAlso _
                       If(IsNumeric(rs.Fields("前年度付与日数").Value), CDbl(rs.Fields("前年度付与日数").Value), 0) <> 0 Then
                        ' Reached only when 前年度有給残 is numeric and the previous year's grant is a
                        ' nonzero number; a NULL or zero grant leaves the remainder blank.
                        row.Cells(enumGrid.ZennendoZan).Value = CSng(rs.Fields("前年度有給残").Value)
                    Else
                        row.Cells(enumGrid.ZennendoZan).Value = ""
                    End If

                    '繰越日数を取得
                    If IsNumeric(rs.Fields("繰越日数").Value) AndAlso CDbl(rs.Fields("繰越日数").Value) <> 0 Then
                        ' A carry-over of zero is shown blank, unlike the grant, grant date and
                        ' total columns, which show any numeric value including 0.
                        row.Cells(enumGrid.KurikoshiDays).Value = CSng(rs.Fields("繰越日数").Value)
                    Else
                        row.Cells(enumGrid.KurikoshiDays).Value = ""
                    End If

                    '付与年月日
                    If IsNumeric(rs.Fields("付与年月日").Value) Then
                        ' The grant date is kept as a yyyymmdd integer, the same form
                        ' CellValidating produces and CellValueChanged saves.
                        row.Cells(enumGrid.FuyoDate).Value = CInt(rs.Fields("付与年月日").Value)
                    Else
                        row.Cells(enumGrid.FuyoDate).Value = ""
                    End If

                    '付与日数
                    If IsNumeric(rs.Fields("付与日数").Value) Then
                        row.Cells(enumGrid.FuyoDays).Value = CSng(rs.Fields("付与日数").Value)
                    Else
                        row.Cells(enumGrid.FuyoDays).Value = ""
                    End If

                    '総合計日数
                    If IsNumeric(rs.Fields("合計日数").Value) Then
                        row.Cells(enumGrid.SouGoukei).Value = CSng(rs.Fields("合計日数").Value)
                    Else
                        row.Cells(enumGrid.SouGoukei).Value = ""
                    End If

                    ' Reused for the three summed columns; a NULL sum (no attendance rows in the
                    ' range) becomes 0, and 0 is shown blank.
                    Dim kyugyou1 As Double

                    '消化日数（本年度）
                    kyugyou1 = If(IsDBNull(rs.Fields("本年度消化日数").Value), 0, CDbl(rs.Fields("本年度消化日数").Value))
                    If kyugyou1 <> 0 Then
                        row.Cells(enumGrid.SyoukaDays).Value = kyugyou1
                    Else
                        row.Cells(enumGrid.SyoukaDays).Value = ""
                    End If

                    '出勤日数（前年度）
                    kyugyou1 = If(IsDBNull(rs.Fields("前年度出勤日数").Value), 0, CDbl(rs.Fields("前年度出勤日数").Value))
                    If kyugyou1 <> 0 Then
                        row.Cells(enumGrid.ZennenSyukkinDays).Value = kyugyou1
                    Else
                        row.Cells(enumGrid.ZennenSyukkinDays).Value = ""
                    End If

                    '今年度での出勤日数を表示
                    kyugyou1 = If(IsDBNull(rs.Fields("今年度出勤日数").Value), 0, CDbl(rs.Fields("今年度出勤日数").Value))
                    If kyugyou1 <> 0 Then
                        row.Cells(enumGrid.SyukinDays).Value = kyugyou1
                    Else
                        row.Cells(enumGrid.SyukinDays).Value = ""
                    End If

                    ' The row is filled completely before Rows.Add, so all values are in place
                    ' when it joins the grid.
                    gridYukyu.Rows.Add(row)

                    rs.MoveNext()
                Loop

            Finally
                ' Closing here releases the recordset even if a conversion above throws partway
                ' through the loop.
                rs.Close()
            End Try

        Finally
            ' Redraw is re-enabled and the cursor restored whether or not the load succeeded.
            SetRedraw(gridYukyu.Handle, 1)
            gridYukyu.Refresh()
            Me.Cursor = Cursors.Default
        End Try

        ' The count is padded to three characters, e.g. 7 rows shows as '  7'.
        LabelCount.Text = "表示人数 " & gridYukyu.Rows.Count.ToString.PadLeft(3) & "人"
    End Sub

    ''' <summary>
    ''' When this form is disposed, sends WM_USER_YUKYU_MENU to the main menu form if one is found;
    ''' SendMessage delivers it synchronously.
    ''' </summary>
    Private Sub FormOther_YukyuFuyo_Disposed( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles Me.Disposed
        Dim frm As Form = ClassShare.FindForm(FormMainMenu)
        If frm IsNot Nothing Then
            SendMessage(frm.Handle, WM_USER_YUKYU_MENU, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' Sizes the form to the MDI client, settles the processing year, turns on grid double
    ''' buffering, loads attendance item settings and the three combos, then loads the grid once
    ''' with no filters.
    ''' </summary>
    Private Sub FormOther_YukyuFuyo_Load( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor

        Dim dbg As Reflection.PropertyInfo
        Dim dbt As Type = GetType(DataGridView)

        Me.Size = ClassShare.MDIChientSize(Me)
        Me.MinimumSize = Me.Size

        ' January to March belong to the year that began the previous April: with SyoriYear Y and
        ' SyoriMonth 2, SyoriNendo becomes Y-1.
        If ClassApplication.SyoriMonth <= 3 Then
            SyoriNendo = ClassApplication.SyoriYear - 1
        End If
        TextBoxYear.Text = SyoriNendo.ToString
        LabelSyoriNendo.Text = SyoriNendo.ToString & "年度処理"

        ButtonZennendo.Text = "前年度" & vbCrLf & "取得(&Z)"
        ButtonSyutokubi.Text = "有給付与日" & vbCrLf & "設定(&S)"
        ButtonKurikoshiInit.Text = "繰越日数" & vbCrLf & "初期化(&I)"

        'DataGridView のダブルバッファーを ON にする
        dbg = dbt.GetProperty( _
                            "DoubleBuffered", _
                            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic _
                            )
        ' DoubleBuffered is not public on DataGridView, so it is set through reflection on the
        ' non-public instance property to reduce flicker when many rows repaint.
        dbg.SetValue(gridYukyu, True, Nothing)

        Try
            ' Loads the attendance item definitions that SelectKintai_1 later reads for the digit
            ' format of the attendance-days columns.
            kintai.LoadKintai_1(False)

            ' Detaching the handlers keeps each fill method's SelectedIndex = 0 from triggering a
            ' grid load; the single explicit load comes after all three combos have their items.
            RemoveHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            RemoveHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            RemoveHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmukeitai_SelectedIndexChanged

            'Combo を設定（初期表示）
            SetComboSyozoku()
            ' The combos are filled in this order before any of their selections are read below.
            SetComboHaizoku()
            SetComboKinmukeitai()

            ' Handlers are re-attached only after all three combos have a valid selection, because
            ' each handler reads all three.
            AddHandler ComboBoxSyozoku.SelectedIndexChanged, AddressOf ComboBoxSyozoku_SelectedIndexChanged
            AddHandler ComboBoxHaizoku.SelectedIndexChanged, AddressOf ComboBoxHaizoku_SelectedIndexChanged
            AddHandler ComboBoxKinmuSyubetu.SelectedIndexChanged, AddressOf ComboBoxKinmukeitai_SelectedIndexChanged

            ' All three combos are now at index 0, their 'all' entries.
            Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            SetGridYukyu(syozoku, haizoku, kinmuSyubetu, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Refills the affiliation combo from LINK_所属マスター in 所属ID order, after an 'all' entry, and
    ''' selects index 0.
    ''' </summary>
    Private Sub SetComboSyozoku()
        SetRedraw(ComboBoxSyozoku.Handle, 0)

        Try
            ComboBoxSyozoku.Items.Clear()
            ' The 'all' entry carries Data -1, which CreateYukyuSQL and CreateYukyuList treat as
            ' no affiliation condition; real entries carry 所属ID, while the filter itself compares
            ' the 所属名 text.
            ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

            Dim rs As ADODB.Recordset
            Dim sql As System.Text.StringBuilder

            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  LINK_所属マスター")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  所属ID")

            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, _
                    ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until rs.EOF
                    ComboBoxSyozoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("所属名").Value.ToString, CInt(rs.Fields("所属ID").Value), ""))
                    rs.MoveNext()
                Loop

            Finally
                rs.Close()
            End Try

        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try

        ' The count is checked after the Try so the settings use whatever was added;
        ' MaxDropDownItems accepts 1 to 100, hence the cap.
        If ComboBoxSyozoku.Items.Count > 0 Then
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ComboBoxSyozoku.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as SetComboSyozoku for LINK_配属マスター in 配属ID order; here the selection and
    ''' drop-down size are set inside the Try.
    ''' </summary>
    Private Sub SetComboHaizoku()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxHaizoku.Handle, 0)

        Try
            ComboBoxHaizoku.Items.Clear()
            ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem("すべての配属", -1, ""))

            Dim rs As ADODB.Recordset
            Dim sql As System.Text.StringBuilder

            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  LINK_配属マスター")
            sql.AppendLine("ORDER BY")
            sql.AppendLine("  配属ID")

            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, _
                    ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until rs.EOF
                    ComboBoxHaizoku.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("配属名").Value.ToString, CInt(rs.Fields("配属ID").Value), ""))
                    rs.MoveNext()
                Loop

            Finally
                rs.Close()
            End Try

            ' Index 0 is the 'all' entry added first, so this selection exists even when the table
            ' has no rows.
            ComboBoxHaizoku.SelectedIndex = 0
            ComboBoxHaizoku.MaxDropDownItems = Math.Min(ComboBoxHaizoku.Items.Count, 100)
        Finally
            SetRedraw(ComboBoxHaizoku.Handle, 1)
            ComboBoxHaizoku.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the work-type combo from KinmuSyubetuArray instead of the database; CreateYukyuSQL
    ''' compares the chosen item's ID numerically with 勤務種別.
    ''' </summary>
    Private Sub SetComboKinmukeitai()
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(ComboBoxKinmuSyubetu.Handle, 0)

        Try
            ComboBoxKinmuSyubetu.Items.Clear()
            ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem("すべての勤務", -1, ""))

            For Each Syubetu As stSyubetu In KinmuSyubetuArray
                ComboBoxKinmuSyubetu.Items.Add(New ModuleComboListBox.ComboItem(Syubetu.Name, Syubetu.ID, ""))
            Next

            ComboBoxKinmuSyubetu.SelectedIndex = 0
            ComboBoxKinmuSyubetu.MaxDropDownItems = Math.Min(ComboBoxKinmuSyubetu.Items.Count, 100)
        Finally
            SetRedraw(ComboBoxKinmuSyubetu.Handle, 1)
            ComboBoxKinmuSyubetu.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Any filter change reloads the grid with the current selections of all three combos; a name
    ''' filter from a search is dropped because SyokuinName defaults to empty.
    ''' </summary>
    Private Sub ComboBoxSyozoku_SelectedIndexChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ComboBoxSyozoku.SelectedIndexChanged
        Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridYukyu(syozoku, haizoku, kinmuSyubetu)
    End Sub

    ''' <summary>
    ''' Same reload as for the affiliation combo.
    ''' </summary>
    Private Sub ComboBoxHaizoku_SelectedIndexChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ComboBoxHaizoku.SelectedIndexChanged
        Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridYukyu(syozoku, haizoku, kinmuSyubetu)
    End Sub

    ''' <summary>
    ''' Same reload as for the affiliation combo.
    ''' </summary>
    Private Sub ComboBoxKinmukeitai_SelectedIndexChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ComboBoxKinmuSyubetu.SelectedIndexChanged
        Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        SetGridYukyu(syozoku, haizoku, kinmuSyubetu)
    End Sub

    ''' <summary>
    ''' Places the caret at the end of the year text without selecting it.
    ''' </summary>
    Private Sub TextBoxYear_Enter( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles TextBoxYear.Enter
        Dim EnterTextBox As TextBox = CType(sender, TextBox)
        EnterTextBox.SelectionStart = EnterTextBox.Text.Length
        EnterTextBox.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' Turns stored cell values into display text; the stored values stay integers, numbers or
    ''' empty strings, except where a case below assigns to a cell. Also gives the current cell the
    ''' shared selection colors.
    ''' </summary>
    Private Sub gridYukyu_CellFormatting( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs _
                    ) Handles gridYukyu.CellFormatting
        Dim myGrid As DataGridView = CType(sender, DataGridView)
        Dim gridValue As Single
        Dim gridDate As Integer
        Dim stWareki As ModuleDateTime.stReturnWareki

        ' Without a current cell nothing is formatted, so cells then show their raw stored values.
        If myGrid.CurrentCell Is Nothing Then
            Return
        End If

        Select Case e.ColumnIndex
            ' 勤務種別 is stored as its ID; GetSyubetuName looks up the display name in
            ' KinmuSyubetuArray.
            Case enumGrid.Kubun
                e.Value = ClassShare.GetSyubetuName(KinmuSyubetuArray, e.Value)

            Case enumGrid.SaiyoDate '採用年月日
                If IsNumeric(e.Value) Then
                    gridDate = CInt(e.Value)
                    stWareki = ModuleDateTime.SeirekiToWarekiStructure(gridDate)
                    ' A positive Code means the date converted; the display is the era symbol plus
                    ' space-padded yy.mm.dd. Otherwise the 勤続年数 cell is cleared.
                    If stWareki.Code > 0 Then
                        e.Value = stWareki.Kigou & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                                    CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & _
                                                    (stWareki.yymmdd Mod 100).ToString.PadLeft(2)
                    Else
                        myGrid.Item(enumGrid.KinzokuYear, e.RowIndex).Value = ""
                    End If
                End If

            Case enumGrid.KinzokuYear '勤務年数
                ' 勤続年数 has no stored value of its own and is computed from the SaiyoDate cell each
                ' time, measured to April 1 of SyoriNendo; it is blank when the date is missing,
                ' invalid or after that day (tMinus).
                If IsNumeric(myGrid.Item(enumGrid.SaiyoDate, e.RowIndex).Value) Then
                    gridDate = CInt(myGrid.Item(enumGrid.SaiyoDate, e.RowIndex).Value)
                    ' CInt rounds rather than truncates, but for a yyyymmdd value the fractions
                    ' stay below .5: gridDate/10000 leaves at most .1231 and (gridDate/100) Mod
                    ' 100 leaves at most .31, giving yyyy and mm.
                    Dim birthDay As String = CInt(gridDate / 10000).ToString & "/" & CInt(gridDate / 100 Mod 100).ToString.PadLeft(2) & "/" & (gridDate Mod 100).ToString.PadLeft(2)
                    If IsDate(birthDay) Then
                        Dim d1 As Date = Date.Parse(birthDay)
                        ' Years and months are each padded to two characters, e.g. 3 years 7
                        ' months shows as ' 3. 7'.
                        Dim AgeData As ModuleDateTime.stBirthDay = ModuleDateTime.GetAge(d1, Date.Parse(SyoriNendo.ToString & "/4/1"))
                        If Not AgeData.tMinus Then
                            e.Value = AgeData.tYear.ToString.PadLeft(2) & "." & AgeData.tMonth.ToString.PadLeft(2)
                        Else
                            e.Value = ""
                        End If
                    Else
                        e.Value = ""
                    End If
                Else
                    e.Value = ""
                End If

            Case enumGrid.FuyoDate '付与年月日
                ' Same era display as the hire date for the grant date.
                If IsNumeric(e.Value) Then
                    gridDate = CInt(e.Value)
                    stWareki = ModuleDateTime.SeirekiToWarekiStructure(gridDate)
                    If stWareki.Code > 0 Then
                        e.Value = stWareki.Kigou & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                                    CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & _
                                                    (stWareki.yymmdd Mod 100).ToString.PadLeft(2)
                    Else
                        ' An integer that fails the era conversion is replaced by an empty value;
                        ' that assignment raises CellValueChanged, which then saves 0 as 付与年月日.
                        myGrid.Item(enumGrid.FuyoDate, e.RowIndex).Value = ""
                    End If
                End If

            ' Day counts are shown with two decimals, e.g. 5.5 becomes '5.50'; empty strings are
            ' left blank.
            Case enumGrid.ZennenFuyoDays, enumGrid.KurikoshiDays, enumGrid.FuyoDays, enumGrid.SouGoukei, enumGrid.SyoukaDays '前年度付与日数,繰越日数,付与日数,総日数,消化日数
                If IsNumeric(e.Value) Then
                    gridValue = CSng(e.Value)
                    e.Value = String.Format("{0:##0.00}", gridValue)
                End If

            ' Previous-year attendance uses the digit format configured for the attendance-days
            ' item, looked up from kintai each time the cell is drawn.
            Case 13 '前年度出勤日数
                If IsNumeric(e.Value) Then
                    Dim KetaFormat As ClassKintai.stKetaFormat

                    KetaFormat = ClassKintai.SetKetaFormat(kintai.SelectKintai_1(ClassKintai.enumKoteiKintaiNo.SyukkinNissuu).Keta)
                    gridValue = CSng(e.Value)

                    e.Value = String.Format(KetaFormat.ketaFormat, gridValue)
                End If

            ' Same format as column 13 for this year's attendance.
            Case 15 '今年度出勤日数
                If IsNumeric(e.Value) Then
                    Dim KetaFormat As ClassKintai.stKetaFormat

                    KetaFormat = ClassKintai.SetKetaFormat(kintai.SelectKintai_1(ClassKintai.enumKoteiKintaiNo.SyukkinNissuu).Keta)
                    gridValue = CSng(e.Value)

                    e.Value = String.Format(KetaFormat.ketaFormat, gridValue)
                End If

            ' The previous-year remainder (column 8) is shown blank when column 6, 前年度合計日数, is
            ' zero or not a number; the stored value is unchanged.
            Case 8 '前年度残があるかどうか
                Dim zeroCheck As Double = If(IsNumeric(myGrid.Item(6, e.RowIndex).Value), CDbl(myGrid.Item(6, e.RowIndex).Value), 0)
                If zeroCheck = 0 Then
                    e.Value = ""
                End If
        End Select

        ' Only the current cell gets CellSelectionBackColor and CellSelectionForeColor; other
        ' selected cells keep the style's own selection colors.
        If e.ColumnIndex = myGrid.CurrentCell.ColumnIndex AndAlso _
           e.RowIndex = myGrid.CurrentCell.RowIndex Then
            e.CellStyle.SelectionBackColor = CellSelectionBackColor
            e.CellStyle.SelectionForeColor = CellSelectionForeColor
        End If

    End Sub

    ''' <summary>
    ''' Entering a cell while the year text differs from SyoriNendo asks whether to put the text
    ''' back. Yes restores it; No moves focus to the year-change button and returns without changing
    ''' the IME mode.
    ''' </summary>
    Private Sub gridYukyu_CellEnter( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs _
                    ) Handles gridYukyu.CellEnter
        ' Non-numeric year text is taken as 0 for this comparison.
        Dim selectNendo As Integer = If(IsNumeric(TextBoxYear.Text), CInt(TextBoxYear.Text), 0)

        '年度が変更されていたら戻すかどうか確認する
        If SyoriNendo <> selectNendo Then
            If MessageBox.Show(Me, _
                    "処理年度は変更されています。変更するには年度変更をクリックしてください。" & vbCrLf & "処理年度を元に戻しますか？", _
                    Me.Text, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question, _
                    MessageBoxDefaultButton.Button2 _
                    ) = Windows.Forms.DialogResult.Yes Then
                ' The restored year is padded to four characters, the same width the year step
                ' buttons use.
                TextBoxYear.Text = SyoriNendo.ToString.PadLeft(4)
            Else
                ButtonYearChange.Focus()
                Return
            End If
        End If

        Dim myGrid As DataGridView = CType(sender, DataGridView)
        ' Grid input is numbers and dates, so the IME is disabled while a cell is active.
        myGrid.ImeMode = ImeMode.Disable
    End Sub

    Private Sub gridYukyu_CellLeave( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs _
                    ) Handles gridYukyu.CellLeave
        Dim myGrid As DataGridView = CType(sender, DataGridView)
    End Sub

    ''' <summary>
    ''' The grid can reuse one text editing control across cells, so both key filters are removed
    ''' before the one for this column is attached; otherwise handlers would accumulate with each
    ''' edit.
    ''' </summary>
    Private Sub gridYukyu_EditingControlShowing( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs _
                    ) Handles gridYukyu.EditingControlShowing
        Dim myGrid As DataGridView = CType(sender, DataGridView)

        If myGrid.CurrentCell Is Nothing Then Return
        ' Stored so CellValidating can replace the typed text with the normalized date.
        editingControl = e.Control

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Dim ctl As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            RemoveHandler ctl.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            RemoveHandler ctl.KeyPress, AddressOf DataGridViewDate_KeyPress

            ' The two date columns get the date key filter; every other editable column gets the
            ' numeric filter that allows a decimal point.
            Select Case myGrid.CurrentCell.ColumnIndex
                Case enumGrid.SaiyoDate, enumGrid.FuyoDate '採用年月日,付与年月日
                    AddHandler ctl.KeyPress, AddressOf DataGridViewDate_KeyPress
                Case Else
                    AddHandler ctl.KeyPress, AddressOf DataGridViewNumericWithDecimal_KeyPress
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Writes one field of the M_職員 row for a staff ID, first adding a row with that ID if none
    ''' exists. The keyset, pessimistic recordset is what allows AddNew and Update here; fieldName
    ''' must name an existing column.
    ''' </summary>
    Private Sub Save_M_Syokuin( _
                    ByVal SyokuinID As Integer, _
                    ByVal fieldName As String, ByVal Value As Object _
                    )
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim rs As ADODB.Recordset
            Dim sql As System.Text.StringBuilder

            sql = New System.Text.StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  *")
            sql.AppendLine("FROM")
            sql.AppendLine("  M_職員")
            sql.AppendLine("WHERE")
            sql.AppendLine("  職員ID = " & SyokuinID.ToString)

            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, _
                    ADODB.CursorTypeEnum.adOpenKeyset, _
                    ADODB.LockTypeEnum.adLockPessimistic)
            Try
                ' EOF right after opening means no row for this staff ID, so one is added with
                ' only its key set before the requested field.
                If rs.EOF Then
                    rs.AddNew()
                    rs.Fields("職員ID").Value = SyokuinID
                End If
                rs.Fields(fieldName).Value = Value
                rs.Update()

            Finally
                rs.Close()
            End Try

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same single-field upsert for R_有給管理, keyed on staff ID plus the current SyoriNendo; a new
    ''' row gets both key fields before the requested field is set. Each call commits its one field
    ''' with its own Update.
    ''' </summary>
    Private Sub SaveYukyuKanri( _
                    ByVal SyokuinID As Integer, _
                    ByVal fieldName As String, ByVal Value As Object _
                    )
        Dim rs As ADODB.Recordset
        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  *")
        sql.AppendLine("FROM")
        sql.AppendLine("  R_有給管理")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString)
        sql.AppendLine("  AND 処理年度 = " & SyoriNendo.ToString)

        rs = New ADODB.Recordset
        rs.Open(sql.ToString, ClassDatabase.DB, _
                ADODB.CursorTypeEnum.adOpenKeyset, _
                ADODB.LockTypeEnum.adLockPessimistic)
        Try
            ' A new row takes the year from SyoriNendo at call time, so a change of processing
            ' year changes which row is written.
            If rs.EOF Then
                rs.AddNew()
                rs.Fields("職員ID").Value = SyokuinID
                rs.Fields("処理年度").Value = SyoriNendo
            End If
            rs.Fields(fieldName).Value = Value
            rs.Update()

        Finally
            rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checks dates typed into the hire-date and grant-date columns before they are committed; a
    ''' bad entry shows a message and sets e.Cancel, which keeps the cell in edit mode. A good entry
    ''' is rewritten in the editing box as its yyyymmdd integer text, so CellValueChanged saves that
    ''' integer.
    ''' </summary>
    Private Sub gridYukyu_CellValidating( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs _
                    ) Handles gridYukyu.CellValidating
        Dim myGrid As DataGridView = CType(sender, DataGridView)
        Dim newInteger As Integer
        Dim inputDate As String

        Dim SyokuinID As Integer

        ' Validation is skipped when the close button or any control other than the grid (or its
        ' editing box, active while a cell is edited) has focus, so an invalid value does not
        ' block leaving.
        If Me.ActiveControl Is ButtonClose Then Return

        If Me.ActiveControl IsNot gridYukyu AndAlso Me.ActiveControl IsNot gridYukyu.EditingControl Then
            Return
        End If

        'セル数値取得
        If myGrid.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing Then Return
        SyokuinID = CInt(myGrid.Item(0, e.RowIndex).Value)

        Select Case e.ColumnIndex
            Case enumGrid.SaiyoDate '採用年月日  
                inputDate = e.FormattedValue.ToString
                ' An empty entry passes; CellValueChanged then saves it as DBNull for 採用年月日.
                If inputDate = "" Then Return

                ' InputDateToInteger's result counts as valid only when greater than 0.
                newInteger = InputDateToInteger(inputDate)
                If newInteger > 0 Then
                    If editingControl IsNot Nothing Then
                        If TypeOf editingControl Is TextBox Then
                            ' Writing the normalized digits into the editing text box makes them
                            ' the value that gets committed to the cell.
                            CType(editingControl, TextBox).Text = newInteger.ToString
                        End If
                    End If
                Else
                    MessageBox.Show(Me, _
                            "採用年月日の入力を確認してください。", Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
                    e.Cancel = True
                End If

            Case enumGrid.FuyoDate
                inputDate = e.FormattedValue.ToString
                ' An empty grant date passes; CellValueChanged then saves it as 0.
                If inputDate = "" Then Return
                newInteger = InputDateToInteger(inputDate)
                If newInteger > 0 Then
                    ' CInt(newInteger / 100) gives yyyymm because the day fraction is at most .31
                    ' and rounds down. It must lie from Y04 to (Y+1)03, so a grant date for
                    ' processing year Y falls between April 1 of Y and March 31 of Y+1.
                    If CInt(newInteger / 100) >= (SyoriNendo * 100 + 4) And _
                       CInt(newInteger / 100) <= ((SyoriNendo + 1) * 100 + 3) Then
                        If editingControl IsNot Nothing Then
                            If TypeOf editingControl Is TextBox Then
                                CType(editingControl, TextBox).Text = newInteger.ToString
                            End If
                        End If
                    Else
                        MessageBox.Show(Me, _
                                "付与年月日は" & SyoriNendo.ToString & "年度の範囲外です。", Text, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                        e.Cancel = True
                    End If
                Else
                    MessageBox.Show(Me, _
                            "付与年月日の入力を確認してください。", Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
                    e.Cancel = True
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Saves an edited cell to the database as soon as its value changes. It also runs for values
    ''' set in code, such as YukyuFuyoIkkatu filling grant dates, ButtonKurikoshiInit clearing
    ''' carry-overs and CellFormatting clearing an unconvertible grant date, so those changes are
    ''' saved too.
    ''' </summary>
    Private Sub gridYukyu_CellValueChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs _
                    ) Handles gridYukyu.CellValueChanged
        Dim myGrid As DataGridView = CType(sender, DataGridView)
        Dim SyokuinID As Integer
        Dim dateString As String
        Dim newInteger As Integer
        Dim newDouble As Double
        Dim ZennenFuyoDays As Double
        Dim ZennenZan As Double
        Dim KurikoshiDays As Double
        Dim FuyoDays As Double

        ' Negative indexes come from header cells, which have no staff row to save.
        If e.ColumnIndex < 0 Then Return
        If e.RowIndex < 0 Then Return

        SyokuinID = CInt(myGrid.Item(0, e.RowIndex).Value)

        Select Case e.ColumnIndex
            Case enumGrid.SaiyoDate '採用年月日
                Dim newSaiyoDate As Integer = If(IsNumeric(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), _
                                                    CInt(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), _
                                                    0 _
                                                    )
                ' The yyyymmdd integer becomes unpadded 'yyyy/m/d' text for the date field, e.g.
                ' Y*10000+401 becomes 'Y/4/1'.
                dateString = CInt(newSaiyoDate / 10000).ToString & "/" & _
                                CInt(newSaiyoDate / 100 Mod 100).ToString & "/" & _
                                (newSaiyoDate Mod 100).ToString

                ' A 0 (empty or non-numeric cell) is saved as DBNull rather than as a date string.
                Save_M_Syokuin(SyokuinID, "採用年月日", If(newSaiyoDate > 0, CObj(dateString), DBNull.Value))

                ' Refresh repaints so CellFormatting recalculates 勤続年数 from the new date.
                gridYukyu.Refresh()

            Case enumGrid.FuyoDate
                newInteger = If(IsNumeric(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), CInt(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
                dateString = CInt(newInteger / 10000).ToString & "/" & _
                             CInt(newInteger / 100 Mod 100).ToString & "/" & _
                             (newInteger Mod 100).ToString
                ' The grant date is stored as the integer itself; an empty cell saves 0.
                SaveYukyuKanri(SyokuinID, "付与年月日", newInteger)

            Case enumGrid.ZennendoZan '前年度残日数
                newDouble = If(IsNumeric(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), CDbl(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
                SaveYukyuKanri(SyokuinID, "前年度有給残", newDouble)

            ' A carry-over edit also recomputes 合計日数 as grant (column 11) plus carry-over, e.g. 10
            ' + 5.5 = 15.5, shows it in column 12 and saves it. Writing column 12 raises this
            ' handler again, but that column has no case here.
            Case 9 '繰越日数
                KurikoshiDays = If(IsNumeric(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), CDbl(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
                SaveYukyuKanri(SyokuinID, "繰越日数", KurikoshiDays)

                FuyoDays = If(IsNumeric(myGrid.Item(11, e.RowIndex).Value), CDbl(myGrid.Item(11, e.RowIndex).Value), 0)

                FuyoDays += KurikoshiDays

                myGrid.Item(12, e.RowIndex).Value = FuyoDays
                SaveYukyuKanri(SyokuinID, "合計日数", FuyoDays)

            ' A grant edit stores 付与日数 and recomputes the same total with column 9's carry-over;
            ' ZennenFuyoDays holds the edited grant and ZennenZan the carry-over, then their sum.
            Case 11 '付与日数
                ZennenFuyoDays = If(IsNumeric(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), CDbl(myGrid.Item(e.ColumnIndex, e.RowIndex).Value), 0)
                SaveYukyuKanri(SyokuinID, "付与日数", ZennenFuyoDays)

                ZennenZan = If(IsNumeric(myGrid.Item(9, e.RowIndex).Value), CDbl(myGrid.Item(9, e.RowIndex).Value), 0)

                ZennenZan += ZennenFuyoDays

                myGrid.Item(12, e.RowIndex).Value = ZennenZan
                SaveYukyuKanri(SyokuinID, "合計日数", ZennenZan)
        End Select

    End Sub

    ''' <summary>
    ''' Applies the year typed in TextBoxYear after confirmation: SyoriNendo and its label change
    ''' and the grid reloads for that year with the current filters. Declining puts the old year
    ''' back into the text box; a year equal to SyoriNendo does nothing.
    ''' </summary>
    Private Sub ButtonYearChange_Click( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonYearChange.Click
        Dim year As Integer

        If IsNumeric(TextBoxYear.Text) Then
            year = CInt(TextBoxYear.Text)
            If year <> SyoriNendo Then
                If MessageBox.Show(Me, _
                        "処理年度を" & year.ToString & "年度に変更します。よろしいですか？", Me.Text, _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                    TextBoxYear.Text = SyoriNendo.ToString
                    Exit Sub
                Else
                    SyoriNendo = year
                    LabelSyoriNendo.Text = SyoriNendo.ToString & "年度処理"
                    Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
                    Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
                    Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
                    SetGridYukyu(syozoku, haizoku, kinmuSyubetu)
                End If
            End If
        Else
            ' Non-numeric text cannot be applied, so focus goes back to the box for correction.
            MessageBox.Show(Me, _
                    "処理年度が認識でいないため変更ができません。", Me.Text, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            TextBoxYear.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Moves the current cell off the columns that are not meant for entry, staying in the same
    ''' row. Setting CurrentCell here raises SelectionChanged again, but the targets 4, 9 and 12
    ''' have no case, so it stops after one move. Columns 6 and 13 are not redirected.
    ''' </summary>
    Private Sub gridYukyu_SelectionChanged( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles gridYukyu.SelectionChanged
        Dim myGrid As DataGridView = CType(sender, DataGridView)
        If myGrid.CurrentCell Is Nothing Then Return

        Select Case myGrid.CurrentCell.ColumnIndex
            ' Columns 0–3 and 5 go to 採用年月日 (column 4).
            Case 0 To 3 '職員ID - 種別
                myGrid.CurrentCell = myGrid.Rows(myGrid.CurrentCell.RowIndex).Cells(4)

            Case 5 '勤続年数
                myGrid.CurrentCell = myGrid.Rows(myGrid.CurrentCell.RowIndex).Cells(4)

            ' The previous-year grant and remainder go to the carry-over column.
            Case 7, 8 '前年度付与日数・前年度残日数
                myGrid.CurrentCell = myGrid.Rows(myGrid.CurrentCell.RowIndex).Cells(9)

            ' Consumed days and this year's attendance go to the total (column 12).
            Case 14, 15 '消化日数、今年度出勤日数
                myGrid.CurrentCell = myGrid.Rows(myGrid.CurrentCell.RowIndex).Cells(12)

        End Select
    End Sub

    ''' <summary>
    ''' Paints each data cell with every part except the focus rectangle and marks it handled;
    ''' header cells (index -1) keep default painting.
    ''' </summary>
    Private Sub gridYukyu_CellPainting( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs _
                    ) Handles gridYukyu.CellPainting
        If e.ColumnIndex >= 0 And e.RowIndex >= 0 Then
            Dim p As DataGridViewPaintParts = e.PaintParts And Not DataGridViewPaintParts.Focus
            e.Paint(e.ClipBounds, p)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the report query shared by printing and CSV export. Unlike CreateYukyuSQL it has no
    ''' name filter and no retirement cutoff, and the WHERE on R_有給管理.処理年度 keeps only staff who
    ''' already have an R_有給管理 row for SyoriNendo. Previous-year total, grant, attendance and leave
    ''' taken come from subqueries over year Y-1 and months (Y-1)04 to Y03.
    ''' </summary>
    Private Function CreateYukyuList( _
                        ByVal Syozoku As ModuleComboListBox.ComboItem, _
                        ByVal Haizoku As ModuleComboListBox.ComboItem, _
                        ByVal KinmuSyubetu As ModuleComboListBox.ComboItem _
                        ) As ADODB.Recordset
        Dim rs As ADODB.Recordset
        Dim sql As System.Text.StringBuilder
        Dim WhereSQL As New ArrayList
        Dim i As Integer

        If Syozoku.Data >= 0 Then
            WhereSQL.Add("LINK_職員マスター.所属名 = '" & Replace(Syozoku.Text, "'", "''") & "'")
        End If
        If Haizoku.Data >= 0 Then
            WhereSQL.Add("LINK_職員マスター.配属名 = '" & Replace(Haizoku.Text, "'", "''") & "'")
        End If
        If KinmuSyubetu.Data >= 0 Then
            WhereSQL.Add("LINK_職員マスター.勤務種別 = " & CStr(KinmuSyubetu.Data))
        End If

        sql = New System.Text.StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  LINK_職員マスター.職員ID,")
        sql.AppendLine("  LINK_職員マスター.所属名,")
        sql.AppendLine("  LINK_職員マスター.配属名,")
        sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        sql.AppendLine("  M_職員.採用年月日,")
        ' R_有給管理.* supplies this year's 付与年月日, 付与日数 and 繰越日数 that the print and CSV code read.
        sql.AppendLine("  R_有給管理.*,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      SUM(R_勤怠①.固定勤怠" & CStr(SyukkinKintaiNo) & ")")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_勤怠①")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      R_勤怠①.職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND R_勤怠①.処理年月 >= " & CStr((SyoriNendo - 1) * 100 + 4).ToString & " AND R_勤怠①.処理年月 <= " & CStr(SyoriNendo * 100 + 3).ToString)
        sql.AppendLine("  ) AS 前年度出勤日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      付与日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & CStr(SyoriNendo - 1).ToString)
        sql.AppendLine("  ) AS 前年度付与日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      合計日数")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_有給管理")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年度 = " & CStr(SyoriNendo - 1).ToString)
        sql.AppendLine("  ) AS 前年度合計日数,")
        ' Leave taken last year; print and CSV subtract it from 前年度合計日数 to get the previous-year
        ' remainder.
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      SUM(R_勤怠①.固定勤怠" & CStr(YukyuKintaiNo) & ")")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_勤怠①")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND 処理年月 >= " & CStr((SyoriNendo - 1) * 100 + 4).ToString & " AND 処理年月 <= " & CStr(SyoriNendo * 100 + 3).ToString)
        sql.AppendLine("  ) AS 前年度有給消化日数")
        sql.AppendLine("FROM")
        ' R_有給管理 is joined on 職員ID alone and the year is applied in WHERE, so staff whose rows are
        ' only for other years are dropped.
        sql.AppendLine("  (((LINK_職員マスター")
        sql.AppendLine("  LEFT JOIN R_有給管理 ON LINK_職員マスター.職員ID = R_有給管理.職員ID)")
        sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名)")
        sql.AppendLine("  LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID")
        sql.AppendLine("WHERE")
        sql.AppendLine("  R_有給管理.処理年度 = " & SyoriNendo.ToString)
        If WhereSQL.Count > 0 Then
            For i = 0 To WhereSQL.Count - 1
                sql.AppendLine("AND " & CStr(WhereSQL(i)))
            Next
        End If
        sql.AppendLine("ORDER BY")
        sql.AppendLine("  LINK_所属マスター.所属ID,")
        sql.AppendLine("  LINK_配属マスター.配属ID,")
        sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        rs = New ADODB.Recordset
        rs.Open(sql.ToString, ClassDatabase.DB, _
                ADODB.CursorTypeEnum.adOpenForwardOnly, _
                ADODB.LockTypeEnum.adLockReadOnly)

        Return rs
    End Function

    ''' <summary>
    ''' Builds PrintTitle from the era form of April 1 of SyoriNendo: era name in kanji, era year,
    ''' then the title text, with a space after each character and the last one trimmed, e.g. 'ABC'
    ''' becomes 'A B C'.
    ''' </summary>
    Private Sub YukyuList_TitleSet()
        Dim st As ModuleDateTime.stReturnWareki

        Dim title As String
        Dim i As Integer

        PrintTitle = ""

        st = ModuleDateTime.SeirekiToWarekiStructure(SyoriNendo * 10000 + 401)
        title = st.Kanji & CInt(st.yymmdd / 10000).ToString & "年度有給消化状況表"

        For i = 0 To title.Length - 1
            PrintTitle &= title.Chars(i) & " "
        Next
        PrintTitle = PrintTitle.TrimEnd()
    End Sub

    ''' <summary>
    ''' Starts a new report page from the template sheet named 有給管理表 and fills its header cells. The
    ''' affiliation comes from RS's current record, so it is called before the page's first row is
    ''' written and before MoveNext. Returns XlsReport.ErrorNo; the caller shows ErrorMessage when
    ''' it is nonzero but keeps going.
    ''' </summary>
    Private Function YukyuList_NextPage( _
                        ByVal RS As ADODB.Recordset, _
                        ByVal PageCount As Integer _
                        ) As AdvanceSoftware.VBReport7.ErrorNo
        XlsReport.Page.Start("有給管理表", "1")

        Dim st As ModuleDateTime.stReturnWareki
        st = ModuleDateTime.SeirekiToWarekiStructure(SyoriNendo * 10000 + 401)

        XlsReport.Cell("**有給消化状況表").Value = PrintTitle

        XlsReport.Cell("**所属名").Value = RS.Fields("所属名").Value.ToString

        ' The print date uses yyyy-MM-dd and the page number is padded to three characters.
        XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)
        XlsReport.Cell("**ページ番号").Value = "ページ：" & PageCount.ToString.PadLeft(3)

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Writes the report rows into the template and shows the result in a maximized preview dialog.
    ''' Rows are placed at a lineCount offset below each named cell; a page ends after 61 rows or
    ''' when the next record's 所属名 differs, so every page holds one affiliation. RS must be on its
    ''' first record and not at EOF, which ButtonPrint_Click checks.
    ''' </summary>
    Private Sub YukyuList_XLSPrint(ByVal RS As ADODB.Recordset)
        Dim lineCount As Integer
        Dim PageCount As Integer
        Dim SyozokuMei As String

        Dim gokei_zennen As Double
        Dim gokei_yukyuOld As Double
        Dim gokei_yukyu As Double
        Dim s_intval As Double
        Dim goukei As Double
        Dim zennen_shime_massyo As Double

        Dim SaiyouYM As Integer
        Dim wk_Date As Date
        Dim stWareki As ModuleDateTime.stReturnWareki
        Dim age As ModuleDateTime.stBirthDay
        Dim KetaFormat As ClassKintai.stKetaFormat

        '印刷タイトル取得
        YukyuList_TitleSet()

        'XTL指定
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        ' The template is read from the P_XLT folder under the application directory.
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\有給管理.XLT"

        'プレビュー
        _viewerControl = New PPLib.frmPreview
        ' The preview form is created before the report so it can take the finished document and
        ' page count at the end.
        _viewerControl.WindowState = System.Windows.Forms.FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "有給管理表"

        ' Report.Start and Report.File come before any Page.Start in YukyuList_NextPage.
        XlsReport.Report.Start()
        XlsReport.Report.File()

        PageCount = 1
        lineCount = 0
        SyozokuMei = RS.Fields("所属名").Value.ToString

        Do Until RS.EOF

            SyozokuMei = RS.Fields("所属名").Value.ToString
            ' lineCount 0 marks the first row of a page, so the page header is written before it.
            If lineCount = 0 Then
                If YukyuList_NextPage(RS, PageCount) <> 0 Then
                    MessageBox.Show(Me, XlsReport.ErrorMessage, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' Row values go into the named template cells, shifted down by lineCount rows.
            XlsReport.Cell("**配属名", 0, lineCount).Value = RS.Fields("配属名").Value.ToString
            XlsReport.Cell("**氏名", 0, lineCount).Value = RS.Fields("職員氏名").Value.ToString

            '採用年月日
            If IsDate(RS.Fields("採用年月日").Value) Then
                wk_Date = CDate(RS.Fields("採用年月日").Value)
                stWareki = ModuleDateTime.SeirekiToWarekiStructure(wk_Date.Year * 10000 + _
                                                                   wk_Date.Month * 100 + _
                                                                   wk_Date.Day)

                XlsReport.Cell("**採用年月日", 0, lineCount).Value = stWareki.Kigou & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                                                                      CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & _
                                                                                      (stWareki.yymmdd Mod 100).ToString.PadLeft(2)

                ' 勤続年数 here is unpadded 'years.months' text measured to April 1 of SyoriNendo,
                ' unlike the padded grid display.
                age = ModuleDateTime.GetAge(wk_Date, Date.Parse(SyoriNendo.ToString & "/04/01"))
                XlsReport.Cell("**勤務年数", 0, lineCount).Value = age.tYear.ToString & "." & age.tMonth.ToString
            End If

            '前年度日数取得
            zennen_shime_massyo = If(IsDBNull(RS.Fields("前年度付与日数").Value), 0, CDbl(RS.Fields("前年度付与日数").Value))
            If zennen_shime_massyo <> 0 Then
                XlsReport.Cell("**前年度日数", 0, lineCount).Attr.Format = "##0.00"
                XlsReport.Cell("**前年度日数", 0, lineCount).Value = zennen_shime_massyo
            End If

            '前年度残取得
            gokei_zennen = If(IsDBNull(RS.Fields("前年度合計日数").Value), 0, CDbl(RS.Fields("前年度合計日数").Value))
            gokei_yukyuOld = If(IsDBNull(RS.Fields("前年度有給消化日数").Value), 0, CDbl(RS.Fields("前年度有給消化日数").Value))
            ' The previous-year remainder is 前年度合計日数 minus leave taken last year, e.g. 20 - 7.5 =
            ' 12.5, printed only when there is a nonzero previous-year grant and at least one of
            ' the two figures is nonzero.
            If zennen_shime_massyo <> 0 Then
                If gokei_zennen <> 0 OrElse gokei_yukyuOld <> 0 Then
                    XlsReport.Cell("**前年度残日数", 0, lineCount).Attr.Format = "##0.00"
                    XlsReport.Cell("**前年度残日数", 0, lineCount).Value = gokei_zennen - gokei_yukyuOld
                End If
            End If

            '繰越日数
            gokei_yukyu = If(IsDBNull(RS.Fields("繰越日数").Value), 0, CDbl(RS.Fields("繰越日数").Value))
            If gokei_yukyu <> 0 Then
                XlsReport.Cell("**繰越日数", 0, lineCount).Attr.Format = "##0.00"
                XlsReport.Cell("**繰越日数", 0, lineCount).Value = gokei_yukyu
            End If

            SaiyouYM = If(IsDBNull(RS.Fields("付与年月日").Value), 0, CInt(RS.Fields("付与年月日").Value))
            If SaiyouYM <> 0 Then
                stWareki = ModuleDateTime.SeirekiToWarekiStructure(SaiyouYM)
                XlsReport.Cell("**付与年月日", 0, lineCount).Value = stWareki.Kigou & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                                                                      CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & _
                                                                                      (stWareki.yymmdd Mod 100).ToString.PadLeft(2)
            End If

            s_intval = If(IsDBNull(RS.Fields("付与日数").Value), 0, CDbl(RS.Fields("付与日数").Value))
            If s_intval <> 0 Then
                XlsReport.Cell("**付与日数", 0, lineCount).Attr.Format = "##0.00"
                XlsReport.Cell("**付与日数", 0, lineCount).Value = s_intval
            End If

            '総日数
            goukei = gokei_yukyu + s_intval
            ' 総日数 is recomputed here as carry-over plus this year's grant, e.g. 5 + 11 = 16,
            ' rather than read from 合計日数.
            If goukei <> 0 Then
                XlsReport.Cell("**総日数", 0, lineCount).Attr.Format = "##0.00"
                XlsReport.Cell("**総日数", 0, lineCount).Value = goukei
            End If

            '前年度出勤日数
            s_intval = If(IsDBNull(RS.Fields("前年度出勤日数").Value), 0, CDbl(RS.Fields("前年度出勤日数").Value))
            If s_intval <> 0 Then
                ' The attendance cell takes the print format configured for the attendance-days
                ' item.
                KetaFormat = ClassKintai.SetKetaFormat(kintai.SelectKintai_1(ClassKintai.enumKoteiKintaiNo.SyukkinNissuu).Keta)
                XlsReport.Cell("**前年度出勤日数", 0, lineCount).Attr.Format = KetaFormat.printFormat
                XlsReport.Cell("**前年度出勤日数", 0, lineCount).Value = s_intval
            End If

            ' The record advances before the break test so the next record's 所属名 can be compared
            ' with the current one.
            RS.MoveNext()

            '改ページ・ブレイク
            If RS.EOF = False Then
                lineCount += 1

                ' Rows go at lineCount 0 to 60, so a page holds at most 61 rows; reaching 61 or a
                ' new affiliation ends the page and resets lineCount so the next pass starts a new
                ' page with its header.
                If lineCount >= 61 OrElse SyozokuMei <> RS.Fields("所属名").Value.ToString Then
                    XlsReport.Page.End()
                    PageCount += 1
                    lineCount = 0
                End If
            End If
        Loop

        ' The last page is ended here because the loop only ends pages when another record
        ' follows.
        XlsReport.Page.End()
        XlsReport.Report.End()

        ' The page count and document are handed to the preview only after Report.End.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Prints the list for the current filters; an empty result only shows a message, and the
    ''' recordset is closed in Finally either way.
    ''' </summary>
    Private Sub ButtonPrint_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonPrint.Click
        Me.Cursor = Cursors.WaitCursor

        Try
            Dim rs As ADODB.Recordset
            Dim syozoku As ModuleComboListBox.ComboItem
            Dim haizoku As ModuleComboListBox.ComboItem
            Dim kinmuSyubetu As ModuleComboListBox.ComboItem

            syozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            haizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            kinmuSyubetu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

            rs = CreateYukyuList(syozoku, haizoku, kinmuSyubetu)
            Try
                If rs.EOF = False Then
                    YukyuList_XLSPrint(rs)
                Else
                    MessageBox.Show(Me, _
                            "印刷するデータはありませんでした。", Me.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
                End If
            Finally
                rs.Close()
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DataSet table PersonalData holding a title row, a header row and one row per
    ''' record, writes it as XML to a folder under the temp path, and has ClassCsvXslt produce the
    ''' CSV at fileName. Values follow the print rules, with zeros and missing dates written as
    ''' empty strings. The XML file name built from formName is the same one passed to ClassCsvXslt.
    ''' </summary>
    Private Sub CsvOutYukyuList( _
                        ByVal RS As ADODB.Recordset, _
                        ByVal fileName As String _
                        )
        Dim gokei_zennen As Double
        Dim gokei_yukyuOld As Double
        Dim gokei_yukyu As Double
        Dim s_intval As Double
        Dim goukei As Double
        Dim zennen_shime_massyo As Double

        Dim SaiyouYM As Integer
        Dim wk_Date As Date
        Dim stWareki As ModuleDateTime.stReturnWareki
        Dim age As ModuleDateTime.stBirthDay

        'CSVデータ作成
        Dim clsCsv As ClassCsvXslt
        Dim formName As String = "Yukyu"
        clsCsv = New ClassCsvXslt(formName & ".xslt", formName & ".xml", fileName)
        Dim ds As New DataSet(formName & ".xslt")
        With ds.Tables.Add("PersonalData")
            .Columns.Clear()
            .Columns.Add("所属名")
            .Columns.Add("配属名")
            .Columns.Add("氏名")
            .Columns.Add("採用年月日")
            .Columns.Add("勤務年数")
            .Columns.Add("前年度日数")
            .Columns.Add("前年度残日数")
            .Columns.Add("繰越日数")
            .Columns.Add("付与日")
            .Columns.Add("本年日数")
            .Columns.Add("総日数")
            .Columns.Add("前年度出勤日数")

            Dim rw As DataRow
            rw = .NewRow
            ' The first row holds only the title, in the 所属名 column: era name, era year and '年度
            ' 有給消化状況表'.
            stWareki = ModuleDateTime.SeirekiToWarekiStructure(SyoriNendo * 10000 + 401)
            rw.Item("所属名") = stWareki.Kanji & CInt(stWareki.yymmdd / 10000).ToString & "年度 有給消化状況表"
            .Rows.Add(rw)

            ' The second row repeats the column names as header text.
            rw = .NewRow
            rw.Item("所属名") = "所属名"
            rw.Item("配属名") = "配属名"
            rw.Item("氏名") = "氏名"
            rw.Item("採用年月日") = "採用年月日"
            rw.Item("勤務年数") = "勤務年数"
            rw.Item("前年度日数") = "前年度日数"
            rw.Item("前年度残日数") = "前年度残日数"
            rw.Item("繰越日数") = "繰越日数"
            rw.Item("付与日") = "付与日"
            rw.Item("本年日数") = "本年日数"
            rw.Item("総日数") = "総日数"
            rw.Item("前年度出勤日数") = "前年度出勤日数"
            .Rows.Add(rw)

            Do Until RS.EOF
                rw = .NewRow
                rw.Item("所属名") = RS.Fields("所属名").Value.ToString
                rw.Item("配属名") = RS.Fields("配属名").Value.ToString
                rw.Item("氏名") = RS.Fields("職員氏名").Value.ToString

                '採用年月日

                If IsDate(RS.Fields("採用年月日").Value) Then
                    wk_Date = CDate(RS.Fields("採用年月日").Value)
                    stWareki = ModuleDateTime.SeirekiToWarekiStructure(wk_Date.Year * 10000 + _
                                                                       wk_Date.Month * 100 + _
                                                                       wk_Date.Day)
                    rw.Item("採用年月日") = stWareki.Kigou & CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                                             CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & _
                                                             (stWareki.yymmdd Mod 100).ToString.PadLeft(2)

                    age = ModuleDateTime.GetAge(wk_Date, Date.Parse(SyoriNendo.ToString & "/04/01"))
                    ' 勤続年数 is unpadded 'years.months' text, the same as in the printed report.
                    rw.Item("勤務年数") = age.tYear.ToString & "." & age.tMonth.ToString
                Else
                    rw.Item("採用年月日") = ""
                    rw.Item("勤務年数") = ""
                End If

                '前年度日数取得
                zennen_shime_massyo = If(IsDBNull(RS.Fields("前年度付与日数").Value), 0, CDbl(RS.Fields("前年度付与日数").Value))
                If zennen_shime_massyo <> 0 Then
                    rw.Item("前年度日数") = zennen_shime_massyo
                Else
                    rw.Item("前年度日数") = ""
                End If

                '前年度残取得
                gokei_zennen = If(IsDBNull(RS.Fields("前年度合計日数").Value), 0, CDbl(RS.Fields("前年度合計日数").Value))
                gokei_yukyuOld = If(IsDBNull(RS.Fields("前年度有給消化日数").Value), 0, CDbl(RS.Fields("前年度有給消化日数").Value))
                ' Unlike the printed report, the remainder here does not require a nonzero
                ' previous-year grant, e.g. total 20 with 0 taken still gives 20.
                If gokei_zennen <> 0 OrElse gokei_yukyuOld <> 0 Then
                    rw.Item("前年度残日数") = gokei_zennen - gokei_yukyuOld
                Else
                    rw.Item("前年度残日数") = ""
                End If

                '繰越日数
                gokei_yukyu = If(IsDBNull(RS.Fields("繰越日数").Value), 0, CDbl(RS.Fields("繰越日数").Value))
                If gokei_yukyu <> 0 Then
                    rw.Item("繰越日数") = gokei_yukyu
                Else
                    rw.Item("繰越日数") = ""
                End If

                '付与日
                SaiyouYM = If(IsDBNull(RS.Fields("付与年月日").Value), 0, CInt(RS.Fields("付与年月日").Value))
                If SaiyouYM <> 0 Then
                    stWareki = ModuleDateTime.SeirekiToWarekiStructure(SaiyouYM)
                    ' The grant date here has a space between the era symbol and the year, unlike
                    ' the print and grid formats.
                    rw.Item("付与日") = stWareki.Kigou & " " & _
                                        CInt(stWareki.yymmdd / 10000).ToString.PadLeft(2) & "." & _
                                        CInt(stWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & _
                                        (stWareki.yymmdd Mod 100).ToString.PadLeft(2)
                Else
                    rw.Item("付与日") = ""
                End If

                '本年日数
                s_intval = If(IsDBNull(RS.Fields("付与日数").Value), 0, CDbl(RS.Fields("付与日数").Value))
                If s_intval <> 0 Then
                    rw.Item("本年日数") = s_intval
                Else
                    rw.Item("本年日数") = ""
                End If

                '総日数
                goukei = gokei_yukyu + s_intval
                If goukei <> 0 Then
                    rw.Item("総日数") = goukei
                Else
                    rw.Item("総日数") = ""
                End If

                '前年度出勤日数
                s_intval = If(IsDBNull(RS.Fields("前年度出勤日数").Value), 0, CDbl(RS.Fields("前年度出勤日数").Value))
                If s_intval <> 0 Then
                    rw.Item("前年度出勤日数") = s_intval
                Else
                    rw.Item("前年度出勤日数") = ""
                End If

                .Rows.Add(rw)
                RS.MoveNext()
            Loop
        End With

        ' The temp subfolder named after the assembly is created when missing, before the XML is
        ' written into it.
        Dim tempPath As String = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName
        If System.IO.Directory.Exists(tempPath) = False Then System.IO.Directory.CreateDirectory(tempPath)

        ' The XML is written before CsvExport runs, which reads the file named formName.xml.
        ds.WriteXml(tempPath & "\" & formName & ".xml")

        Try
            ' Export errors are caught and shown with their message; the cursor is reset before
            ' each message box so it is not left busy while waiting.
            clsCsv.CsvExport()
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, _
                    "ＣＳＶデータを作成しました。", Me.Text, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Information)
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, _
                    "ＣＳＶデータの作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for the CSV destination, then exports the list for the current filters. The dialog is
    ''' disposed before the query runs, and cancel returns before any database work. The suggested
    ''' file name includes the processing year.
    ''' </summary>
    Private Sub ButtonCsvOut_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonCsvOut.Click
        Dim saveFileDialog As New SaveFileDialog
        saveFileDialog.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
        saveFileDialog.FileName = "有給消化状況 " & SyoriNendo.ToString & "年度"

        Dim dr As DialogResult = saveFileDialog.ShowDialog(Me)
        Dim FileName As String = saveFileDialog.FileName
        saveFileDialog.Dispose()

        ' The file name was read before Dispose, so it stays available after the dialog is gone.
        If dr <> Windows.Forms.DialogResult.OK Then Return

        Me.Cursor = Cursors.WaitCursor
        Try
            Dim rs As ADODB.Recordset
            Dim syozoku As ModuleComboListBox.ComboItem
            Dim haizoku As ModuleComboListBox.ComboItem
            Dim kinmuSyubetu As ModuleComboListBox.ComboItem

            syozoku = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            haizoku = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            kinmuSyubetu = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)

            rs = CreateYukyuList(syozoku, haizoku, kinmuSyubetu)
            Try
                If rs.EOF = False Then
                    CsvOutYukyuList(rs, FileName)
                Else
                    ' The cursor is reset before the message box so it does not stay busy while
                    ' the message waits.
                    Me.Cursor = Windows.Forms.Cursors.Default
                    MessageBox.Show(Me, _
                            "CSV出力するデータはありませんでした。", Me.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Information)
                End If
            Finally
                rs.Close()
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Only steps the year text forward by one; SyoriNendo changes when ButtonYearChange is
    ''' clicked, and CellEnter warns while the two differ. Non-numeric text makes CInt throw, which
    ''' is reported as a failure.
    ''' </summary>
    Private Sub ButtonNextMonth_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonNextMonth.Click
        Try
            Dim year As Integer = CInt(TextBoxYear.Text)
            year += 1
            TextBoxYear.Text = year.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, _
                "処理年を変更できませんでした。", Me.Text, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Steps the year text back by one, with the same rules as ButtonNextMonth_Click.
    ''' </summary>
    Private Sub ButtonBeforeMonth_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonBeforeMonth.Click
        Try
            Dim year As Integer = CInt(TextBoxYear.Text)
            year -= 1
            TextBoxYear.Text = year.ToString.PadLeft(4)
        Catch ex As Exception
            MessageBox.Show(Me, _
                "処理年を変更できませんでした。", Me.Text, _
                MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Gives every grid row that has a nonzero grant (column 11) but no grant date (column 10) the
    ''' supplied yyyymmdd date. Each assignment raises CellValueChanged, which saves the date to
    ''' R_有給管理 at once; rows that already have a date keep it.
    ''' </summary>
    Private Sub YukyuFuyoIkkatu(ByVal fuyoDate As Integer)
        Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
        Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
        Me.Cursor = Cursors.WaitCursor
        SetRedraw(gridYukyu.Handle, 0)

        Try
            Dim fuyoNissuu As Double
            Dim fuyoYMD As Integer
            Dim row As DataGridViewRow

            For Each row In gridYukyu.Rows
                fuyoYMD = If(IsNumeric(row.Cells(10).Value), CInt(row.Cells(10).Value), 0)
                fuyoNissuu = If(IsNumeric(row.Cells(11).Value), CDbl(row.Cells(11).Value), 0)

                ' An empty or non-numeric cell counts as 0 in both tests: a blank date with grant
                ' 10 is filled, a blank date with a blank grant is not.
                If fuyoYMD = 0 And fuyoNissuu <> 0 Then
                    row.Cells(10).Value = fuyoDate
                End If
            Next

        Finally
            SetRedraw(gridYukyu.Handle, 1)
            gridYukyu.Refresh()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens FormOther_YukyuFuyoDate with the processing year filled in and, on OK, applies its
    ''' FuyoDate to rows lacking a grant date. The dialog is disposed in Finally whether or not it
    ''' was accepted.
    ''' </summary>
    Private Sub ButtonSyutokubi_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonSyutokubi.Click
        Dim fuyoDate As Integer

        Dim form As New FormOther_YukyuFuyoDate
        Try
            form.TextBoxYear.Text = SyoriNendo.ToString
            If form.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                fuyoDate = form.FuyoDate
                YukyuFuyoIkkatu(fuyoDate)
            End If
        Finally
            form.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Gives each staff member with attendance records in the previous processing year this year's
    ''' R_有給管理 row with previous-year figures. New rows get 前年度合計日数 from last year's 合計日数, 前年度有給残
    ''' from that minus leave taken, 繰越日数 equal to the remainder, and 前年度出勤日数 from the attendance
    ''' item plus 出勤日数. Existing rows only have NULL fields (and a zero attendance count) filled.
    ''' All writes share one transaction; an error rolls back and is shown. Returns the number of
    ''' staff handled.
    ''' </summary>
    Private Function SetZennenYukyu() As Integer
        Dim rs As ADODB.Recordset = Nothing
        Dim sql As System.Text.StringBuilder
        Dim YukyuKaisKubun As Boolean = False
        Dim n As Integer
        Dim i As Integer

        Dim rsZennenYukyu As ADODB.Recordset = Nothing

        Dim Nissuu As Double
        Dim ZennenYukyuZan As Double

        n = 0

        Me.Cursor = Cursors.WaitCursor
        SetRedraw(gridYukyu.Handle, 0)

        Try
            ' NendoList gets the twelve months of the previous processing year, (Y-1)04 through
            ' Y03, each with its day count.
            NendoList.Clear()

            Dim WorkDate As Date = Date.Parse((SyoriNendo - 1).ToString & "/4/1")
            Dim nendo As stNendo
            For i = 1 To 12
                nendo.yyyymm = WorkDate.Year * 100 + WorkDate.Month
                nendo.MaxDays = Date.DaysInMonth(WorkDate.Year, WorkDate.Month)
                NendoList.Add(nendo)
                WorkDate = WorkDate.AddMonths(1)
            Next

            'DBから引く
            sql = New System.Text.StringBuilder
            ' Sums per staff member over the previous year's months, together with the 合計日数 stored
            ' for that staff member for the previous year; staff without attendance rows in the
            ' range are not returned and get nothing written.
            sql.AppendLine("SELECT")
            sql.AppendLine("  職員ID,")
            sql.AppendLine("  SUM(固定勤怠" & CStr(YukyuKintaiNo) & ") AS 前年度有給使用数,")
            sql.AppendLine("  SUM(固定勤怠" & CStr(SyukkinKintaiNo) & ") AS 前年度出勤日数,")
            sql.AppendLine("  SUM(出勤日数) AS 前年度自動出勤日数,")
            sql.AppendLine("  (")
            sql.AppendLine("    SELECT")
            sql.AppendLine("      合計日数")
            sql.AppendLine("    FROM")
            sql.AppendLine("      R_有給管理")
            sql.AppendLine("    WHERE")
            sql.AppendLine("      職員ID = R_勤怠①.職員ID")
            sql.AppendLine("      AND 処理年度 = " & CStr(SyoriNendo - 1).ToString)
            sql.AppendLine("  ) AS 前年度有給合計")
            sql.AppendLine("FROM")
            sql.AppendLine("  R_勤怠①")
            sql.AppendLine("WHERE")
            ' CType and DirectCast both unbox the stNendo held in the ArrayList; the first and
            ' last entries bound the month range.
            sql.AppendLine("  処理年月 >= " & CType(NendoList(0), stNendo).yyyymm.ToString)
            sql.AppendLine("  AND 処理年月 <= " & DirectCast(NendoList(NendoList.Count - 1), stNendo).yyyymm.ToString)
            sql.AppendLine("GROUP BY")
            sql.AppendLine("  職員ID")

            rs = New ADODB.Recordset
            rs.Open(sql.ToString, ClassDatabase.DB, _
                    ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockReadOnly)

            '### 前年度を取得
            sql = New System.Text.StringBuilder
            ' This year's R_有給管理 rows are opened once as an updatable set and then narrowed per
            ' staff member with Filter.
            sql.AppendLine("SELECT")
            sql.AppendLine("  職員ID,")
            sql.AppendLine("  処理年度,")
            sql.AppendLine("  前年度合計日数,")
            sql.AppendLine("  前年度有給残,")
            sql.AppendLine("  繰越日数,")
            sql.AppendLine("  前年度出勤日数")
            sql.AppendLine("FROM")
            sql.AppendLine("  R_有給管理")
            sql.AppendLine("WHERE")
            sql.AppendLine("  処理年度 = " & SyoriNendo.ToString)

            rsZennenYukyu = New ADODB.Recordset
            rsZennenYukyu.Open(sql.ToString, ClassDatabase.DB, _
                                ADODB.CursorTypeEnum.adOpenKeyset, _
                                ADODB.LockTypeEnum.adLockPessimistic)
            ' The transaction covers every insert and update below, so a failure keeps none of
            ' them.
            ClassDatabase.DB.BeginTrans()
            Try
                Do Until rs.EOF

                    ' The filter selects this staff member's row, if any; EOF means the row does
                    ' not exist yet.
                    rsZennenYukyu.Filter = "職員ID = " & rs.Fields("職員ID").Value.ToString
                    If rsZennenYukyu.EOF Then
                        rsZennenYukyu.AddNew()
                        rsZennenYukyu.Fields("職員ID").Value = rs.Fields("職員ID").Value
                        rsZennenYukyu.Fields("処理年度").Value = SyoriNendo

                        Nissuu = If(IsDBNull(rs.Fields("前年度有給合計").Value), 0, CDbl(rs.Fields("前年度有給合計").Value))
                        ZennenYukyuZan = If(IsDBNull(rs.Fields("前年度有給使用数").Value), 0, CDbl(rs.Fields("前年度有給使用数").Value))

                        rsZennenYukyu.Fields("前年度合計日数").Value = Nissuu
                        ' Remainder = previous total minus leave taken, e.g. 20 - 7.25 = 12.75,
                        ' passed through RoundDown with 2 digits.
                        rsZennenYukyu.Fields("前年度有給残").Value = RoundDown(Nissuu - ZennenYukyuZan, 2)
                        rsZennenYukyu.Fields("繰越日数").Value = If(IsDBNull(rsZennenYukyu.Fields("前年度有給残").Value), 0, CDbl(rsZennenYukyu.Fields("前年度有給残").Value))
                        ' Previous-year attendance is the fixed attendance item plus the 出勤日数
                        ' column, each NULL counted as 0.
                        rsZennenYukyu.Fields("前年度出勤日数").Value = (If(IsDBNull(rs.Fields("前年度出勤日数").Value), 0, CDbl(rs.Fields("前年度出勤日数").Value)) + _
                                                                  If(IsDBNull(rs.Fields("前年度自動出勤日数").Value), 0, CDbl(rs.Fields("前年度自動出勤日数").Value)))

                        rsZennenYukyu.Fields("繰越日数").Value = If(IsDBNull(rsZennenYukyu.Fields("前年度有給残").Value), 0, CDbl(rsZennenYukyu.Fields("前年度有給残").Value))

                    Else
                        ' For an existing row each field is set only while it is NULL, so stored
                        ' values, including ones edited in the grid, survive reloads;
                        ' ButtonZennendo_Click clears fields so they are recomputed here.
                        Dim HalfNissuu As Double = If(IsDBNull(rs.Fields("前年度有給合計").Value), 0, CDbl(rs.Fields("前年度有給合計").Value))
                        Dim ZennenYukyuHalfZan As Double = If(IsDBNull(rs.Fields("前年度有給使用数").Value), 0, CDbl(rs.Fields("前年度有給使用数").Value))

                        If IsDBNull(rsZennenYukyu.Fields("前年度合計日数").Value) Then
                            rsZennenYukyu.Fields("前年度合計日数").Value = HalfNissuu
                        End If
                        If IsDBNull(rsZennenYukyu.Fields("前年度有給残").Value) Then
                            rsZennenYukyu.Fields("前年度有給残").Value = RoundDown(HalfNissuu - ZennenYukyuHalfZan, 2)
                        End If
                        If IsDBNull(rsZennenYukyu.Fields("繰越日数").Value) Then
                            rsZennenYukyu.Fields("繰越日数").Value = If(IsDBNull(rsZennenYukyu.Fields("前年度有給残").Value), 0, CDbl(rsZennenYukyu.Fields("前年度有給残").Value))
                        End If
                        ' The attendance count is also refilled when it is 0.
                        If IsDBNull(rsZennenYukyu.Fields("前年度出勤日数").Value) OrElse CDbl(rsZennenYukyu.Fields("前年度出勤日数").Value) = 0 Then
                            rsZennenYukyu.Fields("前年度出勤日数").Value = (If(IsDBNull(rs.Fields("前年度出勤日数").Value), 0, CDbl(rs.Fields("前年度出勤日数").Value)) + _
                                                                      If(IsDBNull(rs.Fields("前年度自動出勤日数").Value), 0, CDbl(rs.Fields("前年度自動出勤日数").Value)))
                        End If
                    End If

                    rsZennenYukyu.Update()

                    ' n counts staff handled in this pass, including any processed before a
                    ' failure.
                    n += 1
                    rs.MoveNext()

                Loop

                ClassDatabase.DB.CommitTrans()

            Catch ex As Exception
                ' The error is shown and not rethrown, so the grid load that called this still
                ' continues.
                ClassDatabase.DB.RollbackTrans()
                YukyuKaisKubun = True
                Me.Cursor = Windows.Forms.Cursors.Default
                MessageBox.Show(Me, ex.Message, Me.Text, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Error)
            End Try

        Finally
            SetRedraw(gridYukyu.Handle, 1)
            gridYukyu.Refresh()
            Me.Cursor = Cursors.Default
            If rs IsNot Nothing AndAlso rs.State <> ADODB.ObjectStateEnum.adStateClosed Then rs.Close()
            ' A pending AddNew or edit left by an exception is cancelled before the recordset is
            ' closed.
            If rsZennenYukyu IsNot Nothing AndAlso rsZennenYukyu.State <> ADODB.ObjectStateEnum.adStateClosed Then
                If rsZennenYukyu.EditMode <> ADODB.EditModeEnum.adEditNone Then rsZennenYukyu.CancelUpdate()
                rsZennenYukyu.Close()
            End If
        End Try

        Return n
    End Function

    ''' <summary>
    ''' Clears the previous-year fields of this year's R_有給管理 rows so the following grid reload,
    ''' through SetZennenYukyu, recomputes them from the attendance data. The confirmation text
    ''' lists the filters currently chosen.
    ''' </summary>
    Private Sub ButtonZennendo_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonZennendo.Click
        Dim command As ADODB.Command
        Dim Message As String

        Message = "前年度有給残を取得します。" & vbCrLf
        Message &= "繰越日数があると前年度有給は取得しません。" & vbCrLf
        Message &= "前年度有給情報は初期化されます。よろしいですか？"
        If CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem).Data >= 0 Then
            Message &= vbCrLf & "所属：" & ComboBoxSyozoku.Text
        End If
        If CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem).Data >= 0 Then
            Message &= vbCrLf & "配属：" & ComboBoxHaizoku.Text
        End If
        If CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem).Data >= 0 Then
            Message &= vbCrLf & "種別：" & ComboBoxKinmuSyubetu.Text
        End If

        If MessageBox.Show(Me, Message, Me.Text, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button2 _
                            ) = Windows.Forms.DialogResult.Yes Then

            ' DoEvents lets the form repaint after the message box closes, before the update runs.
            System.Windows.Forms.Application.DoEvents()
            command = New ADODB.Command
            command.ActiveConnection = ClassDatabase.DB 'Ｄｂオブジェクト

            Dim sql As New System.Text.StringBuilder
            ' The UPDATE is limited by 処理年度 alone, not by the filters named in the message. Rows
            ' where 繰越日数 differs from 前年度有給残 and is neither 0 nor NULL keep all three fields, as
            ' the message says.
            sql.AppendLine("UPDATE R_有給管理 SET")
            sql.AppendLine("  前年度有給残 = NULL,")
            sql.AppendLine("  繰越日数 = NULL,")
            sql.AppendLine("  前年度出勤日数 = NULL")
            sql.AppendLine("WHERE")
            sql.AppendLine("  処理年度 = " & SyoriNendo.ToString)
            sql.AppendLine("  AND (前年度有給残 = 繰越日数 OR ISNULL(繰越日数) OR 繰越日数 = 0)")
            command.CommandText = sql.ToString

            command.Execute()

            Dim syozoku As ModuleComboListBox.ComboItem = CType(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim haizoku As ModuleComboListBox.ComboItem = CType(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ModuleComboListBox.ComboItem)
            Dim kinmuSyubetu As ModuleComboListBox.ComboItem = CType(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ModuleComboListBox.ComboItem)
            ' The reload runs SetZennenYukyu, which fills the fields just set to NULL.
            SetGridYukyu(syozoku, haizoku, kinmuSyubetu)
        End If
    End Sub

    ''' <summary>
    ''' Blanks the carry-over column in every grid row after confirmation. Each change raises
    ''' CellValueChanged, which saves 繰越日数 as 0 and sets 合計日数 to the grant alone, e.g. 10 + 0 = 10.
    ''' </summary>
    Private Sub ButtonKurikoshiInit_Click( _
                    ByVal sender As Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonKurikoshiInit.Click
        Dim Message As String

        Message = "繰越日数を初期化します。よろしいですか？"

        If MessageBox.Show(Me, Message, Me.Text, _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question, _
                            MessageBoxDefaultButton.Button2 _
                            ) = Windows.Forms.DialogResult.Yes Then

            Dim row As DataGridViewRow
            For Each row In gridYukyu.Rows
                row.Cells(9).Value = ""
            Next
        End If
    End Sub

    Private Sub gridYukyu_RowPostPaint( _
                    ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs _
                    ) Handles gridYukyu.RowPostPaint
        ClassDataGridViewRow.RowSelectDraw(sender, e)
    End Sub

    Private Sub FormOther_YukyuFuyo_FormClosed( _
                        ByVal sender As Object, _
                        ByVal e As System.Windows.Forms.FormClosedEventArgs _
                        ) Handles Me.FormClosed
        FormSearch_Close()
    End Sub

    ''' <summary>
    ''' Activates the staff search form when FormFindSearch returns one; otherwise creates it as a
    ''' child of the same MDI parent. RecvHandle gets this form's handle, and this form's WndProc
    ''' turns WM_COPYDATA into a name-filtered reload.
    ''' </summary>
    Private Sub ButtonSearch_Click( _
                    ByVal sender As System.Object, _
                    ByVal e As System.EventArgs _
                    ) Handles ButtonSearch.Click
        Dim form As Form = FormFindSearch()

        If form Is Nothing Then
            form = New FormSyokuin_Search
            form.MdiParent = Me.MdiParent
            CType(form, FormSyokuin_Search).RecvHandle = Me.Handle
            form.Show()
        Else
            form.Activate()
        End If
    End Sub

End Class
