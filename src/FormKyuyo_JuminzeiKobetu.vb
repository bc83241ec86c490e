' Builds a 12-month resident-tax payment table and either previews it as a paged spreadsheet or
' saves it as Shift-JIS CSV. It runs per employee grouped by department, or summed per
' municipality. Every button click follows one path: the chosen start month becomes 12 YYYYMM
' keys, and a crosstab query pivots monthly amounts on those keys into the shared recordset
' KOBETU_RS. A print routine or XML export then walks that recordset. Printing fills template
' marker cells page by page with borders and total rows. Exporting fills a DataTable, writes temp
' XML, and CsvExport converts it through an XSLT.
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls

Public Class FormKyuyo_JuminzeiKobetu

#Region "定数"

    ''' <summary>
    ''' XSLT file name that CsvExport loads from the P_XLT folder under the application directory.
    ''' </summary>
    Private Const TEMPLATE_XSLT As String = "JuminzeiSyukei.xslt"
    Private Const TEMPLATE_XML As String = "JuminzeiSyukei.xml"
    ''' <summary>
    ''' Name of the intermediate XML that XmlExportSyukei and XmlExportSyokuin write to the temp
    ''' folder and CsvExport reads back, so an export must run before CsvExport.
    ''' </summary>
    Private Const EXPORT_XML As String = "JuminzeiKobetu.xml"
    ''' <summary>
    ''' Members take the implicit values 0 to 13. Kei = 13 is the last index of every rwKei array
    ''' (sized New Decimal(ColType.Kei), so 14 slots) and the colIdx that the appended 計 entry
    ''' reaches after the 12 month keys. Index 0 is never summed, because colIdx starts counting at
    ''' 1.
    ''' </summary>
    Public Enum ColType
        Zer
        One
        Two
        Thr
        Fou
        Fiv
        Six
        Sev
        Eig
        Nin
        Ten
        Ele
        Twe
        Kei
    End Enum

#End Region

#Region "KOJYO_JUMINZEI_KOBETU 住民税データ取得用レコードセット"

    ''' <summary>
    ''' Set to RecordCount after each successful query; it is only assigned when the recordset is
    ''' not empty.
    ''' </summary>
    Private CountRsSyukeiKobetu As Integer = 0
    ''' <summary>
    ''' Shared between the CreateChousyoGokei overloads, which replace it, and the print and export
    ''' routines, which read it from its first record to EOF. The query must therefore run right
    ''' before each walk.
    ''' </summary>
    Private KOBETU_RS As ADODB.Recordset
#End Region

#Region "帳票共通変数"

    ''' <summary>
    ''' Eighteen spaces placed before the title text in the template's title cell on every page.
    ''' </summary>
    Private PREFIX_MARGIN_SPACE As String = "".PadLeft(18, " "c)
    ''' <summary>
    ''' Destination CSV path, taken from the save dialog in ButtonCsv_Click and read by CsvExport.
    ''' </summary>
    Public _csvPath As String
#End Region

#Region "閉じるボタン"

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Fills the year-month, department and municipality combo boxes. The form is shown at normal
    ''' size with minimize and maximize disabled.
    ''' </summary>
    Private Sub FormNen_HouteiChosyo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        WindowState = FormWindowState.Normal
        MinimizeBox = False
        MaximizeBox = False

        ' The wait cursor is restored in Finally, so a failing query in any combo fill still
        ' leaves a normal cursor.
        Cursor = Cursors.WaitCursor
        Try
            Call SetComboSyoriNendo()
            Call SetComboSyozoku()
            Call SetComboJititai()

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

