' Builds the monthly-amount-change notification as a previewable spreadsheet report, writes the
' matching CSV or text file, and handles the grid's editing events. PrintGetugakuHenkouType walks
' a recordset five rows per sheet and calls GetugakuHenkouType_NextPage to open each sheet with
' the office header. It fills cells whose names end in the row number, using XlsReportHyhenCell
' and the XlsReportDateCell overloads for hyphenated numbers and yyyymm values. The shared
' XlsReport must be started, paged and ended in that order before its document goes to the preview
' form. ButtonCsv_Click runs the query that CreateGetugakuHenkouSQL builds and hands the rows to
' ClassSyakaiHokenCsv.
Imports ADODB
Imports AdvanceSoftware.VBReport7
Imports PPLib

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 算定基礎届出力
    ''' </summary>
    Private Sub PrintGetugakuHenkouType(ByVal RS As ADODB.Recordset)
        ' Holds the monetary amount for the month being written; with AfterChange it is reused for
        ' each of the three months.
        Dim BeforeChange As Integer
        ' Holds the in-kind amount for the month being written.
        Dim AfterChange As Integer
        ' Starts as the first day of the processing month and is stepped forward one month at a
        ' time for the three month columns.
        Dim BeforeDate As Date
        Dim workWareki As stReturnWareki
        Dim PayDate As Integer

        'VBReportオブジェクトを生成します。
        XlsReport = New Xls.XlsReport
        ' The spreadsheet template is read from the P_XLT folder beside the executable; its named
        ' cells (prefixed **) are the targets of every Cell call below.
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        'プレビュー画面を生成します。
        _viewerControl = New frmPreview

        'プレビュー画面の表示方法を決定します。
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビュー画面に前回描画した内容を消去します。
        _viewerControl.ViewerControl1.Clear()

        'プレビュー画面に表示するタイトル（Form.Textプロパティの内容）を設定します。
        _viewerControl.DocumentTitle = "被保険者報酬月額算定基礎届"

        'レポートの作成を開始します。
        XlsReport.Report.Start()

        'レポートを出力する新しいファイル（.xls)を作成します。
        XlsReport.Report.File()

        'ページ番号（シート番号）を初期化します。
        Dim PageCount As Integer = 1
        ' Cycles 1 to 5 and picks the template row. Cell names are built as prefix plus this
        ' number, so the template must define rows _1 to _5.
        Dim rowNo As Integer = 1         '行番号

        'レポート開始
        While Not RS.EOF

            ' A new sheet is opened only at the start of each group of five rows. An empty
            ' recordset therefore opens no sheet at all.
            If rowNo = 1 Then
                Call GetugakuHenkouType_NextPage(PageCount)
            End If

            'レポートシート記入
            '被保険者整理番号
            XlsReport.Cell("**被保険者整理番号_" & rowNo.ToString).Value = RS.Fields("被保険者整理番号").Value.ToString

            '被保険者氏名
            XlsReport.Cell("**被保険者氏名_" & rowNo.ToString).Value = RS.Fields("職員氏名").Value.ToString
            '生年月日
            If IsDate(RS.Fields("生年月日").Value) Then
                ' The birth date becomes a yyyymmdd integer for the era conversion, e.g.
                ' 1985-03-07 gives 19850307.
                Dim age As Date = CType(RS.Fields("生年月日").Value, Date)
                ' The code reads the returned yymmdd as era year in the ten-thousands, month in
                ' the hundreds and day in the units.
                workWareki = SeirekiToWarekiStructure(age.Year * 10000 + age.Month * 100 + age.Day)
                ' Writes the era code plus six zero-padded digits. For yymmdd 600307 the year is
                ' CInt(60.0307)=60, the month is CInt(6003.07 Mod 100)=CInt(3.07)=3 and the day is
                ' 7, giving code & "600307". Fractions never reach .5, so CInt's rounding does not
                ' change the parts.
                XlsReport.Cell("**生年月日_" & rowNo.ToString).Value _
                    = workWareki.Code & CInt(workWareki.yymmdd / 10000).ToString.PadLeft(2, "0"c) & CInt(workWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2, "0"c) & (workWareki.yymmdd Mod 100).ToString.PadLeft(2, "0"c)
            Else
                ' A null or non-date birth date blanks the cell rather than leaving the template's
                ' content.
                XlsReport.Cell("**生年月日_" & rowNo.ToString).Value = ""
            End If
            ' 算定処理年月 is a yyyymm integer. Dividing by 100 and taking Mod 100 splits it, e.g.
            ' 202407 gives "2024/7/1".
            PayDate = CType(RS.Fields("算定処理年月").Value, Integer)
            ' CInt(2024.07) rounds to 2024 because a month part is at most .12.
            BeforeDate = Date.Parse((CInt(PayDate / 100).ToString & "/" & (PayDate Mod 100).ToString & "/1"))


            '３ヶ月分
            '①
            BeforeDate = BeforeDate.AddMonths(-2)
            ' After going back two months, the three columns cover the processing month and the
            ' two before it. For 202407 they are May, June and July, each month number converted
            ' to full-width digits.
            XlsReport.Cell("**算定月_" & rowNo.ToString & "_1").Value = StrConv(BeforeDate.Month.ToString, VbStrConv.Wide)
            ' The day count field is printed as-is in full-width. A null field becomes an empty
            ' string through ToString.
            XlsReport.Cell("**算定日_" & rowNo.ToString & "_1").Value = StrConv(RS.Fields("変更届月_1").Value.ToString, VbStrConv.Wide)
            ' A null amount is treated as 0 so that the total below still adds up.
            BeforeChange = If(IsDBNull(RS.Fields("変更届額_1").Value), 0, CType(RS.Fields("変更届額_1").Value, Integer))
            XlsReport.Cell("**変更届額_" & rowNo.ToString & "_1").Value = String.Format("{0:#,0}", BeforeChange)

            ' The in-kind amount also defaults to 0 when null.
            AfterChange = If(IsDBNull(RS.Fields("変更届現物_1").Value), 0, CType(RS.Fields("変更届現物_1").Value, Integer))
            XlsReport.Cell("**変更届現物_" & rowNo.ToString & "_1").Value = String.Format("{0:#,0}", AfterChange)

            ' The per-month total is cash plus in-kind, formatted with thousands separators, e.g.
            ' 250000 + 5000 gives "255,000".
            XlsReport.Cell("**総計_" & rowNo.ToString & "_1").Value = String.Format("{0:#,0}", BeforeChange + AfterChange)

            '②
            BeforeDate = BeforeDate.AddMonths(1)
            XlsReport.Cell("**算定月_" & rowNo.ToString & "_2").Value = StrConv(BeforeDate.Month.ToString, VbStrConv.Wide)
            XlsReport.Cell("**算定日_" & rowNo.ToString & "_2").Value = StrConv(RS.Fields("変更届月_2").Value.ToString, VbStrConv.Wide)
            ' Same null-to-0 rule as the first month.
            BeforeChange = If(IsDBNull(RS.Fields("変更届額_2").Value), 0, CType(RS.Fields("変更届額_2").Value, Integer))
            XlsReport.Cell("**変更届額_" & rowNo.ToString & "_2").Value = String.Format("{0:#,0}", BeforeChange)

            ' Same null-to-0 rule as the first month.
            AfterChange = If(IsDBNull(RS.Fields("変更届現物_2").Value), 0, CType(RS.Fields("変更届現物_2").Value, Integer))
            XlsReport.Cell("**変更届現物_" & rowNo.ToString & "_2").Value = String.Format("{0:#,0}", AfterChange)

            ' Second-month total of the two amounts above.
            XlsReport.Cell("**総計_" & rowNo.ToString & "_2").Value = String.Format("{0:#,0}", BeforeChange + AfterChange)

            '③
            BeforeDate = BeforeDate.AddMonths(1)
            XlsReport.Cell("**算定月_" & rowNo.ToString & "_3").Value = StrConv(BeforeDate.Month.ToString, VbStrConv.Wide)
            XlsReport.Cell("**算定日_" & rowNo.ToString & "_3").Value = StrConv(RS.Fields("変更届月_3").Value.ToString, VbStrConv.Wide)

            ' Third month, same pattern as the first two.
            BeforeChange = If(IsDBNull(RS.Fields("変更届額_3").Value), 0, CType(RS.Fields("変更届額_3").Value, Integer))
            XlsReport.Cell("**変更届額_" & rowNo.ToString & "_3").Value = String.Format("{0:#,0}", BeforeChange)

            ' Same null-to-0 rule as the first month.
            AfterChange = If(IsDBNull(RS.Fields("変更届現物_3").Value), 0, CType(RS.Fields("変更届現物_3").Value, Integer))
            XlsReport.Cell("**変更届現物_" & rowNo.ToString & "_3").Value = String.Format("{0:#,0}", AfterChange)

            ' Third-month total of the two amounts above.
            XlsReport.Cell("**総計_" & rowNo.ToString & "_3").Value = String.Format("{0:#,0}", BeforeChange + AfterChange)



            ' The previous standard monthly amount is printed in thousands. Non-numeric values
            ' become 0, and CInt rounds the quotient, e.g. 280000 gives "280" and 98500 gives
            ' CInt(98.5)=98 under banker's rounding.
            XlsReport.Cell("**健保標準月額_" & rowNo.ToString).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("従前報酬月額（健保）").Value), RS.Fields("従前報酬月額（健保）").Value, 0)) / 1000))
            ' Pension-side counterpart of the health-insurance amount above, with the same
            ' thousands scaling.
            XlsReport.Cell("**年金標準月額_" & rowNo.ToString).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("従前報酬月額（厚年）").Value), RS.Fields("従前報酬月額（厚年）").Value, 0)) / 1000))

            ' 月額総計
            XlsReport.Cell("**月額総計_" & rowNo.ToString).Value = String.Format("{0:#,0}", If(IsDBNull(RS.Fields("総計").Value), 0, CType(RS.Fields("総計").Value, Integer)))

            ' 適用年月 is split into separate era-year and month cells by the three-argument overload.
            Call XlsReportDateCell("**決定年_" & rowNo.ToString, "**決定月_" & rowNo.ToString, RS.Fields("適用年月").Value)

            ' The three-month average and the corrected average both print 0 when null.
            XlsReport.Cell("**平均額_" & rowNo.ToString).Value = String.Format("{0:#,0}", If(IsDBNull(RS.Fields("３月平均").Value), 0, CType(RS.Fields("３月平均").Value, Integer)))
            XlsReport.Cell("**修正平均額_" & rowNo.ToString).Value = String.Format("{0:#,0}", If(IsDBNull(RS.Fields("修正平均").Value), 0, CType(RS.Fields("修正平均").Value, Integer)))

            ' The previous revision month goes into one cell as era plus month, through the
            ' two-argument overload.
            Call XlsReportDateCell("**従前改定年月_" & rowNo.ToString, RS.Fields("従前改定年月").Value)

            XlsReport.Cell("**備考_" & rowNo.ToString).Value = RS.Fields("備考").Value.ToString

            '５行目は、ページのフッダーに記入して、次のページへ
            rowNo += 1
            If rowNo > 5 Then
                XlsReport.Page.End()
                rowNo = 1
                PageCount += 1
            End If
            ' Advancing last keeps every field read above on the same record.
            RS.MoveNext()

        End While

        'レポートの作成を終了します。
        If rowNo > 1 Then
            ' Closes a partly filled last sheet. When the count ended exactly on a multiple of
            ' five, rowNo is back at 1 and that sheet was already closed in the loop.
            XlsReport.Page.End()
        End If
        ' Must follow the last Page.End, otherwise TotalCount and Document below would not reflect
        ' the finished report.
        XlsReport.Report.End()

        ' The viewer needs the page count separately from the document it displays.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount

        'プレビュー画面にレポートを表示します。
        _viewerControl.ViewerControl1.Document = XlsReport.Document

        'プレビュー画面を表示します。
        _viewerControl.ShowDialog(Me)


    End Sub

    ''' <summary>
    ''' Opens a sheet from the template sheet 算定基礎一覧 and sets its title and print date. The custom
    ''' format copies the literal prefix and appends the date, e.g. "印刷日：2024-07-01".
    ''' </summary>
    Private Function GetugakuHenkouList_NextPage(ByVal PageCount As Integer) As ErrorNo
        XlsReport.Page.Start("算定基礎一覧", "1")
        XlsReport.Cell("**タイトル").Value = "月 額 変 更 一 覧 表"
        XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)
        Return XlsReport.ErrorNo
    End Function


    ''' <summary>
    ''' ページ初期処理
    ''' </summary>
    ''' <param name="PageCount">ページ数</param>
    ''' <returns>ErrorNo</returns>
    Private Function GetugakuHenkouType_NextPage(ByVal PageCount As Integer) As ErrorNo
        ' Suffixes for the two postal-code cells. XlsReportHyhenCell writes the first two
        ' hyphen-separated parts into cells ending 親 and 子.
        Dim suffixCell1() As String = New String() {"親", "子"}
        ' Suffixes for the three phone-number cells, filled from the first three hyphen-separated
        ' parts.
        Dim suffixCell2() As String = New String() {"1", "2", "3"}
        Dim i, j As Integer

        ' Each call adds a new sheet copied from the template sheet, so all header cells below
        ' belong to the page just started.
        XlsReport.Page.Start("被保険者報酬月額変更届", "1")

        '郵便（セル名:**郵便番号_親*)
        XlsReportHyhenCell("**郵便番号_", suffixCell1, JigyousyoData.PostNo)

        '所属個所住所（セル名:**住所*)
        XlsReport.Cell("**住所").Value = JigyousyoData.Address

        '所属個所名称（セル名:**事業所名称*)
        XlsReport.Cell("**事業所名称").Value = JigyousyoData.Name

        '事業所代表者
        XlsReport.Cell("**事業主氏名").Value = JigyousyoData.JigyouNushiName


        '電話（セル名:**電話番号_親1*)
        XlsReportHyhenCell("**電話番号_", suffixCell2, JigyousyoData.TelNo)

        '配属コード1（セル名:**事業所整理記号*)
        XlsReport.Cell("**事業所整理記号").Value = JigyousyoData.SeiriKigou_1

        '配属コード2（セル名:**事業所記号_*)
        For i = 0 To JigyousyoData.SeiriKigou_2.Length - 1
            ' One cell per element of SeiriKigou_2, numbered from 1. The template must have at
            ' least as many cells as the data has elements.
            XlsReport.Cell("**事業所記号_" & (i + 1).ToString).Value = JigyousyoData.SeiriKigou_2(i)
        Next

        '所属コード1（セル名:**事業所整理番号_*)
        For j = 0 To JigyousyoData.SeiriKigou_1_1.Length - 1
            ' Same numbering scheme for SeiriKigou_1_1.
            XlsReport.Cell("**事業所整理番号_" & (j + 1).ToString).Value = JigyousyoData.SeiriKigou_1_1(j)
        Next

        ' Reports the report object's error state after the header is written.
        Return XlsReport.ErrorNo
    End Function

    'Excelシートにセル出力
    Private Sub XlsReportHyhenCell(ByVal cell As String, ByVal suffixCell() As String, ByVal printItem As String)
        ' Values without a hyphen leave the cells untouched.
        If printItem.Contains("-") Then
            Dim tels() As String = printItem.Split(New Char() {"-"c})
            ' Writes only when there are at least as many parts as cells. Extra parts are ignored,
            ' e.g. "03-1234-5678-9" still fills three cells. "03-1234" fills none, because it has
            ' fewer parts than cells.
            If tels.Length >= suffixCell.Length Then
                Dim index As Integer = 0
                For Each two As String In suffixCell
                    XlsReport.Cell(cell & two).Value = tels(index)
                    index += 1
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes a yyyymm value as era text plus month, full-width, into one cell. Non-numeric input
    ''' leaves the cell as it is.
    ''' </summary>
    Private Sub XlsReportDateCell(ByVal cell As String, ByVal printItem As Object)
        If IsNumeric(printItem) Then
            Try
                Dim printYm As Integer = If(IsNumeric(printItem), CType(printItem, Integer), 0)
                ' The value must be at least six digits. Fewer make Substring throw, and the catch
                ' blanks the cell, as does an invalid month such as 202413.
                Dim ymd As Date = Date.Parse(printYm.ToString.Substring(0, 4) & "/" & printYm.ToString.Substring(4, 2) & "/1")
                Dim strGengo As String = Gengo(ymd)
                ' The era text comes from Gengo for the first day of that month, followed by the
                ' month number without padding and 月.
                XlsReport.Cell(cell).Value = StrConv(strGengo & ymd.Month.ToString & "月", VbStrConv.Wide)
            Catch ex As Exception
                XlsReport.Cell(cell).Value = ""
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Splits a yyyymm value into era-year and month cells. Non-numeric input leaves both cells
    ''' untouched.
    ''' </summary>
    Private Sub XlsReportDateCell(ByVal cellYear As String, ByVal cellMonth As String, ByVal printItem As Object)
        If IsNumeric(printItem) Then
            Try
                Dim printYm As Integer = If(IsNumeric(printItem), CType(printItem, Integer), 0)
                Dim ymd As Date = Date.Parse(printYm.ToString.Substring(0, 4) & "/" & printYm.ToString.Substring(4, 2) & "/1")
                Dim workWareki As stReturnWareki = SeirekiToWarekiStructure(ymd.Year * 10000 + ymd.Month * 100 + ymd.Day)
                ' Era year is padded with a space to width 2, then made full-width with the short
                ' era name, e.g. era year 6 becomes short name plus full-width space and ６.
                XlsReport.Cell(cellYear).Value = StrConv(workWareki.ShortKanji & CInt(workWareki.yymmdd / 10000).ToString.PadLeft(2), VbStrConv.Wide)
                ' The month is taken from the hundreds of yymmdd and padded the same way.
                XlsReport.Cell(cellMonth).Value = StrConv(CInt(workWareki.yymmdd / 100 Mod 100).ToString.PadLeft(2), VbStrConv.Wide)
            Catch ex As Exception
                ' Any parse or conversion failure blanks both cells together, so a half-written
                ' date never appears.
                XlsReport.Cell(cellYear).Value = ""
                XlsReport.Cell(cellMonth).Value = ""
            End Try
        End If
    End Sub


    'SQL文の生成
    Private Sub CreateGetugakuHenkouSQL(ByRef strSQL As System.Text.StringBuilder, ByVal allList As Boolean)

        ' Selects every change-notice column plus employee name, kana, sex, birth date, insured
        ' number, part-time flag and the department and assignment IDs used for sorting.
        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  R_社会保険_月額変更届.*,")
        strSQL.AppendLine("  (LINK_職員マスター.名字 + '　' + LINK_職員マスター.名前) AS 職員氏名,")
        strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        strSQL.AppendLine("  LINK_職員マスター.性別,")
        strSQL.AppendLine("  LINK_職員マスター.生年月日,")
        strSQL.AppendLine("  M_職員.被保険者整理番号,")
        strSQL.AppendLine("  M_職員.パート区分,")
        strSQL.AppendLine("  LINK_所属マスター.所属ID,")
        strSQL.AppendLine("  LINK_配属マスター.配属ID")
        strSQL.AppendLine("FROM")
        ' The joins are nested in parentheses so that each LEFT JOIN applies to the result of the
        ' previous one. Department and assignment are matched by name, not ID.
        strSQL.AppendLine("  (((R_社会保険_月額変更届")
        strSQL.AppendLine("  LEFT JOIN LINK_職員マスター ON R_社会保険_月額変更届.職員ID = LINK_職員マスター.職員ID)")
        strSQL.AppendLine("  LEFT JOIN M_職員 ON R_社会保険_月額変更届.職員ID = M_職員.職員ID)")
        strSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        strSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        strSQL.AppendLine("WHERE")

        ' SanteiMonth is concatenated as a number, so only rows for that processing month are
        ' returned.
        strSQL.AppendLine("  R_社会保険_月額変更届.算定処理年月 = " & SanteiMonth.ToString)
        strSQL.AppendLine("  AND R_社会保険_月額変更届.月額変更 = " & 1)

        If allList Then
        Else
            ' Without allList, only rows whose 改定 flag is non-zero are kept. The CSV export always
            ' passes False.
            strSQL.AppendLine("  AND R_社会保険_月額変更届.改定 <> 0")    ' 印刷するフラグ
        End If

        strSQL.AppendLine("ORDER BY")
        ' The sort follows the user's display setting. Kana sort and insured-number sort use one
        ' key each, and any other setting sorts by department, assignment and then kana.
        Select Case ModuleSortDisplay.SyahoSort
            Case enumSyahoSort.Furigana
                strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
            Case enumSyahoSort.TuutiNo
                ' Formatting to ten digits makes a text sort match numeric order, e.g. 9 sorts
                ' before 10.
                strSQL.AppendLine("  FORMAT(M_職員.被保険者整理番号, '0000000000')")
            Case Else
                strSQL.AppendLine("  LINK_所属マスター.所属ID,")
                strSQL.AppendLine("  LINK_配属マスター.配属ID,")
                strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
        End Select

    End Sub

    ''' <summary>
    ''' 月額変更Csv作成
    ''' </summary>
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Dim nendo As Integer

        ' The selection dialog picks the output type and folder. It is disposed in the outer
        ' Finally whether or not the user confirms.
        Dim [Select] As FormHoken_SanteiKiso_CsvSelect = New FormHoken_SanteiKiso_CsvSelect(FormHoken_SanteiKiso_CsvSelect.enumSyahoType.Getugaku)
        Dim dr As DialogResult = [Select].ShowDialog(Me)

        ' Lets the form repaint after the dialog closes and before the query runs.
        Call System.Windows.Forms.Application.DoEvents()

        Try
            If dr = Windows.Forms.DialogResult.OK Then


                Dim cb As ComboBox = [Select].ComboBoxType
                Dim dir As String = [Select].TextBoxFolder.Text
                Dim FilePath As String = ""

                ' Index 0 writes SHFD0006.csv and index 1 writes SHFD0006.txt into the chosen
                ' folder. Both ask before overwriting an existing file.
                If cb.SelectedIndex = 0 Then
                    FilePath = dir & "\" & "SHFD0006.csv"
                    If System.IO.File.Exists(FilePath) Then
                        If MessageBox.Show(Me, "すでにファイルが存在します。" & vbCrLf & _
                                " 上書きしてもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            ' Declining leaves the outer Try early, so nothing is queried or
                            ' written, but the dialog is still disposed.
                            Exit Try
                        End If
                    End If
                ElseIf cb.SelectedIndex = 1 Then
                    FilePath = dir & "\" & "SHFD0006.txt"
                    If System.IO.File.Exists(FilePath) Then
                        If MessageBox.Show(Me, "すでにファイルが存在します。" & vbCrLf & _
                                " 上書きしてもよろしいですか？", Me.Text, MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            Exit Try
                        End If
                    End If
                End If


                Dim strSQL As New System.Text.StringBuilder

                ' 算定一覧取得SQL 文
                CreateGetugakuHenkouSQL(strSQL, False)

                '月額変更データ　予備データ作成
                Dim rs As New ADODB.Recordset
                ' A forward-only, read-only cursor is enough because the rows are read once in
                ' order by the CSV builder.
                rs.Open(strSQL.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

                Try
                    Dim CSVData As New ClassSyakaiHokenCsv

                    ' A return of 0 means the data was built. Only then is the pension record text
                    ' written in Shift_JIS, and the record count is reported.
                    If CSVData.CreateSanteiKisoData(rs, SanteiMonth, nendo, True) = 0 Then
                        Try
                            System.IO.File.WriteAllText(FilePath, CSVData.CsvRecordNenkin.ToString, System.Text.Encoding.GetEncoding("Shift_JIS"))
                            MessageBox.Show(Me, CSVData.CsvRecordCount.ToString & "件作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            ' A write failure, such as a missing folder, is shown with the
                            ' exception message instead of propagating.
                            MessageBox.Show(Me, "月額変更データの作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        MessageBox.Show(Me, "月額変更データの作成に失敗しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                Finally
                    ' The recordset is closed even when building or writing fails.
                    rs.Close()
                End Try

            End If
        Finally
            [Select].Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' 算定情報 指定セル パラメータ補正
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>入力時に解析：年月</remarks>
    Private Sub gridSantei_CellParsing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellParsingEventArgs) Handles gridSantei.CellParsing
        Dim tempRev As Integer
        Select Case e.ColumnIndex
            ' Columns 14 and 21 accept month input that InputMonthToInteger turns into a six-digit
            ' year-month integer.
            Case 14, 21
                If e.Value.ToString <> "" Then
                    tempRev = InputMonthToInteger(e.Value.ToString)   ' 6ケタへ
                    ' A result of 0 or less leaves ParsingApplied false, so the grid falls back to
                    ' its default parsing of the typed text.
                    If tempRev > 0 Then
                        e.Value = tempRev
                        e.ParsingApplied = True
                    End If
                End If

        End Select
    End Sub

    Private Sub ButtonAllSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAllSelect.Click
        Dim flg As Boolean = True
        Dim b As Integer
        ' The first press sets column 0 to 1 on every row, the next sets it to 0, and so on.
        If PrintAll = False Then
            b = 1
        Else
            b = 0
        End If

        For Each r As DataGridViewRow In gridSantei.Rows
            r.Cells(0).Value = b
        Next
        ' Xor with True flips PrintAll. The caption and colour then show the action the next press
        ' will take.
        PrintAll = (PrintAll Xor flg)

        If PrintAll Then
            ButtonAllSelect.Text = "確　定" & vbCrLf & "全解除(&S)"
            ButtonAllSelect.BackColor = Color.Plum
        Else
            ButtonAllSelect.Text = "確　定" & vbCrLf & "全選択(&S)"
            ButtonAllSelect.BackColor = Color.Aquamarine
        End If
    End Sub

    Private Sub Label27_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Label27.Paint
        Dim lbl As Label = CType(sender, Label)
        Dim g As Graphics = e.Graphics

        ' Draws a raised 3D border over the label's client area on each paint.
        ControlPaint.DrawBorder3D(e.Graphics, lbl.ClientRectangle, Border3DStyle.Raised)

    End Sub

    Private Sub gridSantei_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles gridSantei.EditingControlShowing

        Dim dgv As DataGridView = CType(sender, DataGridView)
        If TypeOf e.Control Is DataGridViewComboBoxEditingControl Then

            ' The combo editor is kept in a field so that CellEndEdit can detach the handler
            ' attached here.
            dataGridViewComboBox = CType(e.Control, DataGridViewComboBoxEditingControl)
            AddHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf dataGridViewComboBox_SelectedIndexChanged

        ElseIf TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' まずは解除
            RemoveHandler tb.KeyPress, AddressOf DataGridViewNumeric_KeyPress
            ' The grid reuses one text editor across cells, so all three key filters are removed
            ' first. Otherwise handlers from earlier cells would stack on the same control.
            RemoveHandler tb.KeyPress, AddressOf DataGridView_KeyPress
            RemoveHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
            Select Case dgv.CurrentCell.ColumnIndex
                ' These columns get the numeric key filter, column 36 gets the general one, and
                ' every other text column gets the currency filter.
                Case 10, 13, 17, 20, 22, 25, 28
                    AddHandler tb.KeyPress, AddressOf DataGridViewNumeric_KeyPress
                Case 36
                    AddHandler tb.KeyPress, AddressOf DataGridView_KeyPress
                Case Else
                    AddHandler tb.KeyPress, AddressOf DataGridViewCurrency_KeyPress
            End Select

        End If

    End Sub
    Private Sub dataGridViewComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Column 1 of the current row holds the employee ID. A non-numeric ID skips the save.
        If (IsNumeric(gridSantei.Item(1, gridSantei.CurrentCell.RowIndex).Value)) Then
            Dim syainId As Integer = CType(gridSantei.Item(1, gridSantei.CurrentCell.RowIndex).Value, Integer)
            Dim cb As DataGridViewComboBoxEditingControl = CType(sender, DataGridViewComboBoxEditingControl)
            Dim cbIndex As Integer = 0
            ' The first item maps to 0 and any later item to 1. An index of -1, meaning no
            ' selection, also maps to 0.
            If cb.SelectedIndex > 0 Then
                cbIndex = 1
            End If
            ' The part-time flag is saved as soon as the selection changes, not when the edit
            ' ends.
            SaveSyokuinPartKubun(syainId, "パート区分", cbIndex)
        End If
    End Sub

    Private Sub gridSantei_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridSantei.CellEndEdit
        ' Detaching here keeps a later edit from firing the handler on a combo editor the grid
        ' reuses.
        If dataGridViewComboBox IsNot Nothing Then
            RemoveHandler dataGridViewComboBox.SelectedIndexChanged, AddressOf dataGridViewComboBox_SelectedIndexChanged
            dataGridViewComboBox = Nothing
        End If
    End Sub
End Class
