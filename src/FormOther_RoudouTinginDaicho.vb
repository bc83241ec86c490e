''' <summary>
''' Lists staff who left in a chosen year and month, and turns the ticked ones into a wage-history
''' sheet for a leaving certificate, either as an Excel-template report in a preview window or as a
''' CSV file. GetTaisyoku fills gridSyokuin and sets DbSelect, the index of the yearly payroll
''' database for the leaving year. Both outputs start from that index and step to higher indexes for
''' earlier years as they walk back up to 13 monthly periods from the leaving date. XLSPrint and
''' CsvOutTinginDaicho repeat the same period and wage arithmetic: one writes template cells, the
''' other writes DataTable rows. CSV output takes two steps in order: CsvOutTinginDaicho writes an
''' XML file to a temp folder, then CsvExport converts that file with an XSLT template into the
''' chosen file.
''' </summary>
Public Class FormOther_RoudouTinginDaicho
    ''' <summary>
    ''' Index into ClassDatabase.DB_KYUYO chosen by GetTaisyoku. It is the number of years between
    ''' the processing year and the leaving year, so 0 is the processing year's database. It stays 0
    ''' until a search succeeds.
    ''' </summary>
    Private DbSelect As Integer
    ''' <summary>
    ''' Refreshed from the selected year's payroll database each time a print or CSV export starts.
    ''' </summary>
    Private KyuyoSikyuDay As Integer


    '締日
    Private ShimeDay As Integer = 31

    'Gridの列
    Private Enum enumGrid
        ''' <summary>
        ''' Column indexes of gridSyokuin. Print is the checkbox column at index 0, which
        ''' gridSyokuin_CellContentClick also checks by position rather than by this name.
        ''' </summary>
        Print = 0
        SyokuinID
        Syozoku
        Name
        TaisyokuDay
    End Enum

    '印刷テンプレート
    Const TEMPLATE_XSLT As String = "TinginDaicho.xslt"
    Const TEMPLATE_XML As String = "TinginDaicho.xml"

    '出力XML
    Const EXPORT_XML As String = "RisyokuSyomei.xml"

    ''' <summary>
    ''' Destination picked in the save dialog; ButtonCsv_Click sets it before CsvExport writes the
    ''' converted output there.
    ''' </summary>
    Public _csvPath As String

    '事業所No(X-XXXXXXXX-X)
    Private JigyosyoNo As String = GetJigyosyoNo()

    '作業中の職員の賃金合計（集計用）
    Private Structure stSum
        ''' <summary>
        ''' Running totals for one employee. They are reset with New stSum before each employee's
        ''' period loop and written to the total cells or the totals row afterwards.
        ''' </summary>
        Public TinginDays As Integer '賃金支払基礎日数
        Public KisoDays As Integer '基礎日数
        ''' <summary>
        ''' TinginA collects full-month amounts, and TinginB only a partial first month. TinginKei
        ''' collects every amount found, so it always equals TinginA + TinginB.
        ''' </summary>
        Public TinginA As Integer '賃金Ａ
        Public TinginB As Integer '賃金Ｂ
        Public TinginKei As Integer '賃金計
    End Structure

    ''' <summary>
    ''' Print stays disabled until gridSyokuin_CellValueChanged sees a ticked row. The year and
    ''' month boxes start at the application's processing year and month.
    ''' </summary>
    Private Sub FormOther_TinginDaicho_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WindowState = FormWindowState.Normal
        MinimizeBox = False
        MaximizeBox = False
        ButtonPrint.Enabled = False

        TextBoxYear.Text = ClassApplication.SyoriYear.ToString
        TextBoxMonth.Text = ClassApplication.SyoriMonth.ToString
    End Sub

    '閉じる
    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Counts ticked rows. A checkbox cell that was never touched holds Nothing, which CBool turns
    ''' into False, so it is not counted.
    ''' </summary>
    Private Function checkPrint() As Integer
        Dim rtn As Integer = 0
        For Each r As DataGridViewRow In gridSyokuin.Rows
            If CBool(r.Cells(enumGrid.Print).Value) Then
                rtn += 1
            End If
        Next
        Return rtn
    End Function

    '印刷
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Nothing happens when no row is ticked.
        If checkPrint() > 0 Then
            KyuyoSikyuDay = ModuleSikyuDay.GetKyuyoSikyuDay(ClassDatabase.DB_KYUYO(DbSelect).KYUYO)
            XLSPrint()
        End If
    End Sub

    ''' <summary>
    ''' Builds one report page per ticked employee still found in the basic-info table, then shows
    ''' all pages in a modal preview. The date variables are declared outside the employee loop, so
    ''' an employee whose leaving date fails to parse reuses the previous employee's dates.
    ''' </summary>
    Private Sub XLSPrint()
        Dim TaisyokuMonth As Date
        Dim pageCount As Integer = 0
        Dim DbNo As Integer = DbSelect
        Dim DaicyoMonth As Date
        Dim DaicyoMonthSub As Date
        Dim NextDay As Date
        Dim NextDayKei As Date
        Dim Kei As stSum

        ' Put back in the Finally block, so it is restored even when the report fails.
        Cursor = Cursors.WaitCursor

        Try

            '帳票インスタンス生成
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            '帳票ファイル
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\労働保険.XLT"
            '印刷プレビュー画面
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized
            _viewerControl.ViewerControl1.Clear()
            _viewerControl.DocumentTitle = "離職証明書"

            With XlsReport

                '帳票開始
                .Report.Start()
                .Report.File()

                '抽出データ取得
                Dim dbSyokuin As ADODB.Recordset
                Dim dbJyuyo As ADODB.Recordset

                Dim SQL As System.Text.StringBuilder

                ' Each ticked employee is read from the leaving year's staff database,
                ' DB_KYUYO(DbNo).SYOKUIN.
                For Each dr As DataGridViewRow In gridSyokuin.Rows
                    If CBool(dr.Cells(enumGrid.Print).Value) Then
                        '職員情報取得

                        SQL = New System.Text.StringBuilder
                        SQL.AppendLine("SELECT")
                        SQL.AppendLine("  名字,")
                        SQL.AppendLine("  名前,")
                        SQL.AppendLine("  ﾌﾘｶﾞﾅ,")
                        SQL.AppendLine("  入職年月日,")
                        SQL.AppendLine("  退職年月日")
                        SQL.AppendLine("FROM")
                        SQL.AppendLine("  基本情報")
                        SQL.AppendLine("WHERE")
                        ' The grid stores IDs as strings; CInt turns one back into a number for
                        ' the WHERE clause and throws on a non-numeric cell.
                        SQL.AppendLine("  職員ID = " & CInt(dr.Cells(enumGrid.SyokuinID).Value).ToString)

                        dbSyokuin = New ADODB.Recordset
                        dbSyokuin.Open(SQL.ToString, ClassDatabase.DB_KYUYO(DbNo).SYOKUIN, _
                            ADODB.CursorTypeEnum.adOpenForwardOnly, _
                            ADODB.LockTypeEnum.adLockReadOnly)

                        Try
                            ' An ID no longer in the table produces no page and does not raise the
                            ' page count.
                            If Not dbSyokuin.EOF Then
                                pageCount += 1
                                NextPage(pageCount)

                                Dim Line As Integer = 0

                                .Cell("**被保険者番号").Value = GetHiHokensyaNo(dr.Cells(enumGrid.SyokuinID).Value)
                                .Cell("**事業所番号").Value = JigyosyoNo
                                .Cell("**フリガナ").Value = dbSyokuin.Fields("ﾌﾘｶﾞﾅ").Value.ToString
                                .Cell("**氏名").Value = dbSyokuin.Fields("名字").Value.ToString & " " & _
                                                        dbSyokuin.Fields("名前").Value.ToString
                                Try
                                    ' A parse failure is swallowed, and the dates keep whatever
                                    ' values they had before. DaicyoMonth starts at the leaving
                                    ' date because that is where the first general period ends.
                                    TaisyokuMonth = Date.Parse(dbSyokuin.Fields("退職年月日").Value.ToString)
                                    DaicyoMonth = TaisyokuMonth
                                    ' With the cutoff at 31 the first wage period starts on the
                                    ' 1st of the leaving month, e.g. leaving 2024-03-20 gives
                                    ' 2024-03-01.
                                    If ShimeDay = 31 Then
                                        DaicyoMonthSub = Date.Parse(TaisyokuMonth.Year.ToString & "/" & TaisyokuMonth.Month.ToString & "/1")
                                    Else
                                        DaicyoMonthSub = Date.Parse(TaisyokuMonth.Year.ToString & "/" & TaisyokuMonth.Month.ToString & "/" & ShimeDay.ToString)
                                    End If
                                    ' The day after leaving anchors the general periods: the row
                                    ' for j starts j + 1 months before it.
                                    NextDay = TaisyokuMonth.AddDays(1)
                                    ' Gengo supplies the era-and-year prefix. PadLeft pads month
                                    ' and day with spaces to two characters, e.g. " 3月20日".
                                    .Cell("**離職年月日").Value = ModuleDateTime.Gengo(TaisyokuMonth) & TaisyokuMonth.Month.ToString.PadLeft(2) & "月" & TaisyokuMonth.Day.ToString.PadLeft(2) & "日"
                                    .Cell("**離職日翌日").Value = NextDay.Month.ToString.PadLeft(2) & "月" & NextDay.Day.ToString.PadLeft(2) & "日"
                                Catch ex As Exception

                                End Try

                                ' Totals start from zero for each employee.
                                Kei = New stSum
                                ' At most 13 rows (j = 0 to 12). A row is only produced while the
                                ' payroll database for its year is open.
                                For j As Integer = 0 To 12
                                    ' Years between the leaving year and the current wage month.
                                    ' For example, it becomes 1 once DaicyoMonthSub steps back
                                    ' from 2024-01-01 to 2023-12-01, and DbNo + 1 then selects the
                                    ' previous year's database.
                                    Dim Deference As Integer = TaisyokuMonth.Year - DaicyoMonthSub.Year
                                    If Deference >= 0 Then

                                        ' When that year's database is closed, the dates are not
                                        ' stepped back. Every remaining iteration therefore hits
                                        ' the same closed database and adds nothing.
                                        If ClassDatabase.DB_KYUYO(DbNo + Deference).KYUYO.State <> ADODB.ObjectStateEnum.adStateClosed Then

                                            SQL = New System.Text.StringBuilder
                                            SQL.AppendLine("SELECT")
                                            SQL.AppendLine("  給与（月次）.計算月,")
                                            SQL.AppendLine("  給与（月次）.支給合計 AS 給与支給")
                                            SQL.AppendLine("FROM")
                                            SQL.AppendLine("  給与（月次）")
                                            SQL.AppendLine("WHERE")
                                            SQL.AppendLine("  給与（月次）.職員ID = " & CInt(dr.Cells(enumGrid.SyokuinID).Value).ToString)
                                            ' Only the month is filtered here; the year is implied
                                            ' by which yearly database is queried.
                                            SQL.AppendLine("  AND 給与（月次）.計算月 = " & DaicyoMonthSub.Month.ToString)

                                            dbJyuyo = New ADODB.Recordset
                                            dbJyuyo.Open(SQL.ToString, ClassDatabase.DB_KYUYO(DbNo + (TaisyokuMonth.Year - DaicyoMonthSub.Year)).KYUYO, _
                                                ADODB.CursorTypeEnum.adOpenForwardOnly, _
                                                ADODB.LockTypeEnum.adLockReadOnly)

                                            Dim keisan As Date
                                            Try

                                                Dim tlDays As Integer = Date.DaysInMonth(DaicyoMonth.Year, DaicyoMonth.Month)
                                                ' Start of this general period. For leaving
                                                ' 2024-03-20, NextDay 03-21 gives 02-21 at j = 0 and
                                                ' 01-21 at j = 1.
                                                keisan = NextDay.AddMonths(-j - 1)

                                                ' End of this general period: the leaving date for
                                                ' the first row, and for each later row the day
                                                ' before the previous row's start.
                                                NextDayKei = DaicyoMonth
                                                ' A period is filled when the hire date is missing
                                                ' or not a date, or when the period starts on or
                                                ' after hiring. Periods before hiring are blanked
                                                ' but still use up a row.
                                                If Not IsDate(dbSyokuin.Fields("入職年月日").Value) OrElse keisan >= CDate(dbSyokuin.Fields("入職年月日").Value) Then
                                                    '基本情報Aを記載する
                                                    .Cell("**一般開始月日", 0, Line).Value = keisan.Month.ToString.PadLeft(2) & "月" & keisan.Day.ToString.PadLeft(2) & "日"
                                                    ' The first row names the leaving day in words
                                                    ' instead of a date.
                                                    If Line = 0 Then
                                                        .Cell("**一般終了月日", 0, Line).Value = "離 職 日"
                                                    Else
                                                        .Cell("**一般終了月日", 0, Line).Value = NextDayKei.Month.ToString.PadLeft(2) & "月" & NextDayKei.Day.ToString.PadLeft(2) & "日"
                                                    End If

                                                    ' Inclusive day count. In 2024, 02-21 to 03-20 gives
                                                    ' 28 + 1 = 29, and the next row, 01-21 to 02-20,
                                                    ' gives 30 + 1 = 31.
                                                    .Cell("**賃金支払基礎日数", 0, Line).Value = (NextDayKei - keisan).Days + 1
                                                    Kei.TinginDays += (NextDayKei - keisan).Days + 1

                                                    ' Last day of the wage month, e.g. 03-01 gives 03-31
                                                    ' and 02-01 in 2024 gives 02-29. It ends every
                                                    ' full-month wage row.
                                                    Dim JissekiStart As Date = DaicyoMonthSub.AddMonths(1).AddDays(-1)

                                                    ' The wage period starts on the 1st of its month
                                                    ' while ShimeDay is 31.
                                                    .Cell("**賃金開始月日", 0, Line).Value = DaicyoMonthSub.Month.ToString.PadLeft(2) & "月" & DaicyoMonthSub.Day.ToString.PadLeft(2) & "日"
                                                    If Line = 0 Then
                                                        .Cell("**賃金終了月日", 0, Line).Value = "離 職 日"
                                                    Else
                                                        .Cell("**賃金終了月日", 0, Line).Value = JissekiStart.Month.ToString.PadLeft(2) & "月" & JissekiStart.Day.ToString.PadLeft(2) & "日"
                                                    End If

                                                    ' No pay record for this month: the first row is
                                                    ' marked uncalculated, later rows are left blank,
                                                    ' and nothing is added to the totals.
                                                    If Not dbJyuyo.EOF Then
                                                        If Line = 0 Then '最初の行
                                                            ' Only day numbers are compared. Leaving on the wage
                                                            ' month's last day (e.g. 03-31, or 02-29 in a leap
                                                            ' year) counts as a full month in column A; any
                                                            ' other leaving day puts the partial first month in
                                                            ' column B.
                                                            If TaisyokuMonth.Day = JissekiStart.Day Then
                                                                .Cell("**賃金Ａ", 0, Line).Attr.Format = "#,##0"
                                                                .Cell("**賃金Ａ", 0, Line).Value = CInt(dbJyuyo.Fields("給与支給").Value)
                                                                Kei.TinginA += CInt(dbJyuyo.Fields("給与支給").Value)
                                                            Else
                                                                .Cell("**賃金Ｂ", 0, Line).Attr.Format = "#,##0"
                                                                .Cell("**賃金Ｂ", 0, Line).Value = CInt(dbJyuyo.Fields("給与支給").Value)
                                                                Kei.TinginB += CInt(dbJyuyo.Fields("給与支給").Value)
                                                            End If

                                                            ' Days from the start of the leaving month's wage
                                                            ' period to the leaving date, e.g. 03-01 to 03-20
                                                            ' gives 19 + 1 = 20.
                                                            .Cell("**基礎日数", 0, Line).Value = (TaisyokuMonth - DaicyoMonthSub).Days + 1
                                                            Kei.KisoDays += (TaisyokuMonth - DaicyoMonthSub).Days + 1
                                                        Else
                                                            .Cell("**賃金Ａ", 0, Line).Attr.Format = "#,##0"
                                                            .Cell("**賃金Ａ", 0, Line).Value = CInt(dbJyuyo.Fields("給与支給").Value)
                                                            Kei.TinginA += CInt(dbJyuyo.Fields("給与支給").Value)
                                                            ' A full month: 02-01 to 02-29 in 2024 gives 28 + 1
                                                            ' = 29.
                                                            .Cell("**基礎日数", 0, Line).Value = (JissekiStart - DaicyoMonthSub).Days + 1
                                                            Kei.KisoDays += (JissekiStart - DaicyoMonthSub).Days + 1
                                                        End If
                                                        .Cell("**賃金計", 0, Line).Attr.Format = "#,##0"
                                                        .Cell("**賃金計", 0, Line).Value = CInt(dbJyuyo.Fields("給与支給").Value)
                                                        Kei.TinginKei += CInt(dbJyuyo.Fields("給与支給").Value)
                                                    Else
                                                        If Line = 0 Then
                                                            .Cell("**賃金Ａ", 0, Line).Value = ""
                                                            .Cell("**賃金Ｂ", 0, Line).Value = ""
                                                            .Cell("**賃金計", 0, Line).Value = "未 計 算"
                                                        Else
                                                            .Cell("**賃金Ａ", 0, Line).Value = ""
                                                            .Cell("**賃金Ｂ", 0, Line).Value = ""
                                                            .Cell("**賃金計", 0, Line).Value = ""
                                                        End If
                                                    End If

                                                Else
                                                    ' Rows before hiring are emptied cell by cell, so
                                                    ' the row keeps its place in the 13-row block.
                                                    .Cell("**一般開始月日", 0, Line).Value = ""
                                                    .Cell("**一般終了月日", 0, Line).Value = ""
                                                    .Cell("**賃金支払基礎日数", 0, Line).Value = ""
                                                    .Cell("**賃金開始月日", 0, Line).Value = ""
                                                    .Cell("**賃金終了月日", 0, Line).Value = ""
                                                    .Cell("**基礎日数", 0, Line).Value = ""
                                                    .Cell("**賃金Ａ", 0, Line).Value = ""
                                                    .Cell("**賃金Ｂ", 0, Line).Value = ""
                                                    .Cell("**賃金計", 0, Line).Value = ""
                                                End If

                                            Finally
                                                ' Closed here so the recordset is released even if a
                                                ' cell write throws.
                                                dbJyuyo.Close()
                                            End Try

                                            '前月の期間を求める。
                                            DaicyoMonth = keisan.AddDays(-1)
                                            ' Steps back one period. DaicyoMonth becomes the day
                                            ' before this row's start, and DaicyoMonthSub goes
                                            ' back one calendar month, so 03-01 gives 02-01.
                                            DaicyoMonthSub = DaicyoMonthSub.AddMonths(-1)

                                            ' Line advances only after a processed period, so it
                                            ' always indexes the next free template row.
                                            Line += 1

                                        End If

                                    End If

                                Next

                                ' Totals for the periods written above. Amounts keep the same
                                ' thousands format as the rows.
                                .Cell("**賃金支払基礎日数合計").Value = Kei.TinginDays.ToString
                                .Cell("**基礎日数合計").Value = Kei.KisoDays.ToString
                                .Cell("**賃金Ａ合計").Attr.Format = "#,##0"
                                .Cell("**賃金Ａ合計").Value = Kei.TinginA
                                .Cell("**賃金Ｂ合計").Attr.Format = "#,##0"
                                .Cell("**賃金Ｂ合計").Value = Kei.TinginB
                                .Cell("**賃金合計").Attr.Format = "#,##0"
                                .Cell("**賃金合計").Value = Kei.TinginKei

                                ' Closes this employee's page before the next employee starts one.
                                .Page.End()
                            End If
                        Finally
                            dbSyokuin.Close()
                        End Try
                    End If
                Next

                .Page.End()

                '帳票終了処理
                .Report.End()
            End With

        Finally
            ' Runs on errors too. An exception still propagates after this, so the preview below
            ' is only shown when the report finished.
            Cursor = Cursors.Default

        End Try

        'ViewerControl1にプレビューしたいドキュメント名を設定
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        'ビュワーの表示
        _viewerControl.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Starts a new report page with the name 離職証明書 and "1", then returns the report's ErrorNo.
    ''' XLSPrint does not read the return value.
    ''' </summary>
    Public Function NextPage(ByVal PageCount As Integer) As AdvanceSoftware.VBReport7.ErrorNo
        With XlsReport
            .Page.Start("離職証明書", "1")
        End With
        Return XlsReport.ErrorNo
    End Function

    Private Sub ButtonTaisyoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles ButtonTaisyoku.Click
        ' Any exception in this block ends in the same could-not-convert message, including
        ' database errors raised inside GetTaisyoku.
        Try
            '退職年月日を基にデーターベースを選択するため、退職年月日を検索。
            Dim taisyokuMonth As Date = Date.Parse(TextBoxYear.Text & "/" & TextBoxMonth.Text & "/1")
            ' Passes the month as a yyyymm number, e.g. year 2024 and month 3 give 2024 * 100 + 3
            ' = 202403.
            GetTaisyoku(taisyokuMonth.Year * 100 + taisyokuMonth.Month)
        Catch ex As Exception
            MessageBox.Show(Me, "退職年月に変換できません。退職年月を確認してください。", _
                Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxYear.Focus()
        End Try

    End Sub


    ''' <summary>
    ''' Fills the grid with staff whose leaving date falls in taisyokuMonth (yyyymm) and sets
    ''' DbSelect. When the index is beyond the database list or the staff database is closed, it
    ''' only shows a message, and the grid and DbSelect stay as they were.
    ''' </summary>
    Private Sub GetTaisyoku(ByVal taisyokuMonth As Integer)
        ' taisyokuMonth / 100 is floating division, e.g. 202403 / 100 = 2024.03. CInt rounds that
        ' back to 2024 because the fraction is at most .12, so with processing year 2025 the index
        ' is 1.
        Dim diff As Integer = ClassApplication.SyoriYear - CInt(taisyokuMonth / 100)
        '最大値を超えているか
        If diff <= ClassDatabase.DB_KYUYO.Length - 1 Then
            'OPEN状態か？
            If ClassDatabase.DB_KYUYO(diff).SYOKUIN.State <> ADODB.ObjectStateEnum.adStateClosed Then
                ' Set only after the database is confirmed open, so later print and CSV runs read
                ' the same year the grid was loaded from.
                DbSelect = diff

                Cursor = Cursors.WaitCursor
                ' Redrawing is switched off while the grid is refilled and switched back on in the
                ' outer Finally.
                SetRedraw(gridSyokuin.Handle, 0)
                Try
                    ' Old rows and their ticks are cleared before the query, so a failing query
                    ' leaves an empty grid.
                    gridSyokuin.Rows.Clear()

                    '該当月の職員とIDの取得
                    Dim dbSyokuin As ADODB.Recordset
                    Dim sql As New System.Text.StringBuilder

                    sql.AppendLine("SELECT")
                    sql.AppendLine("  職員ID,")
                    sql.AppendLine("  所属名,")
                    sql.AppendLine("  名字,")
                    sql.AppendLine("  名前,")
                    sql.AppendLine("  退職年月日")
                    sql.AppendLine("FROM")
                    sql.AppendLine("  基本情報")
                    sql.AppendLine("WHERE")
                    ' FORMAT gives the leaving date as year and month text, which is compared with
                    ' the yyyymm number as a string, e.g. '202403'.
                    sql.AppendLine("  FORMAT(退職年月日, 'yyyymm') = '" & taisyokuMonth.ToString & "'")
                    sql.AppendLine("ORDER BY")
                    sql.AppendLine("  ﾌﾘｶﾞﾅ")

                    dbSyokuin = New ADODB.Recordset
                    dbSyokuin.Open(sql.ToString, ClassDatabase.DB_KYUYO(diff).SYOKUIN, _
                                    ADODB.CursorTypeEnum.adOpenForwardOnly, _
                                    ADODB.LockTypeEnum.adLockReadOnly)

                    Try
                        With dbSyokuin
                            Dim row As DataGridViewRow
                            While Not .EOF

                                row = New DataGridViewRow
                                row.CreateCells(gridSyokuin)

                                ' IDs go into the grid as strings; print and CSV turn them back
                                ' into numbers with CInt.
                                row.Cells(enumGrid.SyokuinID).Value = .Fields("職員ID").Value.ToString
                                row.Cells(enumGrid.Syozoku).Value = .Fields("所属名").Value.ToString
                                row.Cells(enumGrid.Name).Value = .Fields("名字").Value.ToString & " " & _
                                                            .Fields("名前").Value.ToString
                                ' Shown as a full date with four-digit year and zero-padded month
                                ' and day.
                                row.Cells(enumGrid.TaisyokuDay).Value = _
                                                    String.Format("{0:yyyy年MM月dd日}", .Fields("退職年月日").Value)

                                gridSyokuin.Rows.Add(row)

                                .MoveNext()
                            End While

                        End With
                    Finally
                        dbSyokuin.Close()
                    End Try
                Finally
                    ' Restored even when filling the grid fails, followed by a refresh to repaint
                    ' the rows.
                    SetRedraw(gridSyokuin.Handle, 1)
                    gridSyokuin.Refresh()
                    Cursor = Cursors.Default
                End Try
            Else
                '給与データベースオープンエラー
                MessageBox.Show(Me, "給与データにアクセスできませんでした。" & vbCrLf & _
                "再度退職年月を確認してください。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                TextBoxYear.Focus()
            End If
        Else
            '給与データベースの年度数が不足
            MessageBox.Show(Me, "給与データにアクセスできませんでした。" & vbCrLf & _
            "再度退職年月を確認してください。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            TextBoxYear.Focus()
        End If
    End Sub


    Private Sub gridSyokuin_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyokuin.CellContentClick
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' A DataGridView keeps a checkbox edit pending until the cell is left. Committing on the
        ' click makes CellValueChanged fire at once, so the print button follows each tick.
        If grid.CurrentCellAddress.X = 0 AndAlso grid.IsCurrentCellDirty Then
            grid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

    Private Sub gridSyokuin_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSyokuin.CellValueChanged

        ' Print is enabled while at least one row is ticked. The CSV button is not toggled here;
        ' its click handler runs the same count itself.
        If checkPrint() > 0 Then
            ButtonPrint.Enabled = True
        Else
            ButtonPrint.Enabled = False
        End If
    End Sub

    Private Sub TextBoxYear_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Enter
        Dim tb As TextBox = CType(sender, TextBox)

        ' Puts the caret at the end of the text instead of selecting it all.
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0

        ' Colour is restored by the matching Leave handler.
        SetFocusColor(sender)
    End Sub

    Private Sub TextBoxYear_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxYear.Leave
        SetLostColor(sender)
    End Sub

    Private Sub TextBoxMonth_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMonth.Enter
        Dim tb As TextBox = CType(sender, TextBox)

        ' Same caret placement as the year box.
        tb.SelectionStart = tb.Text.Length
        tb.SelectionLength = 0

        SetFocusColor(sender)
    End Sub

    Private Sub TextBoxMonth_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMonth.Leave
        SetLostColor(sender)
    End Sub

    Private Sub FormOther_TinginDaicho_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Enter moves focus to the next tab stop, wrapping at the end, and is marked handled so it
        ' does nothing else. Escape clicks the close button.
        If e.KeyChar = Chr(Keys.Enter) Then
            Me.SelectNextControl(Me.ActiveControl, True, True, True, True)
            e.Handled = True
        ElseIf e.KeyChar = Chr(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Runs once, from the JigyosyoNo field initializer, when the form object is created, so
    ''' ClassDatabase.DB must be open by then. It reads the M_事業所 row with ID 1 and joins its three
    ''' parts with hyphens, skipping an empty second or third part. If no row is found it returns an
    ''' empty string.
    ''' </summary>
    Private Function GetJigyosyoNo() As String
        Dim rtn As String = ""
        '事業所NO
        Dim dbJigyosyo As ADODB.Recordset

        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  雇用保険_事業所番号_1,")
        sql.AppendLine("  雇用保険_事業所番号_2,")
        sql.AppendLine("  雇用保険_事業所番号_3")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_事業所")
        sql.AppendLine("WHERE")
        sql.AppendLine("  ID = 1")

        dbJigyosyo = New ADODB.Recordset
        dbJigyosyo.Open(sql.ToString, ClassDatabase.DB, _
                        ADODB.CursorTypeEnum.adOpenForwardOnly, _
                        ADODB.LockTypeEnum.adLockReadOnly)

        Try
            With dbJigyosyo
                If Not .EOF Then
                    rtn = .Fields("雇用保険_事業所番号_1").Value.ToString
                    ' A missing second part adds no hyphen, so the result can have one or two
                    ' hyphens, or none.
                    If Not .Fields("雇用保険_事業所番号_2").Value.ToString = "" Then
                        rtn &= "-" & .Fields("雇用保険_事業所番号_2").Value.ToString
                    End If
                    If Not .Fields("雇用保険_事業所番号_3").Value.ToString = "" Then
                        rtn &= "-" & .Fields("雇用保険_事業所番号_3").Value.ToString
                    End If
                End If

            End With
        Finally
            dbJigyosyo.Close()
        End Try
        Return rtn
    End Function

    ''' <summary>
    ''' Returns the staff member's insurance number from M_職員 in the main database, or an empty
    ''' string when no row matches. Callers pass the grid's string ID, which VB converts to Integer
    ''' on the call.
    ''' </summary>
    Private Function GetHiHokensyaNo(ByVal SyokuinID As Integer) As String
        Dim rtn As String = ""
        '被保険者番号
        Dim dbHihokensya As ADODB.Recordset

        Dim sql As New System.Text.StringBuilder

        sql.AppendLine("SELECT")
        sql.AppendLine("  雇用保険_被保険者番号")
        sql.AppendLine("FROM")
        sql.AppendLine("  M_職員")
        sql.AppendLine("WHERE")
        sql.AppendLine("  職員ID = " & SyokuinID.ToString)

        dbHihokensya = New ADODB.Recordset
        dbHihokensya.Open(sql.ToString, ClassDatabase.DB, _
                        ADODB.CursorTypeEnum.adOpenForwardOnly, _
                        ADODB.LockTypeEnum.adLockReadOnly)

        With dbHihokensya
            If Not .EOF Then
                rtn = .Fields("雇用保険_被保険者番号").Value.ToString

            End If

        End With
        Return rtn
    End Function


#Region "賃金台帳のCSV出力"

    ''' <summary>
    ''' Builds the same periods as XLSPrint, but as rows of one DataTable, then writes the DataSet
    ''' as XML to a temp file for CsvExport. For each ticked employee found, it adds a label row, a
    ''' value row, a column-heading row, one row per processed period and a totals row. The report
    ''' title row is added once, before the first employee found.
    ''' </summary>
    Private Sub CsvOutTinginDaicho()

        Dim DbNo As Integer = DbSelect

        Dim DtSet As DataSet
        Dim DtTbl As DataTable
        Dim biCsvHead As Boolean


        Dim DrHead As DataRow = Nothing '帳票タイトル見出し
        Dim DrPs As DataRow = Nothing '明細行
        Dim DrCol As DataRow = Nothing  '列項目見出し
        Dim DrPsShuukei As DataRow = Nothing '合計行

        '抽出データ取得
        Dim dbSyokuin As ADODB.Recordset
        Dim dbJyuyo As ADODB.Recordset


        'データセットオブジェクトを生成
        DtSet = Nothing
        DtTbl = Nothing
        DtSet = IniDataSet()
        DtTbl = DtSet.Tables("PersonalData")


        ' Set so the title row is added only before the first employee found; cleared right after.
        biCsvHead = True


        Dim SQL As System.Text.StringBuilder
        Dim TaisyokuMonth As Date
        Dim DaicyoMonth As Date
        Dim DaicyoMonthSub As Date
        Dim NextDayKei As Date

        Dim Kei As stSum

        For Each dr As DataGridViewRow In gridSyokuin.Rows
            If CBool(dr.Cells(enumGrid.Print).Value) Then
                '職員情報取得

                SQL = New System.Text.StringBuilder
                SQL.AppendLine("SELECT")
                SQL.AppendLine("  名字,")
                SQL.AppendLine("  名前,")
                SQL.AppendLine("  ﾌﾘｶﾞﾅ,")
                SQL.AppendLine("  入職年月日,")
                SQL.AppendLine("  退職年月日")
                SQL.AppendLine("FROM")
                SQL.AppendLine("  基本情報")
                SQL.AppendLine("WHERE")
                SQL.AppendLine("  職員ID = " & CInt(dr.Cells(enumGrid.SyokuinID).Value).ToString)

                dbSyokuin = New ADODB.Recordset
                dbSyokuin.Open(SQL.ToString, ClassDatabase.DB_KYUYO(DbNo).SYOKUIN, _
                    ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockReadOnly)

                Try
                    With dbSyokuin
                        If Not .EOF Then

                            If biCsvHead Then
                                '帳票タイトル見出し行の生成を行う。
                                DrHead = IniTitleHeadInfo(DtTbl, "雇用保険被保険者離職証明書（賃金額計算）")
                                DtTbl.Rows.Add(DrHead)
                                biCsvHead = False
                            End If

                            ' Label row for the employee's details; it fills only the first five
                            ' columns through the five-argument IniColHeadInfo.
                            DrCol = IniColHeadInfo(DtTbl, "被保険者番号", "事業所番号", _
                                                   "離職者氏名(ﾌﾘｶﾞﾅ)", "離職者氏名", "離職年月日")
                            DtTbl.Rows.Add(DrCol)

                            Dim Line As Integer = 0

                            ' A parse failure is swallowed as in XLSPrint, and the value row below
                            ' then shows whatever dates the variables still held.
                            Try
                                TaisyokuMonth = Date.Parse(.Fields("退職年月日").Value.ToString)
                                DaicyoMonth = TaisyokuMonth
                                If ShimeDay = 31 Then
                                    DaicyoMonthSub = Date.Parse(TaisyokuMonth.Year.ToString & "/" & TaisyokuMonth.Month.ToString & "/1")
                                Else
                                    DaicyoMonthSub = Date.Parse(TaisyokuMonth.Year.ToString & "/" & TaisyokuMonth.Month.ToString & "/" & ShimeDay.ToString)
                                End If
                            Catch ex As Exception

                            End Try

                            ' Values under the labels above, in the same order and the same date
                            ' format as the printed sheet.
                            DrCol = IniColHeadInfo(DtTbl, GetHiHokensyaNo(dr.Cells(enumGrid.SyokuinID).Value), JigyosyoNo, _
                                .Fields("ﾌﾘｶﾞﾅ").Value.ToString, _
                                .Fields("名字").Value.ToString & " " & _
                                .Fields("名前").Value.ToString, _
                                ModuleDateTime.Gengo(TaisyokuMonth) & TaisyokuMonth.Month.ToString.PadLeft(2) & "月" & TaisyokuMonth.Day.ToString.PadLeft(2) & "日")
                            DtTbl.Rows.Add(DrCol)

                            ' Column headings through the twelve-argument overload. The second
                            ' argument is the day after leaving, formatted like the other dates.
                            DrCol = IniColHeadInfo(DtTbl, "⑧　被保険者期間算定対象期間　Ａ　一般被保険者等　離職日の翌日", _
                                TaisyokuMonth.AddDays(1).Month.ToString.PadLeft(2) & "月" & TaisyokuMonth.AddDays(1).Day.ToString.PadLeft(2) & "日", _
                                "⑧　被保険者期間算定対象期間　Ａ　一般被保険者等　Ｂ 短期　雇用特例", _
                                "⑨　⑧の　賃金支払　基礎日数", "⑩　賃金支払対象期間　開始月日", "⑩　賃金支払対象期間　終了月日", "⑪　⑩の基礎　日数", "⑫　賃金額　Ａ", "⑫　賃金額　Ｂ", "⑫　賃金額　計", "⑬　備考")
                            DtTbl.Rows.Add(DrCol)

                            Kei = New stSum
                            For j As Integer = 0 To 12
                                Dim Deference As Integer = TaisyokuMonth.Year - DaicyoMonthSub.Year
                                If Deference >= 0 Then

                                    ' As in print, a closed database for an older year stops any
                                    ' further rows for this employee.
                                    If ClassDatabase.DB_KYUYO(DbNo + Deference).KYUYO.State <> ADODB.ObjectStateEnum.adStateClosed Then
                                        SQL = New System.Text.StringBuilder
                                        SQL.AppendLine("SELECT")
                                        SQL.AppendLine("  給与（月次）.計算月,")
                                        SQL.AppendLine("  給与（月次）.支給合計 AS 給与支給")
                                        SQL.AppendLine("FROM")
                                        SQL.AppendLine("  給与（月次）")
                                        SQL.AppendLine("WHERE")
                                        SQL.AppendLine("  給与（月次）.職員ID = " & CInt(dr.Cells(enumGrid.SyokuinID).Value).ToString)
                                        ' Only the month is filtered; the year is chosen by the
                                        ' database index.
                                        SQL.AppendLine("  AND 給与（月次）.計算月 = " & DaicyoMonthSub.Month.ToString)

                                        dbJyuyo = New ADODB.Recordset
                                        dbJyuyo.Open(SQL.ToString, ClassDatabase.DB_KYUYO(DbNo + (TaisyokuMonth.Year - DaicyoMonthSub.Year)).KYUYO, _
                                            ADODB.CursorTypeEnum.adOpenForwardOnly, _
                                            ADODB.LockTypeEnum.adLockReadOnly)

                                        Dim keisan As Date
                                        Try

                                            ' As in print, the period starts on the day after
                                            ' leaving, moved back j + 1 months.
                                            '処理すべき年月を求める。
                                            keisan = TaisyokuMonth.AddDays(1).AddMonths(-j - 1)

                                            NextDayKei = DaicyoMonth
                                            ' A row is made for every processed period. When the
                                            ' hire-date check fails, its columns stay unset rather
                                            ' than becoming empty strings.
                                            DrPs = DtTbl.NewRow
                                            If Not IsDate(dbSyokuin.Fields("入職年月日").Value) OrElse _
                                                keisan >= CDate(dbSyokuin.Fields("入職年月日").Value) Then
                                                '基本情報Aを記載する
                                                DrPs("一般開始月日") = keisan.Month.ToString.PadLeft(2) & "月" & keisan.Day.ToString.PadLeft(2) & "日"
                                                If Line = 0 Then
                                                    DrPs("一般終了月日") = "離 職 日"
                                                Else
                                                    DrPs("一般終了月日") = NextDayKei.Month.ToString.PadLeft(2) & "月" & NextDayKei.Day.ToString.PadLeft(2) & "日"
                                                End If

                                                DrPs("短期雇用特例") = ""
                                                ' Same inclusive count as print, e.g. 02-21 to 03-20
                                                ' in 2024 gives 29.
                                                DrPs("賃金支払基礎日数") = (NextDayKei - keisan).Days + 1
                                                Kei.TinginDays += (NextDayKei - keisan).Days + 1

                                                ' Last day of the wage month, as in print.
                                                Dim JissekiStart As Date = DaicyoMonthSub.AddMonths(1).AddDays(-1)

                                                DrPs("賃金開始月日") = DaicyoMonthSub.Month.ToString.PadLeft(2) & "月" & DaicyoMonthSub.Day.ToString.PadLeft(2) & "日"
                                                If Line = 0 Then
                                                    DrPs("賃金終了月日") = "離 職 日"
                                                Else
                                                    DrPs("賃金終了月日") = JissekiStart.Month.ToString.PadLeft(2) & "月" & JissekiStart.Day.ToString.PadLeft(2) & "日"

                                                End If
                                                If Not dbJyuyo.EOF Then

                                                    '賃金額(ｲ)欄
                                                    If Line = 0 Then '最初の行

                                                        ' 賃金1 is wage column A and 賃金2 is column B. The same
                                                        ' day-number comparison as print picks between them
                                                        ' for the first row.
                                                        If TaisyokuMonth.Day = JissekiStart.Day Then
                                                            DrPs("賃金1") = String.Format("{0:#,##0}", dbJyuyo.Fields("給与支給").Value)
                                                            Kei.TinginA += CInt(dbJyuyo.Fields("給与支給").Value)
                                                        Else
                                                            DrPs("賃金2") = String.Format("{0:#,##0}", dbJyuyo.Fields("給与支給").Value)
                                                            Kei.TinginB += CInt(dbJyuyo.Fields("給与支給").Value)
                                                        End If

                                                        ' E.g. 03-01 to a leaving date of 03-20 gives 20.
                                                        DrPs("基礎日数") = (TaisyokuMonth - DaicyoMonthSub).Days + 1
                                                        Kei.KisoDays += (TaisyokuMonth - DaicyoMonthSub).Days + 1

                                                    Else
                                                        DrPs("賃金1") = String.Format("{0:#,##0}", dbJyuyo.Fields("給与支給").Value)
                                                        Kei.TinginA += CInt(dbJyuyo.Fields("給与支給").Value)
                                                        ' A full month's day count, e.g. 31 for a March wage
                                                        ' period.
                                                        DrPs("基礎日数") = (JissekiStart - DaicyoMonthSub).Days + 1
                                                        Kei.KisoDays += (JissekiStart - DaicyoMonthSub).Days + 1

                                                    End If
                                                    '賃金欄(ﾛ)欄
                                                    DrPs("賃金計") = String.Format("{0:#,##0}", dbJyuyo.Fields("給与支給").Value)
                                                    ' Amounts are stored as formatted text, while the
                                                    ' totals add the raw values converted with CInt.
                                                    Kei.TinginKei += CInt(dbJyuyo.Fields("給与支給").Value)

                                                Else
                                                    If Line = 0 Then
                                                        DrPs("賃金1") = ""
                                                        DrPs("賃金2") = ""
                                                        DrPs("賃金計") = "未 計 算"
                                                    Else
                                                        DrPs("賃金1") = ""
                                                        DrPs("賃金2") = ""
                                                        DrPs("賃金計") = ""
                                                    End If

                                                End If
                                            End If
                                        Finally
                                            dbJyuyo.Close()
                                        End Try

                                        '前月の日付けを求める。
                                        DaicyoMonth = keisan.AddDays(-1)
                                        ' Both dates move back together, as in print, so the next
                                        ' row's period and wage month stay one month earlier.
                                        DaicyoMonthSub = DaicyoMonthSub.AddMonths(-1)

                                        ' The row is added for every processed period, whether or
                                        ' not pay was found or hiring had started.
                                        DtTbl.Rows.Add(DrPs)

                                        Line += 1

                                    End If

                                End If

                            Next

                            ' Totals row: only the day counts and amounts are filled, and the
                            ' amounts use the same thousands format as the rows.
                            DrPsShuukei = DtTbl.NewRow

                            DrPsShuukei("一般開始月日") = ""
                            DrPsShuukei("一般終了月日") = ""
                            DrPsShuukei("短期雇用特例") = ""
                            DrPsShuukei("賃金支払基礎日数") = Kei.TinginDays.ToString

                            DrPsShuukei("賃金開始月日") = ""
                            DrPsShuukei("賃金終了月日") = ""
                            DrPsShuukei("基礎日数") = Kei.KisoDays.ToString
                            DrPsShuukei("賃金1") = String.Format("{0:#,##0}", Kei.TinginA)
                            DrPsShuukei("賃金2") = String.Format("{0:#,##0}", Kei.TinginB)
                            DrPsShuukei("賃金計") = String.Format("{0:#,##0}", Kei.TinginKei)
                            DtTbl.Rows.Add(DrPsShuukei)

                        End If '職員番号
                    End With
                Finally
                    dbSyokuin.Close()
                End Try
            End If

        Next

        Dim dataFolderPath As String
        Dim dataFilePath As String

        'xmlファイルを書込む。
        dataFolderPath = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName
        '存在しないときはフォルダ作成
        If System.IO.Directory.Exists(dataFolderPath) = False Then
            ' Temp folder named after the assembly, created if missing. CsvExport reads the XML
            ' from the same path.
            System.IO.Directory.CreateDirectory(dataFolderPath)
        End If

        ' The file name is fixed, so each export replaces the previous temp file.
        dataFilePath = dataFolderPath & "\" & Me.EXPORT_XML

        ' The DataSet name becomes the XML root element and the table name becomes the element for
        ' each row, which is the structure the XSLT receives.
        DtSet.WriteXml(dataFilePath)

    End Sub

    ''' <summary>
    ''' 出力用DataSetの作成
    ''' </summary>
    Private Function IniDataSet() As DataSet

        ' All eleven columns are strings, so day counts and formatted amounts are stored as text.
        Dim retDts As DataSet
        Dim retDt As DataTable
        '個人情報のカラム項目名へセット
        retDts = New DataSet("TinginDaicho")
        retDt = retDts.Tables.Add("PersonalData")

        retDt.Columns.Add("一般開始月日", GetType(String))
        retDt.Columns.Add("一般終了月日", GetType(String))
        retDt.Columns.Add("短期雇用特例", GetType(String))
        retDt.Columns.Add("賃金支払基礎日数", GetType(String))
        retDt.Columns.Add("賃金開始月日", GetType(String))
        retDt.Columns.Add("賃金終了月日", GetType(String))
        retDt.Columns.Add("基礎日数", GetType(String))
        retDt.Columns.Add("賃金1", GetType(String))
        retDt.Columns.Add("賃金2", GetType(String))
        retDt.Columns.Add("賃金計", GetType(String))
        retDt.Columns.Add("備考", GetType(String))

        Return retDts

    End Function

    ''' <summary>
    ''' 個人情報用行の生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IniPersonalHeadInfo(ByVal dtTbl As DataTable) As DataRow
        ' Returns a new, empty row shaped like the table without adding it to the table.
        Dim nRow As DataRow

        nRow = dtTbl.NewRow

        Return nRow

    End Function

    ''' <summary>
    ''' カラムタイトル用行の生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IniColHeadInfo(ByVal dtTbl As DataTable, _
        ByVal IppanKaishi As String, _
        ByVal IppanSyuryo As String, _
        ByVal Koyotokurei As String, _
        ByVal ShiharaiKisonissu As String, _
        ByVal ChinginKaishi As String) As DataRow

        ' Fills only the first five columns. The row is returned without being added, so the
        ' caller must add it to the table.
        Dim nRow As DataRow

        nRow = dtTbl.NewRow

        'データテーブルへ書込む。
        nRow("一般開始月日") = IppanKaishi
        nRow("一般終了月日") = IppanSyuryo

        nRow("短期雇用特例") = Koyotokurei

        nRow("賃金支払基礎日数") = ShiharaiKisonissu
        nRow("賃金開始月日") = ChinginKaishi
        Return nRow

    End Function

    ''' <summary>
    ''' 帳票タイトル用行の生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IniTitleHeadInfo(ByVal dtTbl As DataTable, _
        ByVal IppanKaishi1 As String) As DataRow

        ' Only the first column gets the title; the caller adds the row.
        Dim nRow As DataRow

        nRow = dtTbl.NewRow
        'データテーブルへ書込む。
        nRow("一般開始月日") = IppanKaishi1

        Return nRow

    End Function

    ''' <summary>
    ''' カラムタイトル用行の生成
    ''' </summary>
    ''' <remarks></remarks>
    Private Function IniColHeadInfo(ByVal dtTbl As DataTable, _
        ByVal IppanKaishi As String, _
        ByVal IppanSyuryo As String, _
        ByVal Koyotokurei As String, _
        ByVal ShiharaiKisonissu As String, _
        ByVal ChinginKaishi As String, _
        ByVal ChinginSyuryo As String, _
        ByVal KisoNissu As String, _
        ByVal Gaku1 As String, _
        ByVal Gaku2 As String, _
        ByVal GakuKei As String, _
        ByVal Biko As String) As DataRow

        ' Copies its eleven text arguments into the eleven columns in order. As with the other
        ' builders, the caller adds the row.
        Dim nRow As DataRow

        nRow = dtTbl.NewRow
        'データテーブルへ書込む。
        nRow("一般開始月日") = IppanKaishi
        nRow("一般終了月日") = IppanSyuryo

        nRow("短期雇用特例") = Koyotokurei

        nRow("賃金支払基礎日数") = ShiharaiKisonissu
        nRow("賃金開始月日") = ChinginKaishi
        nRow("賃金終了月日") = ChinginSyuryo
        nRow("基礎日数") = KisoNissu
        nRow("賃金1") = Gaku1
        nRow("賃金2") = Gaku2
        nRow("賃金計") = GakuKei
        nRow("備考") = Biko

        Return nRow

    End Function

    ''' <summary>
    ''' Must run after CsvOutTinginDaicho, because it reads the XML that method left in the temp
    ''' folder. It applies the XSLT from the P_XLT folder and writes the result to _csvPath in
    ''' Shift_JIS.
    ''' </summary>
    Private Sub CsvExport()

        Dim TEMPLATE_XSLT As String = "TinginDaicho.xslt"
        Const TEMPLATE_XML As String = "TinginDaicho.xml"
        ' These local constants hide the class constants of the same names. EXPORT_XML here must
        ' match the name CsvOutTinginDaicho writes, or the load below will not find the file.
        Const EXPORT_XML As String = "RisyokuSyomei.xml"
        Dim xslCmpTrns As System.Xml.Xsl.XslCompiledTransform
        Dim xmlDoc As System.Xml.XmlDocument
        Dim xmlWrt As System.Xml.XmlTextWriter

        ' The local variable takes the class constant's value, so the XSLT file name is set in
        ' only one place.
        TEMPLATE_XSLT = Me.TEMPLATE_XSLT

        xslCmpTrns = New System.Xml.Xsl.XslCompiledTransform
        xslCmpTrns.Load(My.Application.Info.DirectoryPath & "\\P_XLT\\" & TEMPLATE_XSLT)

        xmlDoc = New System.Xml.XmlDocument
        ' With no resolver, the document does not fetch external DTDs or entities while loading.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(System.IO.Path.GetTempPath & My.Application.Info.AssemblyName & "\" & EXPORT_XML)

        ' The writer creates or overwrites the file at _csvPath; Close flushes it.
        xmlWrt = New System.Xml.XmlTextWriter(Me._csvPath, System.Text.Encoding.GetEncoding("shift-jis"))
        ' The transform runs over the whole document with no XSLT arguments.
        xslCmpTrns.Transform(xmlDoc.CreateNavigator, Nothing, xmlWrt)
        xmlWrt.Close()

    End Sub

#End Region

    Private Sub ButtonNextMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNextMonth.Click
        Try
            Dim mydateMonth As Date
            ' Works on the 1st of the month, so adding a month never has to clamp a day. E.g.
            ' 2024/12 becomes year 2025 and month " 1", with PadLeft adding a leading space.
            mydateMonth = Date.Parse(TextBoxYear.Text & "/" & TextBoxMonth.Text & "/1")

            mydateMonth = mydateMonth.AddMonths(1)
            TextBoxYear.Text = mydateMonth.Year.ToString.PadLeft(4)
            TextBoxMonth.Text = mydateMonth.Month.ToString.PadLeft(2)

        Catch ex As Exception
            ' Shown when the boxes do not parse as a year and month; the text is left unchanged.
            MessageBox.Show(Me, "退職年月を変更できませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonBeforeMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBeforeMonth.Click
        Try

            Dim mydateMonth As Date
            ' Also works on the 1st; e.g. 2024/1 becomes 2023 and 12.
            mydateMonth = Date.Parse(TextBoxYear.Text & "/" & TextBoxMonth.Text & "/1")

            mydateMonth = mydateMonth.AddMonths(-1)
            TextBoxYear.Text = mydateMonth.Year.ToString.PadLeft(4)
            TextBoxMonth.Text = mydateMonth.Month.ToString.PadLeft(2)

        Catch ex As Exception
            MessageBox.Show(Me, "退職年月を変更できませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click

        'Gridにチェックされているデータがあるか？
        If checkPrint() > 0 Then

            ' Read from the database of the year the grid was last loaded from.
            KyuyoSikyuDay = ModuleSikyuDay.GetKyuyoSikyuDay(ClassDatabase.DB_KYUYO(DbSelect).KYUYO)

            Me.SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
            Me.SaveFileDialog1.FileName = "離職賃金台帳"

            If Me.SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                ' Stored before the two steps below, which must run in this order: the first
                ' writes the temp XML, the second converts it into this file.
                Me._csvPath = SaveFileDialog1.FileName

                CsvOutTinginDaicho()
                CsvExport()

            End If

        End If

    End Sub

End Class