#Region "出力イベント処理"

    ' 印刷ボタンクリック
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

        ' The per-employee report filters by both department and municipality and uses the
        ' four-argument query. The municipality total report filters only by municipality and uses
        ' the three-argument one.
        If RadioButtonSyokuin.Checked Then
            Cursor = Cursors.WaitCursor
            Try
                Dim sYearMonth As Integer = CType(ComboBoxYearMonth.SelectedItem, ComboItem).Data
                Dim Jititai As ComboItem = CType(ComboBoxJititai.SelectedItem, ComboItem)
                Dim Syozoku As ComboItem = CType(ComboBoxSyozoku.SelectedItem, ComboItem)
                Dim strPivotIn As New ArrayList
                ' Builds the 12 pivot keys from the start month up to the month before one year
                ' later. For example, 202304 gives 202304 through 202403.
                Call SetStartYMToEndYM(sYearMonth, GetKensakuEndYearMonth(sYearMonth), strPivotIn)
                ' Printing runs only if the query succeeded; an empty result is reported later by
                ' the print routine itself.
                If CreateChousyoGokei(sYearMonth, Jititai, Syozoku, strPivotIn) Then
                    Call XLSPrintSyokuin(sYearMonth, strPivotIn)
                End If
            Finally
                Cursor = Cursors.Default
            End Try
        ElseIf RadioButtonSyukei.Checked Then
            ' Same flow as above, but rows are grouped per municipality with no department filter.
            Cursor = Cursors.WaitCursor
            Try
                Dim sYearMonth As Integer = CType(ComboBoxYearMonth.SelectedItem, ComboItem).Data
                Dim Jititai As ComboItem = CType(ComboBoxJititai.SelectedItem, ComboItem)
                Dim strPivotIn As New ArrayList
                Call SetStartYMToEndYM(sYearMonth, GetKensakuEndYearMonth(sYearMonth), strPivotIn)
                ' The three-argument overload groups by municipality only.
                If CreateChousyoGokei(sYearMonth, Jititai, strPivotIn) Then
                    Call XLSPrintSyukei(sYearMonth, strPivotIn)
                End If
            Finally
                Cursor = Cursors.Default
            End Try
        Else
            ' Reached when neither radio button is checked.
            MessageBox.Show(Me, "印刷の種類を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#Region " 帳票セクション"

#Region "★帳票：住民税支払表（ヘッダー・レイアウト）"
    ' 集計
    Private Function GetTitleSyukei(ByVal selectYearMonth As Integer) As String

        ' Converts the first day of the chosen month (YYYYMM * 100 + 1, e.g. 202304 -> 20230401)
        ' to an era structure. The yymmdd field is then split by arithmetic: for 51201, 51201 /
        ' 10000 = 5.1201 -> 5 and (51201 / 100) Mod 100 = 12.01 -> 12. Because the day is 1 and
        ' the month is at most 12, the fraction stays below 0.5, so CInt rounding equals
        ' truncation. The digits are then widened to full-width characters.
        Dim wareki As stReturnWareki = SeirekiToWarekiStructure(selectYearMonth * 100 + 1)
        Dim titleSyukei As String = "住民税（" _
                                  & wareki.Kanji _
                                  & StrConv(CInt(wareki.yymmdd / 10000).ToString() _
                                  & "年" _
                                  & CInt((wareki.yymmdd / 100) Mod 100).ToString() _
                                  & "月～" _
                                  , VbStrConv.Wide) _
                                  & "）"
        Return titleSyukei
    End Function
    ' 個別
    Private Function GetTitleSyokuin(ByVal selectYearMonth As Integer) As String

        ' Builds the same title text as GetTitleSyukei by the same era-date arithmetic; used for
        ' the per-employee preview and export.
        Dim wareki As stReturnWareki = SeirekiToWarekiStructure(selectYearMonth * 100 + 1)
        Dim titleSyokuin As String = "住民税（" _
                                   & wareki.Kanji _
                                   & StrConv(CInt(wareki.yymmdd / 10000).ToString() _
                                   & "年" _
                                   & CInt((wareki.yymmdd / 100) Mod 100).ToString() _
                                   & "月～" _
                                   , VbStrConv.Wide) _
                                   & "）"
        Return titleSyokuin

    End Function
#End Region

#Region "★帳票：住民税支払表（集計）"

    ' 集計    
    Private Sub XLSPrintSyukei(ByVal selectYearMonth As Integer, ByVal strPivotIn As ArrayList)

        ' Each page holds data row offsets 0 to 35; reaching 36 forces a new page.
        Const Y_MAX As Integer = 36                                 ' Y_MAX = 1行目からの印刷行数（項目行数に今月・請求額小計行数)

        ' Starting at Y_MAX makes the first record take the page-break branch, which opens page 1.
        Dim y As Integer = Y_MAX
        Dim PageCount As Integer = 0
        ' Running column totals: slots 1 to 12 for the months, slot 13 (Kei) for the row totals,
        ' slot 0 left at zero.
        Dim rwKei As Decimal() = New Decimal(ColType.Kei) {}

        Dim y_colStart As String = "B"
        Dim y_colEnd As String = "BI"

        ' もしレコードがない場合はメッセージを表示
        If KOBETU_RS.EOF = True Then
            ' Reached when the query returned no rows; no report object or preview is created.
            MessageBox.Show(Me, "住民税集計表データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' A fresh report and preview window are created for every print, both using the
            ' 住民税.XLT template under P_XLT.
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\住民税.XLT"
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized

            ' 必ずクリア
            _viewerControl.ViewerControl1.Clear()

            ' ビュアーコントロールにタイトルを設定
            _viewerControl.DocumentTitle = GetTitleSyukei(selectYearMonth)

            ' The report must be started before any page is opened by NextPageSyukei.
            XlsReport.Report.Start()
            XlsReport.Report.File()

            ' Adds the total column key after the 12 month keys; this mutates the caller's list,
            ' so the list must be rebuilt before the next query.
            strPivotIn.Add("計")

            While KOBETU_RS.EOF = False
                ' On a full page, frame borders are drawn for the finished rows, the page is
                ' closed and a new one opened with headings. An error from the new page aborts the
                ' print without showing the preview.
                If y > Y_MAX - 1 Then
                    Call BumonSheetFormatHasNxtPageSyukei(y, 3)
                    y = 0
                    PageCount += 1
                    XlsReport.Page.End()
                    If NextPageSyukei(PageCount, strPivotIn) <> ErrorNo.NoError Then
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    ' Thin top border on the first data row, e.g. y = 0 gives range B4:BI4.
                    Call Me.HeaderWriteLineTopThinSyukei(0, y + 3, y_colStart, y_colEnd)
                End If
                ' Writes the municipality name at row offset y under the marker cell, then the 12
                ' month amounts and the row total.
                XlsReport.Cell("**自治体名", 0, y).Value = KOBETU_RS.Fields("市区町村名").Value
                Dim colIdx As Integer = 0
                Dim rwKeiSum As Decimal = 0
                For Each colName As String In strPivotIn
                    colIdx += 1
                    ' The 13th pivot entry is 計, not a recordset field, so the accumulated row sum
                    ' is written instead of reading a column.
                    If colIdx = ColType.Kei Then
                        XlsReport.Cell("**計", 0, y).Value = rwKeiSum
                        Call SetGokeiArry(colIdx, rwKei, rwKeiSum)
                    Else
                        XlsReport.Cell("**住民税納付額" & colIdx.ToString, 0, y).Value = KOBETU_RS.Fields(colName).Value
                        ' Months with no data come back as DBNull from the crosstab; IsNumeric
                        ' rejects them, so they add zero to the row sum.
                        rwKeiSum += If(IsNumeric(KOBETU_RS.Fields(colName).Value), CDec(KOBETU_RS.Fields(colName).Value), Decimal.Zero)
                        Call SetGokeiArry(colIdx, rwKei, KOBETU_RS.Fields(colName).Value)
                    End If
                Next
                y += 1
                KOBETU_RS.MoveNext()
            End While

            ' If the last page filled exactly (y = 36), the grand total row goes at the top of a
            ' new page.
            If y > 0 Then
                If y > Y_MAX - 1 Then
                    Call BumonSheetFormatHasNxtPageSyukei(y, 3)
                    y = 0
                    PageCount += 1
                    XlsReport.Page.End()
                    If NextPageSyukei(PageCount, strPivotIn) <> ErrorNo.NoError Then
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If

            ' Writes the grand total row at offset y and closes the frame around it.
            Call SetDispGokeiRowSyukei(y, 3, rwKei)

            ' The report is ended before its document and page count are handed to the modal
            ' preview.
            XlsReport.Page.End()
            XlsReport.Report.End()
            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            _viewerControl.ShowDialog(Me)
        End If

    End Sub

    ' 計出力
    Private Sub SetDispGokeiRowSyukei(ByVal y As Integer, ByVal STARTLINE As Integer, ByVal rwKei As Decimal())
        ' Writes the total row, clears rwKei, then draws borders one row further than the data (y
        ' + 1), so the total row sits inside the frame.
        Dim y_colStart As String = "B"
        Dim y_colEnd As String = "BI"

        ' Must run before IniRwKeiArry, which zeroes the values being printed.
        Call SetGokeiRowSyukei(y, rwKei)
        Call IniRwKeiArry(rwKei)
        ' For y = 10 with STARTLINE 3, the frame covers sheet rows 4 to 14, and the total row at
        ' offset 10 is sheet row 14.
        Call BumonSheetFormatHasNxtPageSyukei(y + 1, STARTLINE)
        ' Gives range B13:BI14 for y = 10.
        Call Me.WriteLineBottomThinSyukei(0, y + STARTLINE, y_colStart, y_colEnd)
    End Sub

    ' 罫線設定(次ページのレイアウト設定）
    Private Sub BumonSheetFormatHasNxtPageSyukei(ByVal y As Integer, ByVal StartLine As Integer)

        ' Draws the frame for y data rows starting below sheet row StartLine. For y = 36 and
        ' StartLine 3, the ranges are B3:BI39 (bottom), B4:BI39 (left), B4:B39 and H4:H39 (thin
        ' inner left), BI4:BI39 (right), and B39:BI39 (last bottom). That is 36 rows, matching
        ' Y_MAX.
        Dim y_colStart As String = "B"
        Dim y_colStart2 As String = "BI"
        Dim y_colEnd As String = "BI"
        Dim y_col_left As String = "H"
        ' Passing StartLine - 1 makes the range begin one row higher than the other border calls.
        Call Me.WriteLineBottomSyukei(y, StartLine - 1, y_colStart, y_colEnd)

        Call Me.WriteLineLeftSyukei(y, StartLine, y_colStart, y_colStart2)
        Call Me.WriteLineLeftThinSyukei(y, StartLine, y_colStart)
        Call Me.WriteLineLeftThinSyukei(y, StartLine, y_col_left)
        Call Me.WriteLineRightThinSyukei(y, StartLine, y_colEnd)

        ' Uses the three-argument overload, which covers only the single sheet row y + StartLine.
        Call Me.WriteLineBottomThinSyukei(y + StartLine, y_colStart, y_colEnd)
    End Sub

    ' 罫線設定(ヘッダートップ)
    Private Sub HeaderWriteLineTopThinSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        Cells = StartColLine & (StartLine + 1) & ":" & EndColLine & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineTop(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線)
    Private Sub WriteLineBottomThinSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        ' Unlike the other helpers, the range starts at row StartLine itself, e.g. (0, 13, "B",
        ' "BI") gives B13:BI14.
        Cells = StartColLine & (StartLine) & ":" & EndColLine & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineBottom(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub
    ' 罫線設定(下薄線)
    Private Sub WriteLineBottomThinSyukei(ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        ' Single-row range, e.g. (39, "B", "BI") gives B39:BI39.
        Cells = StartColLine & (StartLine) & ":" & EndColLine & (StartLine)
        XlsReport.Cell(Cells).Attr.LineBottom(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub
    ' 罫線設定(下太線)
    Private Sub WriteLineBottomSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        ' Range runs from row StartLine + 1 through Line + StartLine + 1 across the given columns.
        Cells = StartColLine & (StartLine + 1) & ":" & EndColLine & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineBottom(CType(117440512, BorderStyle), CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(左罫線)
    Private Sub WriteLineLeftSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        ' The range ends at row Line + StartLine, one row shorter than the bottom-border helpers,
        ' so it covers exactly Line rows.
        Cells = StartColLine & (StartLine + 1) & ":" & EndColLine & (Line + StartLine)
        XlsReport.Cell(Cells).Attr.LineLeft(CType(117440512, BorderStyle), CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線 / 但し左・右罫線無し)
    Private Sub WriteLineLeftThinSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim Cells As String = ""
        ' One column only, rows StartLine + 1 through Line + StartLine.
        Cells = Cl & (StartLine + 1) & ":" & Cl & (Line + StartLine)
        XlsReport.Cell(Cells).Attr.LineLeft(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線 / 但し左・右罫線無し)
    Private Sub WriteLineLeftNoneSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim Cells As String = ""
        ' Sets the left border of the single column to none over rows StartLine + 1 through Line +
        ' StartLine + 1.
        Cells = Cl & (StartLine + 1) & ":" & Cl & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineLeft(BorderStyle.None, CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線 / 但し左・右罫線無し)
    Private Sub WriteLineRightThinSyukei(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim Cells As String = ""
        ' Right border of one column over Line rows, from row StartLine + 1.
        Cells = Cl & (StartLine + 1) & ":" & Cl & (Line + StartLine)
        XlsReport.Cell(Cells).Attr.LineRight(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub

    ' 計出力
    Private Sub SetGokeiRowSyukei(ByVal y As Integer, ByVal rwKei As Decimal())
        ' Labels the total row in the municipality column and sets its alignment before the totals
        ' are written.
        XlsReport.Cell("**自治体名", 0, y).Value = "住民税合計"
        XlsReport.Cell("**自治体名", 0, y).Attr.HorizontalAlignment = CType(22, HorizontalAlignment)

        Dim colIdx As Integer = 0
        ' Walks all 14 slots from index 0. Slot 13 goes to the 計 cell; slots 0 to 12 go to 住民税納付額0
        ' through 住民税納付額12, and slot 0 is always zero.
        For Each cellValue As Decimal In rwKei
            If colIdx = ColType.Kei Then
                XlsReport.Cell("**計", 0, y).Value = cellValue
            Else
                XlsReport.Cell("**住民税納付額" & colIdx.ToString, 0, y).Value = cellValue
            End If
            colIdx += 1
        Next
    End Sub

    ' 次ページへの移動と次ページのレイアウト設定
    Function NextPageSyukei(ByVal PageCount As Integer, ByVal strPivotIn As ArrayList) As ErrorNo

        ' Opens a new page from the template sheet and fills its title, print date and page
        ' number.
        XlsReport.Page.Start("住民税支払表集計（月別）", "1")
        ' タイトルセル
        XlsReport.Cell("**タイトル").Value = PREFIX_MARGIN_SPACE & _viewerControl.DocumentTitle
        ' 印刷日付
        XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)
        ' ページ数
        XlsReport.Cell("**ページ").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString()

        Dim colCounter As Integer = 0
        For Each colName As String In strPivotIn
            ' The 計 key has no month heading; the other keys fill 処理1月 to 処理12月 in order.
            If colName <> "計" Then
                colCounter += 1
                ' Takes characters 5 and 6 of the YYYYMM key as the month, e.g. "202304" -> 4 ->
                ' full-width "４月".
                XlsReport.Cell("**処理" & colCounter.ToString & "月").Value = StrConv(Integer.Parse(colName.Substring(4, 2)).ToString(), VbStrConv.Wide) & "月"
            End If
        Next

        ' Callers compare this with ErrorNo.NoError to decide whether to abort.
        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Runs a crosstab that sums amounts per municipality and month for the 12-month window into
    ''' KOBETU_RS. Returns False only when opening the recordset throws.
    ''' </summary>
    Private Function CreateChousyoGokei(ByVal kensakuStartYearMonth As Integer, ByVal Jititai As ComboItem, ByVal strPivotIn As ArrayList) As Boolean

        Dim sWhere As New ArrayList
        ' The combo's "all" item carries -1, so any code of 0 or more adds a municipality filter.
        If Jititai.Data >= 0 Then
            sWhere.Add("    M_住民税納付先.自治体コード = " & Jititai.Data)
        End If

        Dim CJSK As New ClassJuminzeiSyukeiKobetu(ClassApplication.SyoriYear)

        Dim Sql As New System.Text.StringBuilder
        ' A TRANSFORM ... PIVOT crosstab: each distinct 処理年月 becomes a column holding SUM(金額), so
        ' Fields("202304") reads that month's sum.
        Sql.AppendLine(" TRANSFORM")
        Sql.AppendLine("  SUM(T.金額) AS 金額")
        Sql.AppendLine(" SELECT")
        Sql.AppendLine("  T.自治体コード,")
        Sql.AppendLine("  T.市区町村名")
        Sql.AppendLine(" FROM")
        Sql.AppendLine("  ( ")
        Sql.AppendLine("   SELECT")
        Sql.AppendLine("    LINK_所属マスター.所属ID,")
        Sql.AppendLine("    LINK_所属マスター.所属名,")
        Sql.AppendLine("    LINK_配属マスター.配属ID,")
        ' Employees with no municipality get the literal 'NULL' code, so they group together
        ' instead of under a null key.
        Sql.AppendLine("    IIF(IsNULL(M_住民税納付先.自治体コード),'NULL',M_住民税納付先.自治体コード) AS 自治体コード,")
        Sql.AppendLine("    M_住民税納付先.市区町村名,")
        Sql.AppendLine("    R_住民税_集計.職員ID,")
        Sql.AppendLine("    LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        Sql.AppendLine("    LINK_職員マスター.名字 + '　' + LINK_職員マスター.名前 As 氏名,")
        Sql.AppendLine("    R_住民税_集計.処理年月,")
        Sql.AppendLine("    R_住民税_集計.金額")
        Sql.AppendLine("   FROM")
        Sql.AppendLine("    (((((LINK_職員マスター")
        Sql.AppendLine("    LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        Sql.AppendLine("    LEFT JOIN LINK_所属マスター ON LINK_所属マスター.所属名 = LINK_職員マスター.所属名)")
        Sql.AppendLine("    LEFT JOIN LINK_配属マスター ON LINK_配属マスター.配属名 = LINK_職員マスター.配属名)")
        Sql.AppendLine("    LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        Sql.AppendLine("    LEFT JOIN M_住民税納付先 ON M_職員.自治体コード = M_住民税納付先.自治体コード)")
        ' The inner query starts from the employee link table and joins outward, so employees
        ' without a municipality still reach the WHERE clause.
        Sql.AppendLine("    LEFT JOIN R_住民税_集計 ON LINK_職員マスター.職員ID = R_住民税_集計.職員ID")
        Sql.AppendLine("   WHERE")
        ' Both bounds are inclusive. The upper bound is the start month plus one year (202304 ->
        ' 202404), while the pivot list stops at the month before it.
        Sql.AppendLine("    (R_住民税_集計.処理年月 >= " & kensakuStartYearMonth.ToString & " AND R_住民税_集計.処理年月 <= " & GetKensakuEndYearMonth(kensakuStartYearMonth).ToString & ")")
        If sWhere.Count > 0 Then
            For counter As Integer = 0 To sWhere.Count - 1
                Sql.AppendLine("    AND " & sWhere(counter))
            Next
        End If
        Sql.AppendLine("  ) AS T")
        Sql.AppendLine(" GROUP BY")
        Sql.AppendLine("  T.自治体コード,")
        Sql.AppendLine("  T.市区町村名")
        Sql.AppendLine(" ORDER BY")
        Sql.AppendLine("  T.自治体コード")
        ' The IN list fixes the pivot columns to exactly the keys in strPivotIn, in that order.
        ' Months with no rows still appear as null columns, so every key can be read by name.
        Sql.AppendLine(" PIVOT")
        Sql.AppendLine("  T.処理年月")
        If strPivotIn.Count > 0 Then
            Sql.AppendLine(" IN ")
            For counter As Integer = 0 To strPivotIn.Count - 1
                Dim colName As String = strPivotIn(counter).ToString
                If counter = 0 Then
                    Sql.AppendLine("(" & colName)
                ElseIf counter = strPivotIn.Count - 1 Then
                    Sql.AppendLine("," & colName & ")")
                ElseIf counter > 0 Then
                    Sql.AppendLine("," & colName)
                End If
            Next
        End If

        Try
            ' Closes the previous result before the field is replaced, since print and export
            ' leave it open at EOF.
            If KOBETU_RS IsNot Nothing AndAlso KOBETU_RS.State <> ADODB.ObjectStateEnum.adStateClosed Then KOBETU_RS.Close()
            KOBETU_RS = New ADODB.Recordset
            ' Keyset cursor, so the recordset can be moved backwards and give a record count.
            KOBETU_RS.Open(Sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If KOBETU_RS.EOF = False Then
                ' Moving to the last record then back to the first fills RecordCount and leaves
                ' the cursor at the start for the print or export loop.
                KOBETU_RS.MoveLast()
                KOBETU_RS.MoveFirst()
                CountRsSyukeiKobetu = KOBETU_RS.RecordCount
            End If
            ' Returns True even for an empty result; callers detect that through EOF or the
            ' recordset itself.
            Return True
        Catch ex As Exception
            ' Any query failure is reported here and turned into False, so the caller skips
            ' printing or exporting.
            MessageBox.Show("R_住民税_集計データの作成エラーです。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Adds one value to a running total slot. DBNull counts as zero; other values go through CDec,
    ''' so the slot must receive numbers or DBNull.
    ''' </summary>
    Private Sub SetGokeiArry(ByVal idxCell As Integer, ByVal rwKei As Decimal(), ByVal KobetuRsValue As Object)
        If Not rwKei Is Nothing Then
            ' Indexes outside the array, such as a 14th pivot entry, are ignored.
            If idxCell < rwKei.Length Then
                rwKei(idxCell) += If(IsDBNull(KobetuRsValue), Decimal.Zero, CDec(KobetuRsValue))
            End If
        End If
    End Sub

    ' 計算をリセット
    Private Sub IniRwKeiArry(ByVal rwKei As Decimal())
        ' Zeroes every slot so the next group or page starts its totals from zero.
        If Not rwKei Is Nothing Then
            For counterCol As Integer = 0 To rwKei.Length - 1
                rwKei(counterCol) = 0
            Next
        End If
    End Sub

#End Region

#Region "★帳票：源泉徴収票（左上ヘッダー）"

    ''' <summary>
    ''' Copies the six header texts into the named columns of row and appends it to dtTbl; the table
    ''' must already contain those columns.
    ''' </summary>
    Private Sub PrintHeadGensenGokei(ByVal row As DataRow, ByVal dtTbl As DataTable, ByVal docTitle As String, ByVal koumokumei As String, ByVal hdShikyuTuki As String, ByVal hdNinzu As String, ByVal hdShihariKingaku As String, ByVal hdGensenChoshugaku As String)
        row("タイトル") = docTitle
        row("項目名") = koumokumei
        row("支給月") = hdShikyuTuki
        row("人数") = hdNinzu
        row("支払金額") = hdShihariKingaku
        row("源泉徴収額") = hdGensenChoshugaku

        dtTbl.Rows.Add(row)
    End Sub

#End Region

#Region "★帳票：住民税支払表（個別）"

    ' 次ページへの移動と次ページのレイアウト設定
    Function NextPageSyokuin(ByVal PageCount As Integer, ByVal strPivotIn As ArrayList, ByVal bumon As String) As ErrorNo

        ' Same as NextPageSyukei but uses the per-employee sheet and also writes the department
        ' name into the page header.
        XlsReport.Page.Start("住民税支払表集計（個別）", "1")
        ' タイトルセル
        XlsReport.Cell("**タイトル").Value = PREFIX_MARGIN_SPACE & _viewerControl.DocumentTitle
        ' 所属
        XlsReport.Cell("**所属").Value = bumon
        ' 印刷日付
        XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)
        ' ページ数
        XlsReport.Cell("**ページ").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString()

        Dim colCounter As Integer = 0
        For Each colName As String In strPivotIn
            If colName <> "計" Then
                colCounter += 1
                XlsReport.Cell("**処理" & colCounter.ToString & "月").Value = StrConv(Integer.Parse(colName.Substring(4, 2)).ToString(), VbStrConv.Wide) & "月"
            End If
        Next

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Department-level variant: filters by department ID and municipality, and groups by
    ''' department, assignment, municipality, kana reading and employee. This gives one row per
    ''' employee with 12 monthly sums.
    ''' </summary>
    Private Function CreateChousyoGokei(ByVal kensakuStartYearMonth As Integer, ByVal Jititai As ComboItem, ByVal Syozoku As ComboItem, ByVal strPivotIn As ArrayList) As Boolean

        Dim sWhere As New ArrayList
        ' -1 is the "all departments" combo item, so only a real ID adds this filter.
        If Syozoku.Data >= 0 Then
            sWhere.Add("    LINK_所属マスター.所属ID = " & Syozoku.Data)
        End If

        If Jititai.Data >= 0 Then
            sWhere.Add("    M_住民税納付先.自治体コード = " & Jititai.Data)
        End If

        Dim CJSK As New ClassJuminzeiSyukeiKobetu(ClassApplication.SyoriYear)

        Dim Sql As New System.Text.StringBuilder
        Sql.AppendLine(" TRANSFORM")
        Sql.AppendLine("  SUM(T.金額) AS 金額")
        Sql.AppendLine(" SELECT")
        ' These columns appear in both SELECT and GROUP BY, as a crosstab requires.
        Sql.AppendLine("  T.所属ID,")
        Sql.AppendLine("  T.所属名,")
        Sql.AppendLine("  T.配属ID,")
        Sql.AppendLine("  T.自治体コード,")
        Sql.AppendLine("  T.市区町村名,")
        Sql.AppendLine("  T.ﾌﾘｶﾞﾅ,")
        Sql.AppendLine("  T.職員ID,")
        Sql.AppendLine("  T.氏名")
        Sql.AppendLine(" FROM")
        Sql.AppendLine("  ( ")
        Sql.AppendLine("   SELECT")
        Sql.AppendLine("    LINK_所属マスター.所属ID,")
        Sql.AppendLine("    LINK_所属マスター.所属名,")
        Sql.AppendLine("    LINK_配属マスター.配属ID,")
        Sql.AppendLine("    IIF(IsNULL(M_住民税納付先.自治体コード),'NULL',M_住民税納付先.自治体コード) AS 自治体コード,")
        Sql.AppendLine("    M_住民税納付先.市区町村名,")
        Sql.AppendLine("    R_住民税_集計.職員ID,")
        Sql.AppendLine("    LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        Sql.AppendLine("    LINK_職員マスター.名字 + '　' + LINK_職員マスター.名前 As 氏名,")
        Sql.AppendLine("    R_住民税_集計.処理年月,")
        Sql.AppendLine("    R_住民税_集計.金額")
        Sql.AppendLine("   FROM")
        Sql.AppendLine("    (((((LINK_職員マスター")
        Sql.AppendLine("    LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        Sql.AppendLine("    LEFT JOIN LINK_所属マスター ON LINK_所属マスター.所属名 = LINK_職員マスター.所属名)")
        Sql.AppendLine("    LEFT JOIN LINK_配属マスター ON LINK_配属マスター.配属名 = LINK_職員マスター.配属名)")
        Sql.AppendLine("    LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        Sql.AppendLine("    LEFT JOIN M_住民税納付先 ON M_職員.自治体コード = M_住民税納付先.自治体コード)")
        Sql.AppendLine("    LEFT JOIN R_住民税_集計 ON LINK_職員マスター.職員ID = R_住民税_集計.職員ID")
        Sql.AppendLine("   WHERE")
        Sql.AppendLine("    (R_住民税_集計.処理年月 >= " & kensakuStartYearMonth.ToString & " AND R_住民税_集計.処理年月 <= " & GetKensakuEndYearMonth(kensakuStartYearMonth).ToString & ")")
        If sWhere.Count > 0 Then
            For counter As Integer = 0 To sWhere.Count - 1
                Sql.AppendLine("    AND " & sWhere(counter))
            Next
        End If
        Sql.AppendLine("  ) AS T")
        Sql.AppendLine(" GROUP BY")
        Sql.AppendLine("  T.所属ID,")
        Sql.AppendLine("  T.所属名,")
        Sql.AppendLine("  T.配属ID,")
        Sql.AppendLine("  T.自治体コード,")
        Sql.AppendLine("  T.市区町村名,")
        Sql.AppendLine("  T.ﾌﾘｶﾞﾅ,")
        Sql.AppendLine("  T.職員ID,")
        Sql.AppendLine("  T.氏名")
        ' Ordering by department ID first keeps each department's employees together. The
        ' department breaks in XLSPrintSyokuin and XmlExportSyokuin rely on that.
        Sql.AppendLine(" ORDER BY")
        Sql.AppendLine("  T.所属ID,")
        Sql.AppendLine("  T.配属ID,")
        Sql.AppendLine("  T.自治体コード,")
        Sql.AppendLine("  T.ﾌﾘｶﾞﾅ")
        Sql.AppendLine(" PIVOT")
        Sql.AppendLine("  T.処理年月")
        If strPivotIn.Count > 0 Then
            Sql.AppendLine(" IN ")
            For counter As Integer = 0 To strPivotIn.Count - 1
                Dim colName As String = strPivotIn(counter).ToString
                If counter = 0 Then
                    Sql.AppendLine("(" & colName)
                ElseIf counter = strPivotIn.Count - 1 Then
                    Sql.AppendLine("," & colName & ")")
                ElseIf counter > 0 Then
                    Sql.AppendLine("," & colName)
                End If
            Next
        End If

        Try
            If KOBETU_RS IsNot Nothing AndAlso KOBETU_RS.State <> ADODB.ObjectStateEnum.adStateClosed Then KOBETU_RS.Close()
            KOBETU_RS = New ADODB.Recordset
            KOBETU_RS.Open(Sql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
            If KOBETU_RS.EOF = False Then
                KOBETU_RS.MoveLast()
                KOBETU_RS.MoveFirst()
                CountRsSyukeiKobetu = KOBETU_RS.RecordCount
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show("R_住民税_集計データの作成エラーです。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

#End Region
#End Region
#End Region

    ''' <summary>
    ''' CSV export uses the same query as printing, then writes the rows to the temp XML and
    ''' converts that file to the path chosen in the save dialog.
    ''' </summary>
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click

        If RadioButtonSyokuin.Checked Then  ' 職員
            Cursor = Cursors.WaitCursor
            Try
                Me.SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
                Me.SaveFileDialog1.FileName = Me.Text
                ' Nothing is queried or written if the dialog is cancelled.
                If Me.SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    _csvPath = Me.SaveFileDialog1.FileName
                    Dim sYearMonth As Integer = CType(ComboBoxYearMonth.SelectedItem, ComboItem).Data
                    Dim Jititai As ComboItem = CType(ComboBoxJititai.SelectedItem, ComboItem)
                    Dim Syozoku As ComboItem = CType(ComboBoxSyozoku.SelectedItem, ComboItem)

                    Dim strPivotIn As New ArrayList
                    Call SetStartYMToEndYM(sYearMonth, GetKensakuEndYearMonth(sYearMonth), strPivotIn)
                    If CreateChousyoGokei(sYearMonth, Jititai, Syozoku, strPivotIn) Then
                        ' The XML must be written before CsvExport, which reads that file from the
                        ' temp folder.
                        Call XmlExportSyokuin(sYearMonth, strPivotIn)
                        Call CsvExport()
                    End If
                End If
            Finally
                Cursor = Cursors.Default
            End Try
        ElseIf RadioButtonSyukei.Checked Then   ' 自治体毎計
            ' Unlike the per-employee branch, this branch changes no cursor.
            Me.SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
            Me.SaveFileDialog1.FileName = Me.Text
            If Me.SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _csvPath = Me.SaveFileDialog1.FileName
                Dim sYearMonth As Integer = CType(ComboBoxYearMonth.SelectedItem, ComboItem).Data
                Dim Jititai As ComboItem = CType(ComboBoxJititai.SelectedItem, ComboItem)

                Dim strPivotIn As New ArrayList
                Call SetStartYMToEndYM(sYearMonth, GetKensakuEndYearMonth(sYearMonth), strPivotIn)
                If CreateChousyoGokei(sYearMonth, Jititai, strPivotIn) Then
                    Call XmlExportSyukei(sYearMonth, strPivotIn)
                    Call CsvExport()
                End If
            End If
        Else
            MessageBox.Show(Me, "印刷の種類を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Fills a DataTable with one heading row, one row per municipality and one grand total row,
    ''' then writes it as XML to the temp folder.
    ''' </summary>
    Private Sub XmlExportSyukei(ByVal selectYearMonth As Integer, ByVal strPivotIn As ArrayList)

        Dim PageCount As Integer = 0
        Dim row As DataRow = Nothing
        Dim rowGokei As DataRow = Nothing

        ' データセット
        Dim dtSet As DataSet = Nothing
        ' データテーブル
        Dim dtTbl As DataTable = Nothing
        ' データセットの作成
        dtSet = Me.IniDataSet(strPivotIn)
        ' データセットからテーブルを取得
        dtTbl = dtSet.Tables("PersonalData")

        ' IniDataSet has already run with the 12 month keys, giving columns 住民税納付額1 to 12 plus 計,
        ' before 計 is appended to the list below.
        Dim DOC_TITLE As String = GetTitleSyukei(selectYearMonth)
        Dim rwKei As Decimal() = New Decimal(ColType.Kei) {}
        ' True until the first record, so the heading row is added once and only when there is
        ' data.
        Dim idxLine As Boolean = True

        ' もしレコードがない場合はメッセージを表示
        If Not KOBETU_RS Is Nothing Then

            ' An empty recordset still reaches the XML write below, producing a file with no rows.
            strPivotIn.Add("計")
            Dim colIdx As Integer
            Dim rwKeiSum As Decimal

            While KOBETU_RS.EOF = False
                ' The heading row comes first in the table, before any data row.
                If idxLine Then
                    idxLine = False
                    rowGokei = Me.IniHeadInfoSyukei(dtTbl, DOC_TITLE, strPivotIn)
                    dtTbl.Rows.Add(rowGokei)
                End If
                row = dtTbl.NewRow()
                row("タイトル") = DOC_TITLE
                ' Null names become an empty string, since the columns are typed String.
                row("自治体名") = IIf(IsDBNull(KOBETU_RS.Fields("市区町村名").Value()), "", KOBETU_RS.Fields("市区町村名").Value().ToString())
                colIdx = 0
                rwKeiSum = 0
                For Each colName As String In strPivotIn
                    colIdx += 1
                    If colIdx = ColType.Kei Then
                        row("計") = rwKeiSum
                        Call SetGokeiArry(colIdx, rwKei, rwKeiSum)
                    Else
                        ' Amounts are stored as text; null months become an empty string and add
                        ' nothing to the totals.
                        row("住民税納付額" & colIdx.ToString) = IIf(IsDBNull(KOBETU_RS.Fields(colName).Value()), "", KOBETU_RS.Fields(colName).Value().ToString())

                        rwKeiSum += If(IsNumeric(KOBETU_RS.Fields(colName).Value), CDec(KOBETU_RS.Fields(colName).Value), Decimal.Zero)
                        Call SetGokeiArry(colIdx, rwKei, KOBETU_RS.Fields(colName).Value)
                    End If
                Next
                dtTbl.Rows.Add(row)
                ' Counts data rows; the grand total row is only added when at least one was
                ' written.
                PageCount += 1
                KOBETU_RS.MoveNext()
            End While
            If PageCount > 0 Then
                rowGokei = SetGokeiRowSyukei(dtTbl, rwKei, DOC_TITLE)
                dtTbl.Rows.Add(rowGokei)
            End If

            ' The XML goes to a subfolder of the user temp folder named after the assembly,
            ' created if missing. CsvExport reads the same path.
            Dim dirCSVExportTempPath As String = System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName
            If System.IO.Directory.Exists(dirCSVExportTempPath) = False Then
                System.IO.Directory.CreateDirectory(dirCSVExportTempPath)
            End If
            ' Overwrites the previous export file with the same name.
            dtSet.WriteXml(dirCSVExportTempPath & "\" & EXPORT_XML)
        Else
            MessageBox.Show(Me, "住民税集計データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ' 計一行分作成
    Private Function SetGokeiRowSyukei(ByVal dtTbl As DataTable, ByVal rwKei As Decimal(), ByVal DOC_TITLE As String) As DataRow
        ' Builds the grand total DataRow from rwKei. The empty Zer branch skips slot 0, because
        ' the table has no 住民税納付額0 column and assigning one would throw.
        Dim row As DataRow = dtTbl.NewRow()

        row("タイトル") = DOC_TITLE
        row("自治体名") = "住民税合計"

        Dim colIdx As Integer = 0
        For Each cellValue As Decimal In rwKei
            If colIdx = ColType.Kei Then
                row("計") = cellValue
            ElseIf colIdx = ColType.Zer Then
            Else
                row("住民税納付額" & colIdx.ToString) = cellValue
            End If
            colIdx += 1
        Next

        Return row
    End Function
    ' ヘッダ一行分作成
    Private Function IniHeadInfoSyukei(ByVal dtTbl As DataTable, ByVal DOC_TITLE As String, ByVal strPivotIn As ArrayList) As DataRow
        ' Heading row: municipality label, then the month number of each key in full width, and 計
        ' for the 13th entry.
        Dim row As DataRow = dtTbl.NewRow()

        row("タイトル") = DOC_TITLE
        row("自治体名") = "自治体"

        Dim colNameHd As String = "住民税納付額"
        Dim colIdx As Integer = 0

        For Each colName As String In strPivotIn
            colIdx += 1
            ' Relies on 計 being appended to strPivotIn before this call, making it the 13th entry.
            If colIdx = ColType.Kei Then
                row("計") = "計"
            Else
                ' "202304".Substring(4, 2) = "04" -> 4 -> "４月".
                Dim intMonth As Integer = Integer.Parse(colName.Substring(4, 2))
                row(colNameHd & colIdx.ToString) = StrConv(intMonth.ToString(), VbStrConv.Wide) & "月"
            End If
        Next

        Return row
    End Function
    ' データセットの作成
    Private Function IniDataSet(ByVal strPivotIn As ArrayList) As DataSet
        ' Column names here must match those used by the row builders and the XSLT. Every column
        ' is String, so amounts are written as text.
        Dim dtSet As New DataSet("JuminzeiSyukeiKobetu")

        Dim dtTbl As DataTable = dtSet.Tables.Add("PersonalData")
        dtTbl.Columns.Add("タイトル", GetType(String))
        dtTbl.Columns.Add("部門名", GetType(String))
        dtTbl.Columns.Add("自治体名", GetType(String))
        dtTbl.Columns.Add("氏名", GetType(String))

        Dim colNameHd As String = "住民税納付額"
        Dim colIdx As Integer = 0
        ' One column per entry in strPivotIn. Called before 計 is appended, so 12 month keys give
        ' 住民税納付額1 to 12.
        For Each colName As String In strPivotIn
            colIdx += 1
            dtTbl.Columns.Add(colNameHd & colIdx.ToString, GetType(String))
        Next
        ' The total column is added by name, not as a 13th amount column.
        dtTbl.Columns.Add("計", GetType(String))
        Return dtSet
    End Function
    ' ＣＳＶ出力
    Private Sub CsvExport()
        ' Applies the XSLT to the temp XML and writes the result to _csvPath in Shift-JIS. Each
        ' XmlExport routine must have written the XML first.
        Dim CSV_XMLTEMPLATE_TmplXslt As String = TEMPLATE_XSLT
        Dim CSV_XMLTEMPLATE_XmlData As String = EXPORT_XML

        Dim xslt As New Xml.Xsl.XslCompiledTransform
        xslt.Load(My.Application.Info.DirectoryPath & "\\P_XLT\\" & CSV_XMLTEMPLATE_TmplXslt)
        Dim xdd As New Xml.XmlDocument
        xdd.Load(System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName & "\" & CSV_XMLTEMPLATE_XmlData)
        ' Closing the writer after the transform flushes it and releases the output file.
        Dim writer As New Xml.XmlTextWriter(_csvPath, System.Text.Encoding.GetEncoding("shift-jis"))
        xslt.Transform(xdd.CreateNavigator(), Nothing, writer)
        writer.Close()
    End Sub

#Region "個別"

    ' 所属の合計印刷
    Private Sub SetDispGokeiRowSyokuin(ByVal y As Integer, ByVal STARTLINE As Integer, ByVal rwKei As Decimal())
        ' Per-department variant of SetDispGokeiRowSyukei over columns A to BJ.
        Call SetGokeiRowSyokuin(y, rwKei)
        Call IniRwKeiArry(rwKei)
        Call BumonSheetFormatHasNxtPageSyokuin(y + 1, STARTLINE)
        ' Thin bottom across the total row, e.g. y = 10 gives A13:BJ14.
        Call Me.WriteLineBottomThinSyokuin(0, y + STARTLINE, "A", "BJ")
        ' Clears the left border in column F on the total row only, e.g. y = 10 gives F14:F14.
        Call Me.WriteLineLeftNoneSyokuin(0, y + STARTLINE, "F")
    End Sub

    ' 罫線設定(下太線)
    Private Sub BumonSheetFormatHasNxtPageSyokuin(ByVal y As Integer, ByVal StartLine As Integer)

        ' Frame for y rows under StartLine: outer borders at A and BK, an inner vertical line at
        ' K, and a right border at BJ.
        Call Me.WriteLineBottomSyokuin(y, StartLine - 1, "A", "BJ")
        Call Me.WriteLineLeftSyokuin(y, StartLine, "A", "BK")
        Call Me.WriteLineLeftThinSyokuin(y, StartLine, "A")
        Call Me.WriteLineLeftThinSyokuin(y, StartLine, "K")

        Call Me.WriteLineRightThinSyokuin(y, StartLine, "BJ")

        Call Me.WriteLineBottomThinSyokuin(y + StartLine, "A", "BJ")
    End Sub

    ' 罫線設定(ヘッダートップ)
    Private Sub HeaderWriteLineTopThinSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        Cells = StartColLine & (StartLine + 1) & ":" & EndColLine & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineTop(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線)
    Private Sub WriteLineBottomThinSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        Cells = StartColLine & (StartLine) & ":" & EndColLine & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineBottom(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub
    ' 罫線設定(下薄線)
    Private Sub WriteLineBottomThinSyokuin(ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        Cells = StartColLine & (StartLine) & ":" & EndColLine & (StartLine)
        XlsReport.Cell(Cells).Attr.LineBottom(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub
    ' 罫線設定(下太線)
    Private Sub WriteLineBottomSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        Cells = StartColLine & (StartLine + 1) & ":" & EndColLine & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineBottom(CType(117440512, BorderStyle), CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(左罫線)
    Private Sub WriteLineLeftSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim Cells As String = ""
        Cells = StartColLine & (StartLine + 1) & ":" & EndColLine & (Line + StartLine)
        XlsReport.Cell(Cells).Attr.LineLeft(CType(117440512, BorderStyle), CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線 / 但し左・右罫線無し)
    Private Sub WriteLineLeftThinSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim Cells As String = ""
        Cells = Cl & (StartLine + 1) & ":" & Cl & (Line + StartLine)
        XlsReport.Cell(Cells).Attr.LineLeft(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub

    ' 罫線設定(下薄線 / 但し左・右罫線無し)
    Private Sub WriteLineLeftNoneSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim Cells As String = ""
        Cells = Cl & (StartLine + 1) & ":" & Cl & (Line + StartLine + 1)
        XlsReport.Cell(Cells).Attr.LineLeft(BorderStyle.None, CType(1879048200, xlColor))
    End Sub
    ' 罫線設定(下薄線 / 但し左・右罫線無し)
    Private Sub WriteLineRightThinSyokuin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim Cells As String = ""
        Cells = Cl & (StartLine + 1) & ":" & Cl & (Line + StartLine)
        XlsReport.Cell(Cells).Attr.LineRight(BorderStyle.Thin, CType(1879048200, xlColor))
    End Sub

    ' 計出力
    Private Sub SetGokeiRowSyokuin(ByVal y As Integer, ByVal rwKei As Decimal())
        ' Writes the department total label into the name column, then all 14 slots as
        ' SetGokeiRowSyukei does.
        XlsReport.Cell("**氏名", 0, y).Value = "所 属 合 計"
        XlsReport.Cell("**氏名", 0, y).Attr.HorizontalAlignment = CType(22, HorizontalAlignment)
        Dim colIdx As Integer = 0
        If Not rwKei Is Nothing Then
            For Each cellValue As Decimal In rwKei
                If colIdx = ColType.Kei Then
                    XlsReport.Cell("**計", 0, y).Value = cellValue
                Else
                    XlsReport.Cell("**住民税納付額" & colIdx.ToString, 0, y).Value = cellValue
                End If
                colIdx += 1
            Next
        End If
    End Sub

    ''' <summary>
    ''' Per-employee export. Adds one heading row, each employee row, and a department total row
    ''' whenever the department name changes, plus a final total. Writes the table as XML to the
    ''' temp folder.
    ''' </summary>
    Private Sub XmlExportSyokuin(ByVal selectYearMonth As Integer, ByVal strPivotIn As ArrayList)

        Dim PageCount As Integer = 0
        Dim row As DataRow = Nothing
        Dim rowGokei As DataRow = Nothing

        ' データセット
        Dim dtSet As DataSet = Nothing
        ' データテーブル
        Dim dtTbl As DataTable = Nothing
        ' データセットの作成
        dtSet = Me.IniDataSet(strPivotIn)
        ' データセットからテーブルを取得
        dtTbl = dtSet.Tables("PersonalData")

        Dim DOC_TITLE As String = GetTitleSyokuin(selectYearMonth)
        Dim rwKei As Decimal() = New Decimal(ColType.Kei) {}
        Dim idxLine As Boolean = True
        Dim lastBumon As String = ""
        Dim colIdx As Integer = 0
        Dim rwKeiSum As Decimal = 0

        ' もしレコードがない場合はメッセージを表示
        If Not KOBETU_RS Is Nothing Then

            strPivotIn.Add("計")

            While KOBETU_RS.EOF = False
                ' A change of department name closes the previous department with its total row
                ' and resets the running totals. DBNull names compare as an empty string.
                If lastBumon <> If(IsDBNull(KOBETU_RS.Fields("所属名").Value()), "", CStr(KOBETU_RS.Fields("所属名").Value())) Then
                    If Not idxLine Then
                        ' Here PageCount counts rows since the last department total, so the final
                        ' total below covers only the last department.
                        PageCount = 0
                        rowGokei = SetGokeiRowSyokuin(dtTbl, rwKei, DOC_TITLE, lastBumon)
                        dtTbl.Rows.Add(rowGokei)
                        Call IniRwKeiArry(rwKei)
                    End If
                End If
                ' The single heading row carries the first department's name only.
                If idxLine Then
                    idxLine = False
                    ' Must run after 計 is appended, so the 13th entry becomes the 計 heading.
                    row = Me.IniHeadInfo(dtTbl, DOC_TITLE, KOBETU_RS.Fields("所属名").Value(), strPivotIn)
                    dtTbl.Rows.Add(row)
                End If
                row = dtTbl.NewRow()
                row("タイトル") = DOC_TITLE
                row("部門名") = KOBETU_RS.Fields("所属名").Value()
                row("自治体名") = IIf(IsDBNull(KOBETU_RS.Fields("市区町村名").Value()), "", KOBETU_RS.Fields("市区町村名").Value().ToString())
                row("氏名") = KOBETU_RS.Fields("氏名").Value()
                colIdx = 0
                rwKeiSum = 0
                For Each colName As String In strPivotIn
                    colIdx += 1
                    If colIdx = ColType.Kei Then
                        row("計") = rwKeiSum
                        Call SetGokeiArry(colIdx, rwKei, rwKeiSum)
                    Else
                        row("住民税納付額" & colIdx.ToString) = IIf(IsDBNull(KOBETU_RS.Fields(colName).Value()), "", KOBETU_RS.Fields(colName).Value().ToString())

                        rwKeiSum += If(IsNumeric(KOBETU_RS.Fields(colName).Value), CDec(KOBETU_RS.Fields(colName).Value), Decimal.Zero)
                        Call SetGokeiArry(colIdx, rwKei, KOBETU_RS.Fields(colName).Value)
                    End If
                Next
                ' Remembered after the row is filled, so the next record's comparison sees this
                ' department.
                lastBumon = If(IsDBNull(KOBETU_RS.Fields("所属名").Value()), "", CStr(KOBETU_RS.Fields("所属名").Value()))
                dtTbl.Rows.Add(row)
                PageCount += 1
                KOBETU_RS.MoveNext()
            End While
            ' Closes the last department with its own total row, provided it had at least one
            ' employee.
            If PageCount > 0 Then
                rowGokei = SetGokeiRowSyokuin(dtTbl, rwKei, DOC_TITLE, lastBumon)
                dtTbl.Rows.Add(rowGokei)
            End If

            Dim dirCSVExportTempPath As String = System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName
            If System.IO.Directory.Exists(dirCSVExportTempPath) = False Then
                System.IO.Directory.CreateDirectory(dirCSVExportTempPath)
            End If
            dtSet.WriteXml(dirCSVExportTempPath & "\" & EXPORT_XML)
        Else
            MessageBox.Show(Me, "住民税集計データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub
    ''' <summary>
    ''' Department total row: department name, blank municipality, a fixed label, and the rwKei
    ''' slots. Slot 0 is skipped because no 住民税納付額0 column exists.
    ''' </summary>
    Private Function SetGokeiRowSyokuin(ByVal dtTbl As DataTable, ByVal rwKei As Decimal(), ByVal DOC_TITLE As String, ByVal Syozoku As Object) As DataRow
        ' 計一行分作成
        Dim row As DataRow = dtTbl.NewRow()

        row("タイトル") = DOC_TITLE
        row("部門名") = Syozoku
        row("自治体名") = ""
        row("氏名") = "所属合計"
        Dim colIdx As Integer = 0
        For Each cellValue As Decimal In rwKei
            If colIdx = ColType.Kei Then
                row("計") = cellValue
            ElseIf colIdx = ColType.Zer Then
            Else
                row("住民税納付額" & colIdx.ToString) = cellValue
            End If
            colIdx += 1
        Next

        Return row
    End Function
    ''' <summary>
    ''' Heading row for the per-employee table, with the first department's name in 部門名.
    ''' </summary>
    Private Function IniHeadInfo(ByVal dtTbl As DataTable, ByVal DOC_TITLE As String, ByVal bumonMei As Object, ByVal strPivotIn As ArrayList) As DataRow
        ' ヘッダを作成
        Dim row As DataRow = dtTbl.NewRow()

        row("タイトル") = DOC_TITLE
        row("部門名") = bumonMei
        row("自治体名") = "自治体"
        row("氏名") = "氏名"

        Dim colNameHd As String = "住民税納付額"
        Dim colIdx As Integer = 0

        ' Same month-heading conversion as IniHeadInfoSyukei; 計 must already be the 13th entry.
        For Each colName As String In strPivotIn
            colIdx += 1
            If colIdx = ColType.Kei Then
                row("計") = "計"
            Else
                Dim intMonth As Integer = Integer.Parse(colName.Substring(4, 2))
                row(colNameHd & colIdx.ToString) = StrConv(intMonth.ToString(), VbStrConv.Wide) & "月"
            End If
        Next

        Return row

    End Function

#End Region

#Region "便利関数"

    ' 開始年月の候補（前年1月から処理年月の前月まで）
    Private Function SetStartYMToEndYM(ByVal KaishiSyoriYearMonth As Integer) As Stack
        ' Lists candidate start months from January of the previous year up to the month before
        ' the given one. For 202405 that is 202301 through 202404, 16 entries. Pushing onto a
        ' Stack makes enumeration return the latest month first.
        SetStartYMToEndYM = New Stack
        Dim tuki As Date = Date.Parse(KaishiSyoriYearMonth.ToString.Substring(0, 4) & "/" & KaishiSyoriYearMonth.ToString.Substring(4, 2) & "/1")
        ' Starts from January 1 of the year before tuki's year.
        Dim kensakuDataTani As Date = Date.Parse(tuki.AddYears(-1).Year.ToString & "/1/1")

        ' The loop stops before tuki, so the given month itself is never offered.
        While kensakuDataTani < tuki
            SetStartYMToEndYM.Push(((kensakuDataTani.Year * 100) + kensakuDataTani.Month).ToString)
            kensakuDataTani = kensakuDataTani.AddMonths(1)
        End While

    End Function
    ' 開始年月から終了年月の前月までの年月
    Private Sub SetStartYMToEndYM(ByVal KaishiSyoriYearMonth As Integer, ByVal SyuryoSyoriYearMonth As Integer, ByVal strPivotIn As ArrayList)
        ' Appends YYYYMM keys from the start month up to the month before the end month. For one
        ' year apart this is always 12 keys.
        Dim tuki As Date = Date.Parse(KaishiSyoriYearMonth.ToString.Substring(0, 4) & "/" & KaishiSyoriYearMonth.ToString.Substring(4, 2) & "/1")
        Dim syuryo As Date = Date.Parse(SyuryoSyoriYearMonth.ToString.Substring(0, 4) & "/" & SyuryoSyoriYearMonth.ToString.Substring(4, 2) & "/1")

        ' The end month is excluded, so 202304 to 202404 yields 202304 through 202403.
        While tuki < syuryo
            strPivotIn.Add(((tuki.Year * 100) + tuki.Month).ToString)
            tuki = tuki.AddMonths(1)
        End While
    End Sub
    ' 開始年月の1年後
    Private Function GetKensakuEndYearMonth(ByVal KaishiSyoriYearMonth As Integer) As Integer
        ' Adds one calendar year, e.g. 202304 -> 202404. Used as the inclusive upper bound in the
        ' queries and the exclusive end for the pivot keys.
        Dim tuki As Date = Date.Parse(KaishiSyoriYearMonth.ToString.Substring(0, 4) & "/" & KaishiSyoriYearMonth.ToString.Substring(4, 2) & "/1")
        tuki = tuki.AddYears(1)
        Return ((tuki.Year * 100) + tuki.Month)
    End Function

#End Region

#Region "コンボボックスの設定"

    ' 処理年月
    Private Sub SetComboSyoriNendo()

        ' Fills the start-month combo from the application's processing year and month.
        Dim SyoriYearMonth As Integer = 0
        SetRedraw(Me.ComboBoxYearMonth.Handle, 0)
        Try
            Me.ComboBoxYearMonth.Items.Clear()
            ' Combines year and month as YYYYMM, e.g. 2024 and 5 -> 202405.
            SyoriYearMonth = ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth

            ' Items arrive newest first from the Stack; each shows "YYYY年MM月" and carries the
            ' integer YYYYMM as Data.
            For Each strNen As String In SetStartYMToEndYM(SyoriYearMonth)
                Me.ComboBoxYearMonth.Items.Add(New ComboItem(strNen.Substring(0, 4) & "年" & strNen.Substring(4, 2) & "月", CType(strNen, Integer), ""))
            Next
        Finally
            SetRedraw(Me.ComboBoxYearMonth.Handle, 1)
            Me.ComboBoxYearMonth.Refresh()
        End Try
        ' Index 0 is the month just before the processing month.
        If Me.ComboBoxYearMonth.Items.Count > 0 Then
            Me.ComboBoxYearMonth.SelectedIndex = 0
        End If

    End Sub

    ' 所属
    Private Sub SetComboSyozoku()

        ' All項目を追加
        SetRedraw(Me.ComboBoxSyozoku.Handle, fFALSE)
        Try
            Me.ComboBoxSyozoku.Items.Clear()
            ' The first item carries -1, which the queries treat as "no department filter".
            Me.ComboBoxSyozoku.Items.Add(New ComboItem("すべての所属", -1, ""))

            ' DBの読込み
            Dim RS_SYOZOKU As ADODB.Recordset
            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  *")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  LINK_所属マスター")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  所属ID")

            RS_SYOZOKU = New ADODB.Recordset
            ' Forward-only, read-only: the recordset is read once from start to end.
            RS_SYOZOKU.Open(Sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                While Not RS_SYOZOKU.EOF
                    Me.ComboBoxSyozoku.Items.Add(New ComboItem(RS_SYOZOKU.Fields("所属名").Value.ToString(), RS_SYOZOKU.Fields("所属ID").Value, ""))

                    RS_SYOZOKU.MoveNext()
                End While
            Finally
                ' The recordset is closed in an inner Finally even if adding an item throws.
                RS_SYOZOKU.Close()
            End Try
        Finally
            SetRedraw(Me.ComboBoxSyozoku.Handle, fTRUE)
            Me.ComboBoxSyozoku.Refresh()

        End Try
        If Me.ComboBoxSyozoku.Items.Count > 0 Then
            ' ComboBox.MaxDropDownItems accepts only 1 to 100, hence the cap.
            Me.ComboBoxSyozoku.MaxDropDownItems = Math.Min(Me.ComboBoxSyozoku.Items.Count, 100)
            Me.ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    ' 自治体
    Private Sub SetComboJititai()

        ' All項目を追加
        SetRedraw(Me.ComboBoxJititai.Handle, fFALSE)
        Try
            Me.ComboBoxJititai.Items.Clear()
            ' The -1 item means "no municipality filter" to both query overloads.
            Me.ComboBoxJititai.Items.Add(New ComboItem("すべての自治体", -1, ""))

            ' DBの読込み
            Dim RS_JITITAI As ADODB.Recordset
            Dim Sql As New System.Text.StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  *")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  M_住民税納付先")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  自治体コード")

            RS_JITITAI = New ADODB.Recordset
            RS_JITITAI.Open(Sql.ToString(), ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                While Not RS_JITITAI.EOF
                    Me.ComboBoxJititai.Items.Add(New ComboItem(RS_JITITAI.Fields("市区町村名").Value.ToString(), RS_JITITAI.Fields("自治体コード").Value, ""))

                    RS_JITITAI.MoveNext()
                End While
            Finally
                RS_JITITAI.Close()
            End Try
        Finally
            SetRedraw(Me.ComboBoxJititai.Handle, fTRUE)
            Me.ComboBoxJititai.Refresh()

        End Try
        If Me.ComboBoxJititai.Items.Count > 0 Then
            Me.ComboBoxJititai.MaxDropDownItems = Math.Min(Me.ComboBoxJititai.Items.Count, 100)
            Me.ComboBoxJititai.SelectedIndex = 0
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Per-employee printing. Each department starts on a new page and ends with a department total
    ''' row. A full page continues the same department on a new page. Every page header names its
    ''' department.
    ''' </summary>
    Private Sub XLSPrintSyokuin(ByVal selectYearMonth As Integer, ByVal strPivotIn As ArrayList)

        Const Y_MAX As Integer = 36                                 ' Y_MAX = 1行目からの印刷行数（項目行数に今月・請求額小計行数)

        Dim y As Integer = Y_MAX
        Dim PageCount As Integer = 0
        ' Running department totals; SetDispGokeiRowSyokuin prints and zeroes them at each
        ' department change.
        Dim rwKei As Decimal() = New Decimal(ColType.Kei) {}

        Dim y_colStart As String = "A"
        Dim y_colEnd As String = "BJ"
        ' Last department printed. Null names become an empty string, matching DBNull.ToString().
        Dim bumonMei As String = ""
        Dim colIdx As Integer = 0
        Dim rwKeiSum As Decimal = 0

        ' もしレコードがない場合はメッセージを表示
        If KOBETU_RS.EOF = True Then
            MessageBox.Show(Me, "住民税集計表データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\住民税.XLT"
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized

            ' 必ずクリア
            _viewerControl.ViewerControl1.Clear()

            ' ビュアーコントロールにタイトルを設定
            _viewerControl.DocumentTitle = GetTitleSyokuin(selectYearMonth)

            XlsReport.Report.Start()
            XlsReport.Report.File()

            strPivotIn.Add("計")

            While KOBETU_RS.EOF = False
                ' When the page is full at a department change, the previous department continues
                ' on a new page that holds only its subtotal, as at the end of the report.
                If y > Y_MAX - 1 AndAlso PageCount > 0 AndAlso bumonMei <> KOBETU_RS.Fields("所属名").Value.ToString() Then
                    Call BumonSheetFormatHasNxtPageSyokuin(y, 3)
                    y = 0
                    PageCount += 1
                    XlsReport.Page.End()
                    ' Heads the continuation page with the previous department, whose total is
                    ' written next.
                    If NextPageSyokuin(PageCount, strPivotIn, bumonMei) <> ErrorNo.NoError Then
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
                ' A full page within the same department, or the very first record, opens a page
                ' headed by the current record's department.
                If y > Y_MAX - 1 Then
                    Call BumonSheetFormatHasNxtPageSyokuin(y, 3)
                    y = 0
                    PageCount += 1
                    XlsReport.Page.End()
                    If NextPageSyokuin(PageCount, strPivotIn, If(IsDBNull(KOBETU_RS.Fields("所属名").Value()), "", CStr(KOBETU_RS.Fields("所属名").Value))) <> ErrorNo.NoError Then
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Call Me.HeaderWriteLineTopThinSyokuin(0, y + 3, y_colStart, y_colEnd)
                ElseIf bumonMei <> KOBETU_RS.Fields("所属名").Value.ToString() Then  ' 部門単位に処理
                    Call SetDispGokeiRowSyokuin(y, 3, rwKei)

                    y = 0
                    PageCount += 1
                    XlsReport.Page.End()
                    If NextPageSyokuin(PageCount, strPivotIn, If(IsDBNull(KOBETU_RS.Fields("所属名").Value()), "", CStr(KOBETU_RS.Fields("所属名").Value))) <> ErrorNo.NoError Then
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                    Call Me.HeaderWriteLineTopThinSyokuin(0, y + 3, y_colStart, y_colEnd)
                End If
                ' Municipality and employee name for this row, followed by the 12 month amounts
                ' and their sum.
                XlsReport.Cell("**自治体名", 0, y).Value = KOBETU_RS.Fields("市区町村名").Value
                XlsReport.Cell("**氏名", 0, y).Value = KOBETU_RS.Fields("氏名").Value
                colIdx = 0
                rwKeiSum = 0
                For Each colName As String In strPivotIn
                    colIdx += 1
                    If colIdx = ColType.Kei Then
                        XlsReport.Cell("**計", 0, y).Value = rwKeiSum
                        Call SetGokeiArry(colIdx, rwKei, rwKeiSum)
                    Else
                        XlsReport.Cell("**住民税納付額" & colIdx.ToString, 0, y).Value = KOBETU_RS.Fields(colName).Value
                        rwKeiSum += If(IsNumeric(KOBETU_RS.Fields(colName).Value), CDec(KOBETU_RS.Fields(colName).Value), Decimal.Zero)
                        Call SetGokeiArry(colIdx, rwKei, KOBETU_RS.Fields(colName).Value)
                    End If
                Next

                ' Updated after the row is written, so the next record is compared against this
                ' department.
                bumonMei = If(IsDBNull(KOBETU_RS.Fields("所属名").Value()), "", CStr(KOBETU_RS.Fields("所属名").Value()))
                y += 1
                KOBETU_RS.MoveNext()
            End While


            ' If the last page filled exactly, the final department total moves to a new page
            ' headed by that department.
            If y > 0 Then
                If y > Y_MAX - 1 Then
                    Call BumonSheetFormatHasNxtPageSyokuin(y, 3)
                    y = 0
                    PageCount += 1
                    XlsReport.Page.End()
                    If NextPageSyokuin(PageCount, strPivotIn, bumonMei) <> ErrorNo.NoError Then
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            End If

            ' Prints the total of the last department only, since totals are reset at every
            ' department change.
            Call SetDispGokeiRowSyokuin(y, 3, rwKei)

            XlsReport.Page.End()
            XlsReport.Report.End()
            ' Page count and document are taken after Report.End, so the preview sees every page.
            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            _viewerControl.ShowDialog(Me)
        End If

    End Sub

End Class
