Imports System.Text

''' <summary>
''' 有給管理。処理年度の職員ごとに繰越・付与・消化（R_勤怠①の有給休暇）・残日数を一覧し、
''' 勤怠編集（FormOther_YukyuKanriEdit）、休暇事由（FormOther_YukyuKanriComment）、年月日変換、
''' 有給管理表・有給管理台帳の印刷を行う。台帳の印刷はFormOther_YukyuKanriEditからも呼ばれる。
''' </summary>
Public Class FormOther_YukyuKanri

    ''' <summary>
    ''' Each value is used directly as a cell index in gridYukyu, so the order must match the grid's
    ''' columns; for example ZanDays is index 9.
    ''' </summary>
    Private Enum enumGrid
        SyokuinID
        Syozoku
        Haizoku
        Name
        KinmuSyubetu
        ''' <summary>
        ''' The day columns hold Double values so half days are kept; ZanDays is GoukeiDays minus
        ''' SyoukaDays, worked out in SetGridYukyu.
        ''' </summary>
        KurikoshiDays
        FuyoDays
        GoukeiDays
        SyoukaDays
        ZanDays
    End Enum

    ''' <summary>
    ''' None selects the list report, One a single fiscal year of twelve months, and Three
    ''' thirty-six months over three fiscal years restricted to staff who are not full-time.
    ''' </summary>
    Public Enum enumDaichoMode
        None
        One
        Three
    End Enum

    ''' <summary>
    ''' 年度の一月（yyyymmと月の日数）
    ''' </summary>
    Public Structure stNendo
        ''' <summary>
        ''' yyyymm is year * 100 + month, so April of year Y is Y*100 + 4; MaxDays comes from
        ''' DaysInMonth, so February gets 28 or 29 as the year requires.
        ''' </summary>
        Dim yyyymm As Integer
        Dim MaxDays As Integer
    End Structure

    ''' <summary>
    ''' 台帳に印刷する月（stNendo）。印刷の前に呼び出し側が設定する。
    ''' </summary>
    Public PrintNendoList As New ArrayList

    ''' <summary>
    ''' Starts as the processing calendar year; Load moves it back one year when the processing
    ''' month is January to March, because a fiscal year runs from April to March.
    ''' </summary>
    Private SyoriNendo As Integer = ClassApplication.SyoriYear
    ''' <summary>
    ''' Loaded once in Load, then shared with FormOther_YukyuKanriEdit through SetKintai and used to
    ''' build the ledger item lists.
    ''' </summary>
    Private kintai As New ClassKintai
    ' 台帳に印刷する勤怠項目（常勤・非常勤）
    Private JoukinKintaiList As New ArrayList
    ''' <summary>
    ''' Both lists are filled by SetYukyuKintaiList just before a ledger print; YukyuDaicho_XLSPrint
    ''' picks one of them for each employee by 勤務種別.
    ''' </summary>
    Private HiJoukinKintaiList As New ArrayList

    Private Sub FormOther_YukyuKanri_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            Me.Size = ClassShare.MDIChientSize(Me)
            ' The form cannot be shrunk below its initial size, which is fitted to the MDI client
            ' area.
            Me.MinimumSize = Me.Size
            If ClassApplication.SyoriMonth <= 3 Then
                SyoriNendo = ClassApplication.SyoriYear - 1
            End If
            ' The item definitions are loaded before SetGridYukyu; the grid is filled after the
            ' year adjustment, so the first listing already uses the corrected fiscal year.
            kintai.LoadKintai_1(False)
            SetGridYukyu()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub FormOther_YukyuKanri_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Dim frm As Form = ClassShare.FindForm(FormMainMenu)
        If frm IsNot Nothing Then
            ' The main menu is notified with WM_USER_YUKYU_MENU when this form goes away; nothing
            ' is sent if the menu form is not found.
            SendMessage(frm.Handle, WM_USER_YUKYU_MENU, 0, 0)
        End If
    End Sub

    ''' <summary>
    ''' 処理年度の4月1日に在職の職員と、その年度の有給管理・有給消化日数
    ''' </summary>
    Private Function CreateYukyuSQL() As ADODB.Recordset
        ' Rows start from the staff master, so an employee without an R_有給管理 row for the year
        ' still appears, with null carry-over, grant and total. The subquery sums the paid-leave
        ' item of R_勤怠① over the twelve fiscal months and is null when no rows match.
        Dim sql As New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  LINK_職員マスター.職員ID,")
        sql.AppendLine("  LINK_職員マスター.所属名,")
        sql.AppendLine("  LINK_職員マスター.配属名,")
        sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        sql.AppendLine("  LINK_職員マスター.勤務種別,")
        sql.AppendLine("  R_有給管理.繰越日数,")
        sql.AppendLine("  R_有給管理.付与日数,")
        sql.AppendLine("  R_有給管理.合計日数,")
        sql.AppendLine("  (")
        sql.AppendLine("    SELECT")
        sql.AppendLine("      SUM(R_勤怠①.固定勤怠" & CStr(ClassKintai.enumKoteiKintaiNo.Yukyu) & ")")
        sql.AppendLine("    FROM")
        sql.AppendLine("      R_勤怠①")
        sql.AppendLine("    WHERE")
        sql.AppendLine("      R_勤怠①.職員ID = LINK_職員マスター.職員ID")
        sql.AppendLine("      AND R_勤怠①.処理年月 >= @開始年月 AND R_勤怠①.処理年月 <= @終了年月")
        sql.AppendLine("  ) AS 消化日数")
        sql.AppendLine("FROM")
        sql.AppendLine("  ((LINK_職員マスター")
        ' The year filter sits inside the derived table rather than in the WHERE clause, so the
        ' LEFT JOIN keeps employees who have no record for that year.
        sql.AppendLine("  LEFT JOIN (SELECT * FROM R_有給管理 WHERE 処理年度 = @処理年度) AS R_有給管理 ON LINK_職員マスター.職員ID = R_有給管理.職員ID)")
        sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        sql.AppendLine("WHERE")
        ' Keeps staff who never left, or whose leaving date is on or after April 1 of the fiscal
        ' year; someone who left on March 31 is excluded.
        sql.AppendLine("  (LINK_職員マスター.退職年月日 IS NULL OR LINK_職員マスター.退職年月日 >= @年度開始日)")
        sql.AppendLine("ORDER BY")
        sql.AppendLine("  LINK_所属マスター.所属ID,")
        sql.AppendLine("  LINK_配属マスター.配属ID,")
        sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = sql.ToString
        ' Parameters are appended in the order the placeholders appear in the text: the subquery
        ' months first, then the year, then the start date. For fiscal year Y the months run from
        ' Y*100+4 to (Y+1)*100+3.
        cmd.Parameters.Append(cmd.CreateParameter("@開始年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyoriNendo * 100 + 4))
        cmd.Parameters.Append(cmd.CreateParameter("@終了年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , (SyoriNendo + 1) * 100 + 3))
        cmd.Parameters.Append(cmd.CreateParameter("@処理年度", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyoriNendo))
        cmd.Parameters.Append(cmd.CreateParameter("@年度開始日", ADODB.DataTypeEnum.adDate, ADODB.ParameterDirectionEnum.adParamInput, , New Date(SyoriNendo, 4, 1)))
        Return cmd.Execute()
    End Function

    ''' <summary>
    ''' DBNull, empty and other non-numeric values become 0, so missing day counts add nothing to
    ''' the sums.
    ''' </summary>
    Private Shared Function ToDays(ByVal value As Object) As Double
        Return If(IsNumeric(value), CDbl(value), 0)
    End Function

    Private Sub SetGridYukyu()
        Me.Cursor = Cursors.WaitCursor
        TextBoxYear.Text = SyoriNendo.ToString
        LabelSyoriNendo.Text = SyoriNendo.ToString & "年度処理"
        ' Redraw is suspended while rows are added and is restored in the outer Finally, even if
        ' the query or a conversion throws.
        SetRedraw(gridYukyu.Handle, 0)
        Try
            gridYukyu.Rows.Clear()
            Dim rs As ADODB.Recordset = CreateYukyuSQL()
            Try
                Do Until rs.EOF
                    Dim row As New DataGridViewRow
                    row.CreateCells(gridYukyu)
                    row.Cells(enumGrid.SyokuinID).Value = CInt(rs.Fields("職員ID").Value)
                    row.Cells(enumGrid.Syozoku).Value = rs.Fields("所属名").Value.ToString
                    row.Cells(enumGrid.Haizoku).Value = rs.Fields("配属名").Value.ToString
                    row.Cells(enumGrid.Name).Value = rs.Fields("職員氏名").Value.ToString
                    ' 勤務種別 goes through ToDays, so a missing value becomes 0 instead of failing in
                    ' CInt.
                    row.Cells(enumGrid.KinmuSyubetu).Value = CInt(ToDays(rs.Fields("勤務種別").Value))
                    Dim kurikoshi As Double = ToDays(rs.Fields("繰越日数").Value)
                    Dim fuyo As Double = ToDays(rs.Fields("付与日数").Value)
                    ' 合計日数がなければ繰越と付与の和（有給管理表と同じ）
                    Dim goukei As Double = If(IsNumeric(rs.Fields("合計日数").Value), CDbl(rs.Fields("合計日数").Value), kurikoshi + fuyo)
                    ' 消化日数 is null when the employee has no R_勤怠① rows in the year and then counts
                    ' as 0.
                    Dim syouka As Double = ToDays(rs.Fields("消化日数").Value)
                    row.Cells(enumGrid.KurikoshiDays).Value = kurikoshi
                    row.Cells(enumGrid.FuyoDays).Value = fuyo
                    row.Cells(enumGrid.GoukeiDays).Value = goukei
                    row.Cells(enumGrid.SyoukaDays).Value = syouka
                    ' For example, a total of 20 with 3.5 days used gives 16.5 remaining; a
                    ' negative remainder is shown as it is.
                    row.Cells(enumGrid.ZanDays).Value = goukei - syouka
                    gridYukyu.Rows.Add(row)
                    rs.MoveNext()
                Loop
            Finally
                ' The recordset is closed even when a row fails, before redraw is restored.
                rs.Close()
            End Try
        Finally
            SetRedraw(gridYukyu.Handle, 1)
            gridYukyu.Refresh()
            Me.Cursor = Cursors.Default
        End Try
        ' The count is set after the Try, so it is skipped if loading throws; PadLeft(3)
        ' right-aligns counts of up to three digits.
        LabelCount.Text = "表示人数 " & gridYukyu.Rows.Count.ToString.PadLeft(3) & "人"
    End Sub

    Private Sub ButtonYearChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonYearChange.Click
        ' Non-numeric text and years below 1900 are rejected, and SyoriNendo keeps its old value.
        If Not IsNumeric(TextBoxYear.Text) OrElse CInt(TextBoxYear.Text) < 1900 Then
            MessageBox.Show(Me, "処理年度を正しく入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        SyoriNendo = CInt(TextBoxYear.Text)
        SetGridYukyu()
    End Sub

    Private Sub ButtonBeforeYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBeforeYear.Click
        ' The year changes by one with no range check and the grid is reloaded at once.
        SyoriNendo -= 1
        SetGridYukyu()
    End Sub

    Private Sub ButtonNextYear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNextYear.Click
        SyoriNendo += 1
        SetGridYukyu()
    End Sub

    ''' <summary>
    ''' 年度の月（4月から翌3月、または3年度分）
    ''' </summary>
    Private Shared Function NendoMonths(ByVal StartNendo As Integer, ByVal Count As Integer) As ArrayList
        ' Steps month by month from April 1 of StartNendo: Count 12 gives April to March, and
        ' Count 36 gives three fiscal years in a row.
        Dim list As New ArrayList
        Dim sDate As New DateTime(StartNendo, 4, 1)
        For i As Integer = 1 To Count
            Dim nen As stNendo
            nen.yyyymm = sDate.Year * 100 + sDate.Month
            nen.MaxDays = DateTime.DaysInMonth(sDate.Year, sDate.Month)
            list.Add(nen)
            sDate = sDate.AddMonths(1)
        Next
        Return list
    End Function

    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        ' Nothing happens when no row is selected.
        If gridYukyu.CurrentRow Is Nothing Then Exit Sub
        Dim row As DataGridViewRow = gridYukyu.CurrentRow
        Dim Syokuin As FormOther_YukyuKanriEdit.stSyokuin
        Syokuin.SyokuinID = CInt(row.Cells(enumGrid.SyokuinID).Value)
        Syokuin.Name = row.Cells(enumGrid.Name).Value.ToString
        Syokuin.KinmuSyubetu = CInt(row.Cells(enumGrid.KinmuSyubetu).Value)
        Syokuin.SyoriNendo = SyoriNendo
        ' The edit dialog gets the twelve months of the shown fiscal year together with the shared
        ' kintai. The grid is reloaded after the dialog closes, whatever its result, so edits show
        ' up in the used and remaining days.
        Syokuin.NendoList = NendoMonths(SyoriNendo, 12)
        Using frm As New FormOther_YukyuKanriEdit
            frm.SetKintai = kintai
            frm.Condition = Syokuin
            frm.ShowDialog(Me)
        End Using
        SetGridYukyu()
    End Sub

    Private Sub gridYukyu_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridYukyu.CellDoubleClick
        ' Header double clicks have RowIndex -1 and are ignored; double clicks on a row go through
        ' the Edit button's handler.
        If e.RowIndex >= 0 Then ButtonEdit.PerformClick()
    End Sub

    Private Sub ButtonComment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonComment.Click
        If gridYukyu.CurrentRow Is Nothing Then Exit Sub
        Dim row As DataGridViewRow = gridYukyu.CurrentRow
        Using frm As New FormOther_YukyuKanriComment
            ' The reason dialog gets the same employee, year and 勤務種別 as the edit dialog; the grid
            ' is not reloaded afterwards.
            frm.SyokuinID = CInt(row.Cells(enumGrid.SyokuinID).Value)
            frm.SyokuinName = row.Cells(enumGrid.Name).Value.ToString
            frm.SyoriNendo = SyoriNendo
            frm.KinmuSyubetu = CInt(row.Cells(enumGrid.KinmuSyubetu).Value)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ButtonDateConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDateConvert.Click
        Using frm As New FormOther_YukyuKanriDateConvert
            ' The converter also opens with no row selected, and then no employee ID is set on it.
            If gridYukyu.CurrentRow IsNot Nothing Then frm.SyokuinID = CInt(gridYukyu.CurrentRow.Cells(enumGrid.SyokuinID).Value)
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' 台帳に印刷する勤怠項目を決める。出勤日数をPos番目に置く。
    ''' </summary>
    Public Sub SetYukyuKintaiList(ByVal Pattern As ClassKintai.enumPattern, ByVal Pos As Integer)
        ' Both lists are cleared first, so any pattern other than SyukkinKanriYukyuKanriKiso
        ' leaves them empty and the ledger prints no item columns.
        JoukinKintaiList.Clear()
        HiJoukinKintaiList.Clear()
        Select Case Pattern
            Case ClassKintai.enumPattern.SyukkinKanriYukyuKanriKiso
                ' The same Pos is passed for both the full-time list and the other list.
                kintai.SetJoukinHijoukinKintaiList(JoukinKintaiList, HiJoukinKintaiList, Pos, Pos)
        End Select
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' PrintMode stays None only when the list option is checked; if no option is checked, the
        ' handler ends.
        Dim PrintMode As enumDaichoMode = enumDaichoMode.None
        Dim Name As String
        Using frm As New FormOther_YukyuKanriPrintSelect
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If frm.RadioButtonDaicho.Checked Then
                PrintMode = enumDaichoMode.One
            ElseIf frm.RadioButtonDaicho_3.Checked Then
                PrintMode = enumDaichoMode.Three
            ElseIf Not frm.RadioButtonList.Checked Then
                Exit Sub
            End If
            ' An empty name means no name filter; when the text box is disabled, the name counts
            ' as empty.
            Name = If(frm.TextBoxName.Enabled, frm.TextBoxName.Text.Trim, "")
        End Using
        ' Pending messages are processed so the closed dialog is cleared from the screen before
        ' the long print work starts.
        Application.DoEvents()

        Me.Cursor = Cursors.WaitCursor
        Try
            If PrintMode = enumDaichoMode.None Then
                ' The list report prints the grid as it stands, without a fresh query.
                If gridYukyu.Rows.Count > 0 Then
                    YukyuList_XLSPrint()
                Else
                    MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Exit Sub
            End If

            ' 台帳：1年度分は出勤日数を12番目、3年度分（非常勤）は10番目に置く
            If PrintMode = enumDaichoMode.One Then
                SetYukyuKintaiList(ClassKintai.enumPattern.SyukkinKanriYukyuKanriKiso, 12)
                ' PrintNendoList must be set before CreateYukyuDaichou, which reads its first and
                ' last entries for the month range; the three-year span for year Y runs from April
                ' of Y-2 to March of Y+1.
                PrintNendoList = NendoMonths(SyoriNendo, 12)
            Else
                SetYukyuKintaiList(ClassKintai.enumPattern.SyukkinKanriYukyuKanriKiso, 10)
                PrintNendoList = NendoMonths(SyoriNendo - 2, 36)
            End If
            ' The two commands get their SQL and parameters in CreateYukyuDaichou and are then run
            ' again for each employee in YukyuDaicho_XLSPrint, with only @職員ID changed.
            Dim YUKYU_CMD As New ADODB.Command
            YUKYU_CMD.ActiveConnection = ClassDatabase.DB
            Dim JIYU_CMD As New ADODB.Command
            JIYU_CMD.ActiveConnection = ClassDatabase.DB
            Dim rs As ADODB.Recordset = CreateYukyuDaichou(PrintMode, Name, YUKYU_CMD, JIYU_CMD)
            ' An empty employee set shows a message instead of an empty preview.
            If Not rs.EOF Then
                YukyuDaicho_XLSPrint(PrintMode, rs, YUKYU_CMD, JIYU_CMD, Me)
            Else
                MessageBox.Show(Me, "有給管理台帳は印刷できませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 台帳の職員（名前の先頭一致、3年度分は非常勤のみ）と、有給明細・有給事由のコマンド
    ''' </summary>
    Private Function CreateYukyuDaichou(ByVal DaichoMode As enumDaichoMode, ByVal Name As String, ByVal YUKYU_CMD As ADODB.Command, ByVal JIYU_CMD As ADODB.Command) As ADODB.Recordset
        ' Unlike the grid query, this one starts from R_有給管理 with an inner join, so only employees
        ' who have a record for the fiscal year get a ledger page.
        Dim Sql As New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  R_有給管理.*,")
        Sql.AppendLine("  LINK_職員マスター.職員ID,")
        Sql.AppendLine("  LINK_職員マスター.所属名,")
        Sql.AppendLine("  LINK_職員マスター.配属名,")
        Sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        Sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        Sql.AppendLine("  LINK_職員マスター.勤務種別,")
        Sql.AppendLine("  M_職員.採用年月日")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (((R_有給管理")
        Sql.AppendLine("  INNER JOIN LINK_職員マスター ON R_有給管理.職員ID = LINK_職員マスター.職員ID)")
        Sql.AppendLine("  LEFT JOIN M_職員 ON R_有給管理.職員ID = M_職員.職員ID)")
        Sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        Sql.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  R_有給管理.処理年度 = @処理年度")
        If DaichoMode = enumDaichoMode.Three Then
            ' The three-year ledger leaves out full-time staff.
            Sql.AppendLine("  AND LINK_職員マスター.勤務種別 <> " & CStr(ModuleKyuyoDefine.enumKinmuSyubetu.Jokin))
        End If
        If Name <> "" Then
            ' Name & "%" turns this into a prefix match on family and given name joined without
            ' the space, or on the reading; the same text is bound to both placeholders.
            Sql.AppendLine("  AND (LINK_職員マスター.名字 + LINK_職員マスター.名前 LIKE @氏名 OR LINK_職員マスター.ﾌﾘｶﾞﾅ LIKE @ﾌﾘｶﾞﾅ)")
        End If
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  LINK_所属マスター.所属ID,")
        Sql.AppendLine("  LINK_配属マスター.配属ID,")
        Sql.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = Sql.ToString
        ' Parameters follow the text order: the year first, then the name and the reading, only
        ' when a name is given.
        cmd.Parameters.Append(cmd.CreateParameter("@処理年度", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyoriNendo))
        If Name <> "" Then
            cmd.Parameters.Append(cmd.CreateParameter("@氏名", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Name & "%"))
            cmd.Parameters.Append(cmd.CreateParameter("@ﾌﾘｶﾞﾅ", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, 255, Name & "%"))
        End If
        Dim outDataset As ADODB.Recordset = cmd.Execute()

        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  *")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  R_勤怠①")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  職員ID = @職員ID")
        Sql.AppendLine("  AND 処理年月 >= @開始年月 AND 処理年月 <= @終了年月")
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  処理年月")
        YUKYU_CMD.CommandText = Sql.ToString
        ' @職員ID starts at 0 and is overwritten for each employee before Execute; for one fiscal
        ' year Y the month range is Y*100+4 to (Y+1)*100+3.
        YUKYU_CMD.Parameters.Append(YUKYU_CMD.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , 0))
        YUKYU_CMD.Parameters.Append(YUKYU_CMD.CreateParameter("@開始年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CType(PrintNendoList(0), stNendo).yyyymm))
        YUKYU_CMD.Parameters.Append(YUKYU_CMD.CreateParameter("@終了年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CType(PrintNendoList(PrintNendoList.Count - 1), stNendo).yyyymm))

        Sql = New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  LINK_職員マスター.職員ID,")
        Sql.AppendLine("  R_契約勤務形態.*,")
        Sql.AppendLine("  R_有給事由.*")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (LINK_職員マスター")
        Sql.AppendLine("  LEFT JOIN R_契約勤務形態 ON LINK_職員マスター.職員ID = R_契約勤務形態.職員ID)")
        Sql.AppendLine("  LEFT JOIN R_有給事由 ON LINK_職員マスター.職員ID = R_有給事由.職員ID")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  LINK_職員マスター.職員ID = @職員ID")
        ' The IS NULL tests keep the employee row when the employee has no contract row and no
        ' reason row at all.
        Sql.AppendLine("  AND (R_契約勤務形態.処理年度 IS NULL OR R_契約勤務形態.処理年度 = @契約年度)")
        Sql.AppendLine("  AND (R_有給事由.処理年度 IS NULL OR R_有給事由.処理年度 = @事由年度)")
        Sql.AppendLine("ORDER BY")
        ' Reasons are listed by 番号; a row with no reason has a null 番号 and is skipped in the print
        ' loop.
        Sql.AppendLine("  R_有給事由.番号")
        JIYU_CMD.CommandText = Sql.ToString
        JIYU_CMD.Parameters.Append(JIYU_CMD.CreateParameter("@職員ID", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , 0))
        JIYU_CMD.Parameters.Append(JIYU_CMD.CreateParameter("@契約年度", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyoriNendo))
        JIYU_CMD.Parameters.Append(JIYU_CMD.CreateParameter("@事由年度", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SyoriNendo))

        Return outDataset
    End Function

    ''' <summary>
    ''' 年月日（yyyymmdd）を和暦の「H24.12.12」の形にする
    ''' </summary>
    Private Shared Function WarekiText(ByVal yyyymmdd As Integer) As String
        ' yymmdd holds the era year, month and day as one number, and each part is padded with
        ' spaces to two characters; for example, 10305 becomes " 1. 3. 5" after the era sign.
        Dim st As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(yyyymmdd)
        Return st.Kigou & CInt(Int(st.yymmdd / 10000)).ToString.PadLeft(2) & "." & _
               CInt(Int(st.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "." & (st.yymmdd Mod 100).ToString.PadLeft(2)
    End Function

    ''' <summary>
    ''' 有給管理表（一覧の職員の繰越・付与・消化・残日数）の印刷
    ''' </summary>
    Private Sub YukyuList_XLSPrint()
        ' XlsReport and _viewerControl are replaced on every print, so each preview is built fresh
        ' from the template.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\有給管理.XLT"
        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "有給管理表"
        XlsReport.Report.Start()
        XlsReport.Report.File()

        Dim lineCount As Integer = 0
        Dim PageCount As Integer = 0
        Dim SyozokuMei As String = Nothing
        For Each row As DataGridViewRow In gridYukyu.Rows
            ' A new page starts after 61 rows or when 所属名 changes; because the grid is sorted by
            ' department, each department begins on its own page.
            If lineCount >= 61 OrElse SyozokuMei <> row.Cells(enumGrid.Syozoku).Value.ToString Then
                ' Only a page that has already started is ended here; the last page is ended after
                ' the loop.
                If PageCount > 0 Then XlsReport.Page.End()
                SyozokuMei = row.Cells(enumGrid.Syozoku).Value.ToString
                PageCount += 1
                lineCount = 0
                XlsReport.Page.Start("有給管理表", "1")
                XlsReport.Cell("**有給消化状況表").Value = SyoriNendo.ToString & "年度有給管理表"
                XlsReport.Cell("**所属名").Value = SyozokuMei
                XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)
                XlsReport.Cell("**ページ番号").Value = "ページ：" & PageCount.ToString.PadLeft(3)
            End If
            ' Row offsets count from 0 within the current page, because lineCount is reset
            ' whenever a page starts.
            XlsReport.Cell("**配属名", 0, lineCount).Value = row.Cells(enumGrid.Haizoku).Value
            XlsReport.Cell("**氏名", 0, lineCount).Value = row.Cells(enumGrid.Name).Value
            XlsReport.Cell("**繰越日数", 0, lineCount).Value = row.Cells(enumGrid.KurikoshiDays).Value
            XlsReport.Cell("**付与日数", 0, lineCount).Value = row.Cells(enumGrid.FuyoDays).Value
            XlsReport.Cell("**総日数", 0, lineCount).Value = row.Cells(enumGrid.GoukeiDays).Value
            XlsReport.Cell("**消化日数", 0, lineCount).Value = row.Cells(enumGrid.SyoukaDays).Value
            XlsReport.Cell("**残日数", 0, lineCount).Value = row.Cells(enumGrid.ZanDays).Value
            lineCount += 1
        Next
        XlsReport.Page.End()
        XlsReport.Report.End()

        ' The preview gets the page count and the document only after the report has ended, then
        ' opens modally over this form.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' 有給管理台帳の印刷。RSの職員ごとに1頁：PrintNendoListの月ごとの勤怠（SetYukyuKintaiListの項目）と、
    ''' その年度の有給残（総日数から有給休暇を累計で引く）、有給事由。
    ''' </summary>
    Public Sub YukyuDaicho_XLSPrint(ByVal DaichoMode As enumDaichoMode, ByVal RS As ADODB.Recordset, ByVal YUKYU_CMD As ADODB.Command, ByVal JIYU_CMD As ADODB.Command, ByVal Owner As Form)
        ' The three-year ledger uses its own sheet in the same template file.
        Dim Sheet As String = If(DaichoMode = enumDaichoMode.Three, "有給管理台帳3", "有給管理台帳")

        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\有給管理.XLT"
        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "有給管理台帳"
        XlsReport.Report.Start()
        XlsReport.Report.File()

        Do Until RS.EOF
            Dim SyokuinID As Integer = CInt(RS.Fields("職員ID").Value)
            ' Nendo comes from the record itself, so the title and the remaining-days window
            ' follow that record's fiscal year.
            Dim Nendo As Integer = CInt(RS.Fields("処理年度").Value)
            ' Full-time staff get JoukinKintaiList and everyone else gets the other list; a
            ' missing 勤務種別 is read as 0 before the comparison.
            Dim KintaiList As ArrayList = If(CInt(ToDays(RS.Fields("勤務種別").Value)) = ModuleKyuyoDefine.enumKinmuSyubetu.Jokin, JoukinKintaiList, HiJoukinKintaiList)

            XlsReport.Page.Start(Sheet, "1")
            XlsReport.Cell("**タイトル").Value = Nendo.ToString & "年度有給管理台帳"
            XlsReport.Cell("**所属名").Value = RS.Fields("所属名").Value.ToString
            XlsReport.Cell("**配属名").Value = RS.Fields("配属名").Value.ToString
            XlsReport.Cell("**氏名").Value = RS.Fields("職員氏名").Value.ToString
            If IsDate(RS.Fields("採用年月日").Value) Then
                Dim d As Date = CDate(RS.Fields("採用年月日").Value)
                XlsReport.Cell("**採用年月日").Value = WarekiText(d.Year * 10000 + d.Month * 100 + d.Day)
            End If
            ' 付与年月日 is a yyyymmdd number; a value of 0 or a non-number leaves the cell blank.
            If IsNumeric(RS.Fields("付与年月日").Value) AndAlso CInt(RS.Fields("付与年月日").Value) <> 0 Then
                XlsReport.Cell("**付与年月日").Value = WarekiText(CInt(RS.Fields("付与年月日").Value))
            End If
            Dim kurikoshi As Double = ToDays(RS.Fields("繰越日数").Value)
            Dim fuyo As Double = ToDays(RS.Fields("付与日数").Value)
            ' zan starts at the total days and falls by each month's paid leave in the month loop.
            Dim zan As Double = If(IsNumeric(RS.Fields("合計日数").Value), CDbl(RS.Fields("合計日数").Value), kurikoshi + fuyo)
            XlsReport.Cell("**繰越日数").Value = kurikoshi
            XlsReport.Cell("**付与日数").Value = fuyo
            XlsReport.Cell("**総日数").Value = zan

            ' Item headers are written across the columns c, in the list order set by
            ' SetYukyuKintaiList.
            For c As Integer = 0 To KintaiList.Count - 1
                XlsReport.Cell("**勤怠項目名", c, 0).Value = CType(KintaiList(c), ClassKintai.stKintai).KintaiName
            Next

            ' 月ごとの勤怠
            YUKYU_CMD.Parameters("@職員ID").Value = SyokuinID
            ' All months are fetched once per employee; Filter then selects one month at a time
            ' without running another query.
            Dim rsKintai As ADODB.Recordset = YUKYU_CMD.Execute()
            Try
                For r As Integer = 0 To PrintNendoList.Count - 1
                    Dim nen As stNendo = CType(PrintNendoList(r), stNendo)
                    XlsReport.Cell("**年月", 0, r).Value = (nen.yyyymm \ 100).ToString & "/" & (nen.yyyymm Mod 100).ToString.PadLeft(2)
                    ' A month with no record leaves its item cells blank and counts as 0 days of
                    ' paid leave.
                    rsKintai.Filter = "処理年月 = " & nen.yyyymm.ToString
                    Dim yukyu As Double = 0
                    If Not rsKintai.EOF Then
                        For c As Integer = 0 To KintaiList.Count - 1
                            Dim No As Integer = CType(KintaiList(c), ClassKintai.stKintai).KintaiNo
                            ' Items numbered 0 or below, and non-numeric values, leave their cells
                            ' blank.
                            If No > 0 AndAlso IsNumeric(rsKintai.Fields("固定勤怠" & No.ToString).Value) Then
                                XlsReport.Cell("**勤怠", c, r).Value = CDbl(rsKintai.Fields("固定勤怠" & No.ToString).Value)
                            End If
                        Next
                        yukyu = ToDays(rsKintai.Fields("固定勤怠" & CStr(ClassKintai.enumKoteiKintaiNo.Yukyu)).Value)
                    End If
                    ' 有給残はその職員の有給管理の年度（4月～翌3月）の月だけ
                    If nen.yyyymm >= Nendo * 100 + 4 AndAlso nen.yyyymm <= (Nendo + 1) * 100 + 3 Then
                        zan -= yukyu
                        XlsReport.Cell("**有給残", 0, r).Value = zan
                    End If
                Next
            Finally
                rsKintai.Close()
            End Try

            ' 契約勤務形態と有給事由
            JIYU_CMD.Parameters("@職員ID").Value = SyokuinID
            ' Contract fields and remarks are taken from the first row only; every row is then
            ' checked for a reason.
            Dim rsJiyu As ADODB.Recordset = JIYU_CMD.Execute()
            Try
                Dim j As Integer = 0
                If Not rsJiyu.EOF Then
                    If IsNumeric(rsJiyu.Fields("契約週日").Value) Then XlsReport.Cell("**契約週日").Value = rsJiyu.Fields("契約週日").Value
                    If IsNumeric(rsJiyu.Fields("契約週時間").Value) Then XlsReport.Cell("**契約週時間").Value = rsJiyu.Fields("契約週時間").Value
                    XlsReport.Cell("**備考").Value = rsJiyu.Fields("備考").Value.ToString
                End If
                Do Until rsJiyu.EOF
                    ' A row without 番号 comes from the employee having no reason record and is not
                    ' printed; j counts printed lines only, so the lines have no gaps.
                    If Not IsDBNull(rsJiyu.Fields("番号").Value) Then
                        ' A non-zero numeric 年月日 prints as an era date; otherwise the free text in
                        ' 年月日コメント is shown.
                        If IsNumeric(rsJiyu.Fields("年月日").Value) AndAlso CInt(rsJiyu.Fields("年月日").Value) <> 0 Then
                            XlsReport.Cell("**事由年月日", 0, j).Value = WarekiText(CInt(rsJiyu.Fields("年月日").Value))
                        Else
                            XlsReport.Cell("**事由年月日", 0, j).Value = rsJiyu.Fields("年月日コメント").Value.ToString
                        End If
                        XlsReport.Cell("**有給コメント", 0, j).Value = rsJiyu.Fields("有給コメント").Value.ToString
                        XlsReport.Cell("**有給区分", 0, j).Value = rsJiyu.Fields("有給区分").Value.ToString
                        XlsReport.Cell("**有給理由", 0, j).Value = rsJiyu.Fields("有給理由").Value.ToString
                        j += 1
                    End If
                    rsJiyu.MoveNext()
                Loop
            Finally
                rsJiyu.Close()
            End Try

            XlsReport.Page.End()
            ' Each employee gets exactly one page; RS is closed by this method after the last
            ' record.
            RS.MoveNext()
        Loop
        RS.Close()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        ' The preview opens modally over Owner rather than over this form.
        _viewerControl.ShowDialog(Owner)
    End Sub

End Class
