' Builds a twelve-month resident tax table with one row per municipality, then either previews it
' as a paged VBReport spreadsheet or writes it to a CSV file. On load the form fills a start-month
' combo and a municipality combo. The print and CSV buttons both build the same list of twelve
' yyyymm column keys, run a crosstab query into the shared KOBETU_RS recordset through
' CreateChousyoGokei, and pass that list to their output routine. XLSPrint writes the rows to
' sheet pages. XmlExport copies them into a DataSet saved as XML in the temp folder, and CsvExport
' turns that file into Shift-JIS CSV through an XSLT. Both outputs append "計" to the column list,
' number columns by ColType (months 1 to 12, total 13), and sum each column into a
' fourteen-element rwKei array for the closing total row.
Imports ADODB
Imports System.IO
Imports System.Text
Imports System.Xml
Imports System.Xml.Xsl
Imports AdvanceSoftware.VBReport7

''' <summary>
''' The query result is held in fields between the query step and the output step. Each output reads
''' KOBETU_RS through to EOF, so every button click runs the query again before printing or
''' exporting.
''' </summary>
Public Class FormKyuyo_JuminzeiTukibetu

    ' **************************************************
    ' * 住民税使用変数
    ' **************************************************
    '処理用XSLT名
    Private Const TEMPLATE_XSLT As String = "JuminzeiSyukei.xslt"
    ''処理用XML名
    Private Const TEMPLATE_XML As String = "JuminzeiSyukei.xml"

    ''処理用出力XML名
    Private Const EXPORT_XML As String = "JuminzeiTukibetu.xml"
    
    ''指定したCSV出力ファイル名（パス含む）
    Public _csvPath As String

    Private Const DOC_PRINT_TITLE As String = " 住民税"
    ''' <summary>
    ''' Label placed in the municipality column of the closing total row, in both the sheet and the
    ''' CSV DataSet.
    ''' </summary>
    Private Const GOKEI As String = "合 計"

    ''' <summary>
    ''' Set from RecordCount after a non-empty query; the keyset cursor and the MoveLast/MoveFirst
    ''' pair in CreateChousyoGokei are what make that count available.
    ''' </summary>
    Private CountRsSyukeiKobetu As Integer = 0
    ''' <summary>
    ''' Crosstab result handed from CreateChousyoGokei to XLSPrint or XmlExport; it is closed and
    ''' replaced on each query and is left at EOF once either output has read it.
    ''' </summary>
    Private KOBETU_RS As Recordset

    ''' <summary>表示用シートの項目名のID列挙型</summary>
    Public Enum ColType
        ''' <summary>
        ''' Values match the one-based column counter in the output loops: One to Twe (1 to 12) are
        ''' the twelve month columns in pivot order and Kei (13) is the row total, which is also the
        ''' last index of the 14-element rwKei arrays; Zer (0) has no column.
        ''' </summary>
        Zer = 0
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

    ' **************************************************
    ' * 帳票出力用定数
    ' **************************************************
    ' ※タイトル内のスペースの数は、帳票出力後の仮のものなので、帳票出力後に調整を行ってください
    Private PREFIX_MARGIN_SPACE As String = "".PadLeft(18)


    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the month combo before the municipality combo; the wait cursor is restored in Finally
    ''' even if the database read throws.
    ''' </summary>
    Private Sub FormNen_HouteiChosyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False

        Cursor = Cursors.WaitCursor

        Try
            SetComboSyoriNendo()
            SetComboJititai()
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

    ' **************************************************
    ' * 印刷
    ' **************************************************
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Runs the query for the selected start month and municipality, then previews the report.
        ' A failed query has already shown its own message, so the handler just returns. Example:
        ' start month 4 of year N gives an end key of month 4 of year N+1, and PivotIn holds the
        ' twelve keys from N04 to (N+1)03.
        Cursor = Cursors.WaitCursor
        Try
            ' The combo Data holds the yyyymm key as an integer.
            Dim selectYearMonth As Integer = CType(ComboBoxYearMonth.SelectedItem, ModuleComboListBox.ComboItem).Data

            Dim selectJititai As ModuleComboListBox.ComboItem = CType(ComboBoxJititai.SelectedItem, ModuleComboListBox.ComboItem)

            ' 検索
            Dim PivotIn As New ArrayList
            ' GetKensakuEndYearMonth returns the key one year on and the range loop stops before
            ' it, so PivotIn gets exactly twelve keys.
            SetStartYMToEndYM(selectYearMonth, GetKensakuEndYearMonth(selectYearMonth), PivotIn)
            If Not CreateChousyoGokei(selectYearMonth, selectJititai, PivotIn) Then
                Exit Sub
            End If

            ' XLSPrint appends "計" to PivotIn, which is one reason the list is built fresh on
            ' every click.
            XLSPrint(selectYearMonth, PivotIn)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ' CSV出力ボタン
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        ' Asks for the CSV target first, then runs the same query as printing and goes through XML
        ' to CSV; cancelling the dialog skips the query entirely.
        Cursor = Cursors.WaitCursor

        Try
            SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"        ' フィルター
            ' The form caption is offered as the default file name.
            SaveFileDialog1.FileName = Me.Text                                 ' デフォルトファイル名

            ' OKボタンクリック時
            If SaveFileDialog1.ShowDialog(CType(Me, IWin32Window)) = Windows.Forms.DialogResult.OK Then
                ' Kept in the field because CsvExport reads its target path from _csvPath rather
                ' than from a parameter.
                _csvPath = Me.SaveFileDialog1.FileName

                ' SELECT
                Dim selectYearMonth As Integer = CType(ComboBoxYearMonth.SelectedItem, ModuleComboListBox.ComboItem).Data
                Dim selectJititai As ModuleComboListBox.ComboItem = CType(ComboBoxJititai.SelectedItem, ModuleComboListBox.ComboItem)

                Dim PivotIn As New ArrayList
                SetStartYMToEndYM(selectYearMonth, GetKensakuEndYearMonth(selectYearMonth), PivotIn)
                If Not CreateChousyoGokei(selectYearMonth, selectJititai, PivotIn) Then
                    Exit Sub
                End If

                ' XmlExport must run before CsvExport, which reads the XML file this call writes
                ' to the temp folder.
                XmlExport(selectYearMonth, PivotIn)

                CsvExport()
            End If
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ' **************************************************
    ' * 帳票処理年月指定
    ' **************************************************
    Private Sub SetComboSyoriNendo()

        ' Lists start months from January of the year before the processing year up to the month
        ' before the processing month, newest first, and selects the newest. Example: processing
        ' month 5 of year N gives keys from month 1 of N-1 to month 4 of N (16 entries), and the
        ' first item is month 4 of N.
        Dim tempSelectYearMonth As Integer = 0                                  ' コンボボックス選択処理年月
        Dim listYearMonthStack As Stack                                         ' 処理年月スタック

        ' Redraw is suspended while items are added and is resumed in Finally even if filling
        ' fails.
        ModuleMessages.SetRedraw(ComboBoxYearMonth.Handle, 0)                   ' コントロールの描画を停止
        Try
            ComboBoxYearMonth.Items.Clear()                                         ' コンボボックス初期化

            ' 初期処理年月をint型整数に変換
            tempSelectYearMonth = ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth

            ' 前年の1月～現在処理年月の前月をスタックに格納
            listYearMonthStack = SetStartYMToEndYM(tempSelectYearMonth)
            For Each syoriYearMonth As String In listYearMonthStack
                ' Each key is a six-digit yyyymm string, so characters 0-3 are the year and 4-5
                ' the month. The display text keeps the zero-padded month, and Data holds the
                ' integer key the buttons use.
                ComboBoxYearMonth.Items.Add(New ModuleComboListBox.ComboItem( _
                                                syoriYearMonth.Substring(0, 4) + "年" _
                                              + syoriYearMonth.Substring(4, 2) + "月" _
                                              , CInt(syoriYearMonth), ""))
            Next

        Finally
            ModuleMessages.SetRedraw(ComboBoxYearMonth.Handle, 1)                   ' コントロールの描画を再開
            ComboBoxYearMonth.Refresh()                                             ' コンボボックスの再描画

        End Try

        ' インデックス設定
        If ComboBoxYearMonth.Items.Count > 0 Then
            ' The Stack yields its last push first, so index 0 is the latest month in the list.
            ComboBoxYearMonth.SelectedIndex = 0
        End If

    End Sub
    ''' <summary>
    ''' Puts an "all" entry with Data -1 first, then one entry per row of M_住民税納付先 in 自治体コード order;
    ''' CreateChousyoGokei treats any negative Data as no municipality filter.
    ''' </summary>
    Private Sub SetComboJititai()

        ModuleMessages.SetRedraw(ComboBoxJititai.Handle, 0)                     ' コントロールの描画を停止

        Try
            ComboBoxJititai.Items.Clear()

            ComboBoxJititai.Items.Add(New ModuleComboListBox.ComboItem("すべての所属", -1, ""))

            '納付先テーブル(M_住民税納付先)への接続、レコードセット作成
            Dim rs As Recordset
            Dim str As StringBuilder

            str = New StringBuilder
            str.AppendLine("SELECT")
            str.AppendLine("  *")
            str.AppendLine("FROM")
            str.AppendLine("  M_住民税納付先")
            str.AppendLine("ORDER BY")
            str.AppendLine("  自治体コード")

            rs = New Recordset
            ' A forward-only read-only cursor is enough because the rows are read once in order;
            ' the inner Finally closes it even if a conversion throws.
            rs.Open(str.ToString(), ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Try

                Do Until rs.EOF = True
                    ' 自治体コード goes through CInt, so the combo Data is the integer code that is
                    ' later concatenated into the query filter.
                    ComboBoxJititai.Items.Add(New ModuleComboListBox.ComboItem(rs.Fields("市区町村名").Value.ToString(), CInt(rs.Fields("自治体コード").Value), ""))
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try

        Finally
            ModuleMessages.SetRedraw(ComboBoxJititai.Handle, 1)                 ' コントロールの描画を再開
            ComboBoxJititai.Refresh()                                           ' コンボボックスの再描画
        End Try

        ' 取得したデータの数によってコンボボックスの表示数を設定し、インデックスを設定
        If ComboBoxJititai.Items.Count > 0 Then
            ' MaxDropDownItems accepts 1 to 100, so the item count is capped at 100 here.
            ComboBoxJititai.MaxDropDownItems = Math.Min(ComboBoxJititai.Items.Count, 100)
            ' Index 0 is the "all" item added before the database rows.
            ComboBoxJititai.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Writes one sheet row per municipality from KOBETU_RS, 36 rows per page, then a total row,
    ''' and shows the document in a modal preview. It relies on CreateChousyoGokei having just
    ''' filled KOBETU_RS, and on strPivotIn holding the same twelve month keys that were used as
    ''' pivot columns, since each month cell is read from the field named by its key.
    ''' </summary>
    Private Sub XLSPrint(ByVal selectYearMonth As Integer, ByVal strPivotIn As ArrayList)

        ' Starting above the 35-row limit sends the first record through the page-break branch, so
        ' page 1 is created by the same code as later pages.
        Dim y As Integer = 36               '１ページ目の表示開始行　ロードレコードを正しく印字するために
        Dim HeaderLine As Integer           ' ヘッダー行数処理用
        Dim PageCount As Integer = 0        ' ページカウント
        ' Indices 1 to 13 follow ColType; index 0 is never added to and stays zero.
        Dim rwKei(13) As Decimal            '列合計を格納
        Dim StartColLine As String = "B"    ' １行目の始まりのファーストカラム名(英文字１つ)
        Dim EndColLine As String = "BI"     ' １行目の終わりのファーストカラム名(英文字１つ)
        Dim StartColLine2 As String = "B"    ' ２行目の始まりのファーストカラム名(英文字１つ)
        Dim EndColLine2 As String = "BI"     ' ２行目の終わりのファーストカラム名(英文字１つ)
        Dim ClmFarst As String = "F"        ' No使用なので固定でNOラインは設定

        ' An empty result shows an information message and creates no report.
        If Not KOBETU_RS.EOF Then
            ' シートの設定
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()
            XlsReport.FileName() = My.Application.Info.DirectoryPath + "\\P_XLT\住民税.XLT"

            ' ビューワーコントロールのインスタンス生成
            _viewerControl = New PPLib.frmPreview                               ' プレビュー画面のインスタンス生成
            _viewerControl.WindowState = FormWindowState.Maximized         ' プレビュー画面の最大化
            _viewerControl.ViewerControl1.Clear()                               ' プレビュー画面のクリア

            _viewerControl.DocumentTitle = GetTitle(selectYearMonth)

            ' The report is started once here; pages are started one at a time by NextPage inside
            ' the record loop.
            XlsReport.Report.Start()                                           ' シートの複製(レポートの開始)
            XlsReport.Report.File()

            ' With "計" appended the list has 13 entries, so the 13th pass of the inner loop writes
            ' the row total instead of reading a field; this also changes the caller's list.
            strPivotIn.Add("計")
            Do Until KOBETU_RS.EOF
                ' Rows 0 to 35 fill a page, and the 37th record on a page finds y at 36 and starts
                ' a new one. Example: 80 municipalities give rows 0-35, 0-35 and 0-7 on three
                ' pages, with the total on row 8 of page three.
                If y > 35 Then
                    ' Draws the frame over the 36 rows of the page being closed (y is 36 here).
                    SyukeiBumonSheetFormatHasNxtPage(y, 3)       ' フォーマットに枠罫線を設定
                    y = 0                   '１ページ目終了で２ページ目開始行は先頭から開始行
                    PageCount = PageCount + 1

                    XlsReport.Page.End()                         ' 前のページの終了
                    ' NextPage starts the new page and fills in the title, date, page number and
                    ' month headings; a non-zero error stops the print without showing the
                    ' preview.
                    If NextPage(PageCount, strPivotIn) = ErrorNo.NoError Then        ' 次のページ作成に成功したか？
                        ' ヘッダー行作成
                        HeaderWriteLineTopThin(0, y + 3, StartColLine, EndColLine)
                    Else
                        ' 次のページ作成に失敗した場合、エラーを伝えて
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub                            ' 処理を終了する
                    End If
                End If

                ' 自治体名
                XlsReport.Cell("**自治体名", 0, y).Value = KOBETU_RS.Fields("市区町村名").Value

                ' HeaderLine counts columns 1 to 13 in step with strPivotIn, and rwCount collects
                ' this municipality's row total.
                HeaderLine = 0              ' ヘッダー行数クリア処理

                Dim rwCount As Decimal = 0
                For Each prefix As String In strPivotIn
                    HeaderLine = HeaderLine + 1

                    If HeaderLine = ColType.Kei Then   ' 列数=13なら

                        ' テキストボックス「**計」に合計をセット
                        XlsReport.Cell("**" + "計", 0, y).Value = rwCount
                        SetGokeiArry(HeaderLine, rwKei, rwCount)                      'rwKeiに格納

                    Else                                ' 列数<>13なら

                        ' テキストボックスにデータをセット
                        XlsReport.Cell("**" + "住民税納付額" + HeaderLine.ToString, 0, y).Value = KOBETU_RS.Fields(prefix).Value
                        ' A value that is not numeric, such as DBNull for a month with no data,
                        ' adds Nothing, which is Decimal zero, so an empty month counts as 0 in
                        ' the row total.
                        rwCount += If(IsNumeric(KOBETU_RS.Fields(prefix).Value), CDec(KOBETU_RS.Fields(prefix).Value), Nothing)         ' データがあれば総和をrwCountに足して格納
                        ' The column total at index HeaderLine gets the same value; SetGokeiArry
                        ' turns DBNull into zero itself.
                        SetGokeiArry(HeaderLine, rwKei, KOBETU_RS.Fields(prefix).Value)                      'rwKeiに格納

                    End If

                 Next
            
                y = y + 1                               ' 次の行へ。ラインの更新
                KOBETU_RS.MoveNext()                    ' 次のレコードへ

            Loop
            ' ２ページ目以降で２行目以降の印字の時は次ページの設定
            If y > 0 Then
                ' After the loop y is 36 only when the last page was filled exactly; the total row
                ' then goes on a new page instead of past row 35.
                If y > 35 Then
                    SyukeiBumonSheetFormatHasNxtPage(y, 3)       ' フォーマットに枠罫線を設定
                    y = 0                   '１ページ目終了で２ページ目開始行は先頭から開始行
                    PageCount = PageCount + 1

                    XlsReport.Page.End()                         ' 前のページの終了
                    If NextPage(PageCount, strPivotIn) <> ErrorNo.NoError Then        ' 次のページ作成に失敗したか？
                        ' 次のページ作成に失敗した場合、エラーを伝えて
                        MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub                        ' 処理を終了する
                    End If
                End If
            End If


            ' The total row takes the next free row y and prints the column totals collected in
            ' rwKei.
            SetDispGokeiRow(y, 3, rwKei, GOKEI)                                'rwKeiと合計を印字

            ' The page and the report are ended before the finished document and its page count
            ' are passed to the viewer.
            XlsReport.Page.End()
            XlsReport.Report.End()                                           ' レポートの終り。各データを帳票コントロールに送る
            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            _viewerControl.ShowDialog(CType(Me, IWin32Window))

        Else
            MessageBox.Show(Me, "住民税集計表データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Builds the title from the start month: the Gengo result for the first day of that month is
    ''' joined with the month number, and that middle part is converted to full-width characters.
    ''' CInt drops the leading zero, so month 04 becomes 4 before widening.
    ''' </summary>
    Private Function GetTitle(ByVal selectYearMonth As Integer) As String
        Return " 住民税 （" _
                             + StrConv(Gengo(DateTime.Parse(selectYearMonth.ToString.Substring(0, 4) + "/" + selectYearMonth.ToString.Substring(4, 2) + "/1")) + CInt(selectYearMonth.ToString.Substring(4, 2)).ToString + "月 ～ ", VbStrConv.Wide) _
                             + "）"
    End Function

    ''' <summary>
    ''' フォ－マット後に合計行を印字
    ''' </summary>
    ''' <param name="y"></param>
    ''' <param name="STARTLINE"></param>
    ''' <param name="rwKei"></param>
    ''' <param name="GOKEI"></param>
    ''' <remarks></remarks>
    Private Sub SetDispGokeiRow(ByVal y As Integer, ByVal STARTLINE As Integer, ByVal rwKei() As Decimal, ByVal GOKEI As String)
        ' Writes the total row at y, zeroes rwKei, then frames the rows including the total row.
        ' With StartLine 3 the extra borders address sheet rows y+3 and y+4: for y = 8 the thin
        ' bottom line covers B11:BI12 and the left border is removed from H12.
        Dim StartColLine As String = "B"    ' １行目の始まりのファーストカラム名(英文字１つ)
        Dim EndColLine As String = "BI"     ' １行目の終わりのファーストカラム名(英文字１つ)
        Dim StartColLine2 As String = "H"
        SetGokeiRow(y, rwKei, GOKEI)                            '合計を印字

        ' Zeroed in place; an array passed ByVal still shares its elements with the caller.
        IniRwKeiArry(rwKei)                                     ' rwKeiの初期化
        ' y + 1 so the frame reaches down to the total row as well as the data rows.
        SyukeiBumonSheetFormatHasNxtPage(y + 1, STARTLINE)       ' フォーマットの枠罫線を設定
        WriteLineBottomThin(0, y + STARTLINE, StartColLine, EndColLine)             ' 合計行の下線
        WriteLineLeftNone(0, y + STARTLINE, StartColLine2)                         ' 自治体名の左罫線が出ていたのを消す
    End Sub

    ''' <summary>
    ''' フォ－マット後に次頁有りで枠罫線を印字
    ''' </summary>
    ''' <param name="y"></param>
    ''' <param name="StartLine"></param>
    ''' <remarks></remarks>
    Private Sub SyukeiBumonSheetFormatHasNxtPage(ByVal y As Integer, ByVal StartLine As Integer)
        ' Draws the table frame for y rows, addressed from sheet row StartLine + 1 down. With
        ' StartLine 3 and y = 36 the ranges are B3:BI39 for the medium bottom line, B4:BI39 for
        ' the medium left line, B4:B39 and H4:H39 for thin left lines, BI4:BI39 for the thin right
        ' line, and B39:BI39 for the thin bottom line. The calls run in this order, so where
        ' ranges overlap the later call is applied last.
        Dim StartColLine As String = "B"    ' １行目の始まりのファーストカラム名(英文字１つ)
        Dim EndColLine As String = "BI"     ' １行目の終わりのファーストカラム名(英文字１つ)
        Dim EndColLine2 As String = "BI"     ' ２行目の終わりのファーストカラム名(英文字１つ)
        Dim StartColLine2 As String = "H"    ' ２行目の始まりのファーストカラム名(英文字１つ)
        WriteLineBottom(y, StartLine - 1, StartColLine, EndColLine2)             ' 上の枠罫太
        WriteLineLeft(y, StartLine, StartColLine, EndColLine)                   ' 縦罫太
        WriteLineLeftThin(y, StartLine, StartColLine)                               ' 縦罫線細
        WriteLineLeftThin(y, StartLine, StartColLine2)
        WriteLineRightThin(y, StartLine, EndColLine2)               ' 縦罫線細
        WriteLineBottomThin(y + StartLine, StartColLine, EndColLine2)                             ' 下の枠罫細
    End Sub

    ''' ******************************************************************************
    ''' ヘッダの予備的印字
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="StartColLine"></param>
    ''' <param name="EndColLine"></param>
    ''' <remarks></remarks>
    Private Sub HeaderWriteLineTopThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim arg1 As String = ""
        arg1 = StartColLine & StartLine + 1 & ":" & EndColLine & Line + StartLine + 1
        XlsReport.Cell(arg1).Attr.LineTop(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)
    End Sub

    ''' <summary>
    ''' 下の枠罫細
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="StartColLine"></param>
    ''' <param name="EndColLine"></param>
    ''' <remarks></remarks>
    Private Sub WriteLineBottomThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim arg1 As String = ""
        arg1 = StartColLine & StartLine & ":" & EndColLine & Line + StartLine + 1
        XlsReport.Cell(arg1).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)
    End Sub

    ''' <summary>
    ''' Single-row form: StartLine 39 gives B39:BI39.
    ''' </summary>
    Private Sub WriteLineBottomThin(ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim arg1 As String = ""
        arg1 = StartColLine & StartLine & ":" & EndColLine & StartLine
        XlsReport.Cell(arg1).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)
    End Sub


    ''' <summary>
    ''' 上の枠罫太
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="StartColLine"></param>
    ''' <param name="EndColLine"></param>
    ''' <remarks></remarks>
    Private Sub WriteLineBottom(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim arg1 As String = ""
        arg1 = StartColLine & StartLine + 1 & ":" & EndColLine & Line + StartLine + 1
        XlsReport.Cell(arg1).Attr.LineBottom(AdvanceSoftware.VBReport7.BorderStyle.Medium, xlColor.Black)
    End Sub

    ''' <summary>
    ''' 縦罫太
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="StartColLine"></param>
    ''' <param name="EndColLine"></param>
    ''' <remarks></remarks>
    Private Sub WriteLineLeft(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
        Dim arg1 As String = ""
        arg1 = StartColLine & StartLine + 1 & ":" & EndColLine & Line + StartLine
        XlsReport.Cell(arg1).Attr.LineLeft(AdvanceSoftware.VBReport7.BorderStyle.Medium, xlColor.Black)
    End Sub

    ''' <summary>
    ''' 縦罫線細
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="Cl"></param>
    ''' <remarks></remarks>
    Private Sub WriteLineLeftThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim arg1 As String = ""
        arg1 = Cl & StartLine + 1 & ":" & Cl & Line + StartLine
        XlsReport.Cell(arg1).Attr.LineLeft(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)
    End Sub

    ''' <summary>
    ''' 縦罫線なし
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="Cl"></param>
    ''' <remarks></remarks>
    Private Sub WriteLineLeftNone(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        Dim arg1 As String = ""
        arg1 = Cl & StartLine + 1 & ":" & Cl & Line + StartLine + 1
        XlsReport.Cell(arg1).Attr.LineLeft(AdvanceSoftware.VBReport7.BorderStyle.None, xlColor.Black)
    End Sub


    ''' <summary>
    ''' 右縦罫線細
    ''' </summary>
    ''' <param name="Line"></param>
    ''' <param name="StartLine"></param>
    ''' <param name="Cl"></param>
    ''' <remarks></remarks>
    Private Sub WriteLineRightThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
        ' Thin right border down column Cl over the same rows that WriteLineLeftThin covers.
        Dim arg1 As String = ""
        arg1 = Cl & StartLine + 1 & ":" & Cl & Line + StartLine
        XlsReport.Cell(arg1).Attr.LineRight(AdvanceSoftware.VBReport7.BorderStyle.Thin, xlColor.Black)
    End Sub


    ''' ******************************************************************************
    ''' 合計レコードを印字
    ''' </summary>
    ''' <param name="y"></param>
    ''' <param name="rwKei"></param>
    ''' <param name="GokeiStr"></param>
    ''' <remarks></remarks>
    Private Sub SetGokeiRow(ByVal y As Integer, ByVal rwKei() As Decimal, ByVal GokeiStr As String)
        ' Fills the row at y with the label, spread across its cell by distributed justification,
        ' then writes each rwKei element in index order: index 13 into the **計 cell and every
        ' other index i into **住民税納付額i.
        XlsReport.Cell("**自治体名", 0, y).Value = GokeiStr
        XlsReport.Cell("**自治体名", 0, y).Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.DistributedJustified
        Dim idxCell As Integer = 0
        For Each colValue As Decimal In rwKei
            If idxCell = ColType.Kei Then
                XlsReport.Cell("**" + "計", 0, y).Value = colValue
            Else
                XlsReport.Cell("**" + "住民税納付額" + idxCell.ToString, 0, y).Value = colValue
            End If
            idxCell = idxCell + 1
        Next
    End Sub

    ''' <summary>
    ''' Sets each element to Nothing, which is zero for Decimal, so the array can start a fresh set
    ''' of totals.
    ''' </summary>
    Private Sub IniRwKeiArry(ByVal rwKei() As Decimal)
        For i As Integer = 0 To rwKei.Length - 1
            rwKei(i) = Nothing
        Next
    End Sub

    ''' <summary>
    ''' 合計セットの属性設定
    ''' </summary>
    ''' <param name="idxCell"></param>
    ''' <param name="rwKei"></param>
    ''' <param name="KobetuRsValue"></param>
    ''' <remarks></remarks>
    Private Sub SetGokeiArry(ByVal idxCell As Integer, ByVal rwKei() As Decimal, ByVal KobetuRsValue As Object)
        ' Adds one value to the running column total at idxCell. For the month columns 1 to 12 a
        ' DBNull adds zero; for Kei (13) the value is the row total, already a Decimal, so it is
        ' cast without a null check. An idxCell outside 1 to 13 adds nothing.
        Select Case idxCell
            Case ColType.One
                ' IsDBNull is checked first, so an empty month adds zero; any other value must
                ' convert to Decimal.
                rwKei(ColType.One) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Two
                rwKei(ColType.Two) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Thr
                rwKei(ColType.Thr) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Fou
                rwKei(ColType.Fou) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Fiv
                rwKei(ColType.Fiv) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Six
                rwKei(ColType.Six) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Sev
                rwKei(ColType.Sev) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Eig
                rwKei(ColType.Eig) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Nin
                rwKei(ColType.Nin) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Ten
                rwKei(ColType.Ten) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Ele
                rwKei(ColType.Ele) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Twe
                rwKei(ColType.Twe) += If(IsDBNull(KobetuRsValue), Nothing, CType(KobetuRsValue, Decimal))
            Case ColType.Kei
                rwKei(ColType.Kei) += CType(KobetuRsValue, Decimal)
        End Select
    End Sub

    ''' <summary>
    ''' Fills the six named columns of row and appends it to dtTbl; row must come from dtTbl.NewRow
    ''' and the table must have these columns, or the indexer or Rows.Add throws.
    ''' </summary>
    Private Sub PrintHeadGensenGokei(ByVal row As DataRow,
                                ByVal dtTbl As DataTable,
                                ByVal docTitle As String,
                                ByVal koumokumei As String,
                                ByVal hdShikyuTuki As String,
                                ByVal hdNinzu As String,
                                ByVal hdShihariKingaku As String,
                                ByVal hdGensenChoshugaku As String)

        row("タイトル") = docTitle
        row("項目名") = koumokumei
        row("支給月") = hdShikyuTuki
        row("人数") = hdNinzu
        row("支払金額") = hdShihariKingaku
        row("源泉徴収額") = hdGensenChoshugaku
        dtTbl.Rows.Add(row)
    End Sub

    ''' **************************************************
    ''' * 次のページへ
    ''' **************************************************
    Public Function NextPage(ByVal PageCount As Integer, ByVal strPivotIn As ArrayList) As ErrorNo

        '新しいページの生成
        XlsReport.Page.Start("住民税支払表集計（月別）", "1")
        ' 「**タイトル」にセット
        XlsReport.Cell("**" + "タイトル").Value = PREFIX_MARGIN_SPACE + _viewerControl.DocumentTitle
        ' 「**印刷日」にセット
        XlsReport.Cell("**" + "印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)
        ' 「**ページ」にセット
        XlsReport.Cell("**" + "ページ").Value = "ﾍﾟｰｼﾞ：" + PageCount.ToString

        ' Starts a new page from the named template sheet, fills in the page title, print date and
        ' page number, then writes one heading cell per month key. It returns the report's
        ' ErrorNo, which callers compare with ErrorNo.NoError to decide whether to go on.
        Dim headerNo As Integer = 0
        For Each prefix As String In strPivotIn
            ' The "計" entry added by XLSPrint has no heading cell, so headerNo counts month keys
            ' only, 1 to 12.
            If prefix <> "計" Then
                headerNo = headerNo + 1
                ' Characters 4-5 of the yyyymm key are the month; parsing drops the leading zero
                ' and StrConv widens the digits, so a key ending in 04 becomes ４月.
                XlsReport.Cell("**" + "処理" + headerNo.ToString + "月").Value = StrConv(Integer.Parse(prefix.Substring(4, 2)).ToString, VbStrConv.Wide) + "月"
            End If
        Next

        ' 正常終了
        Return XlsReport.ErrorNo
    End Function


    ''' <summary>
    ''' Runs a crosstab query (TRANSFORM ... PIVOT) that sums R_住民税_集計.金額 by municipality and
    ''' processing month, giving one row per 自治体コード and 市区町村名 and one column per key in strPivotIn,
    ''' and leaves the result in KOBETU_RS. If the query fails it shows a message and returns False,
    ''' so callers stop before any output.
    ''' </summary>
    Private Function CreateChousyoGokei(ByVal kensakuStartYearMonth As Integer, ByVal Jititai As ModuleComboListBox.ComboItem, ByVal strPivotIn As ArrayList) As Boolean

        ' 検索一覧用レコードセット作成
        Dim sqlWhere As New ArrayList

        ' The "all" item carries -1, so no municipality condition is added for it; any other code
        ' is concatenated straight into the WHERE text as an integer.
        If Jititai.Data >= 0 Then
            sqlWhere.Add("    M_住民税納付先.自治体コード = " & Jititai.Data)
        End If

        Dim reportCls As New ClassJuminzeiSyukeiKobetu(ClassApplication.SyoriYear)
        Dim str As New StringBuilder

        str.AppendLine(" TRANSFORM")
        str.AppendLine("  SUM(T.金額) AS 金額")
        str.AppendLine(" SELECT")
        str.AppendLine("  T.自治体コード,")
        str.AppendLine("  T.市区町村名")
        str.AppendLine(" FROM")
        str.AppendLine("  ( ")
        str.AppendLine("   SELECT")
        str.AppendLine("    LINK_所属マスター.所属ID,")
        str.AppendLine("    LINK_所属マスター.所属名,")
        str.AppendLine("    LINK_配属マスター.配属ID,")
        ' Employees with no matching municipality get the text 'NULL' as their code, so they form
        ' one group instead of a Null key.
        str.AppendLine("    IIF(IsNULL(M_住民税納付先.自治体コード),'NULL',M_住民税納付先.自治体コード) AS 自治体コード,")
        str.AppendLine("    M_住民税納付先.市区町村名,")
        str.AppendLine("    R_住民税_集計.職員ID,")
        str.AppendLine("    LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        str.AppendLine("    LINK_職員マスター.名字 + '　' + LINK_職員マスター.名前 As 氏名,")
        str.AppendLine("    R_住民税_集計.処理年月,")
        str.AppendLine("    R_住民税_集計.金額")
        str.AppendLine("   FROM")
        str.AppendLine("    (((((LINK_職員マスター")
        str.AppendLine("    LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        str.AppendLine("    LEFT JOIN LINK_所属マスター ON LINK_所属マスター.所属名 = LINK_職員マスター.所属名)")
        str.AppendLine("    LEFT JOIN LINK_配属マスター ON LINK_配属マスター.配属名 = LINK_職員マスター.配属名)")
        str.AppendLine("    LEFT JOIN M_職員 ON LINK_職員マスター.職員ID = M_職員.職員ID)")
        str.AppendLine("    LEFT JOIN M_住民税納付先 ON M_職員.自治体コード = M_住民税納付先.自治体コード)")
        str.AppendLine("    LEFT JOIN R_住民税_集計 ON LINK_職員マスター.職員ID = R_住民税_集計.職員ID")
        str.AppendLine("   WHERE")
        ' The range is inclusive at both ends and reaches the key one year on; the IN list below
        ' limits the pivot columns to the twelve keys in strPivotIn.
        str.AppendLine("    (R_住民税_集計.処理年月 >= " + kensakuStartYearMonth.ToString + " AND R_住民税_集計.処理年月 <= " + GetKensakuEndYearMonth(kensakuStartYearMonth).ToString + ")")

        ' 検索順位に従ったSQL文の条件作成
        If sqlWhere.Count > 0 Then
            For i As Integer = 0 To sqlWhere.Count - 1
                str.AppendLine("    AND " + CStr(sqlWhere(i)))
            Next
        End If

        str.AppendLine("  ) AS T")
        str.AppendLine(" GROUP BY")
        str.AppendLine("  T.自治体コード,")
        str.AppendLine("  T.市区町村名")
        str.AppendLine(" ORDER BY")
        str.AppendLine("  T.自治体コード")
        str.AppendLine(" PIVOT")
        str.AppendLine("  T.処理年月")

        '連結処理年月のＰＩＶＯＴＩＮ部
        If strPivotIn.Count > 0 Then
            ' With twelve keys this emits "(k1", ",k2" … ",k12)" on separate lines.
            str.AppendLine(" IN ")
            For i As Integer = 0 To strPivotIn.Count - 1
                Dim prefix As String = strPivotIn(i).ToString
                If i = 0 Then
                    str.AppendLine("(" & prefix)
                ElseIf i = strPivotIn.Count - 1 Then
                    str.AppendLine("," & prefix & ")")
                ElseIf i > 0 Then
                    str.AppendLine("," & prefix)
                End If
            Next
        End If

        Try
            ' A recordset left open by an earlier click is closed before the field is replaced.
            If KOBETU_RS IsNot Nothing AndAlso (KOBETU_RS.State And ObjectStateEnum.adStateOpen) <> 0 Then
                KOBETU_RS.Close()
            End If
            KOBETU_RS = New Recordset
            ' A keyset cursor is used so that RecordCount is available below; the output routines
            ' only move forward.
            KOBETU_RS.Open(str.ToString(), ClassDatabase.DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)

            If (Not KOBETU_RS.EOF) Then         ' レコードが空でない場合
                ' Moving to the last row and back makes the provider fetch every row, so
                ' RecordCount is the actual number of municipality rows.
                KOBETU_RS.MoveLast()
                KOBETU_RS.MoveFirst()

                CountRsSyukeiKobetu = KOBETU_RS.RecordCount
            End If

        Catch ex As Exception

            ' Any failure in closing, opening or counting ends up here; the message names the
            ' source table, not the specific error.
            MessageBox.Show("R_住民税_集計データの作成エラーです。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Pushes every yyyymm key from January of the year before the given key's year up to, but not
    ''' including, the given month. Because they go onto a Stack, enumeration returns them newest
    ''' first. Example: month 1 of year N gives the twelve months of N-1.
    ''' </summary>
    Private Function SetStartYMToEndYM(ByVal KaishiSyoriYearMonth As Integer) As Stack

        ' 連結処理のために処理年を跨いでよい

        Dim rtnConcatStr As New Stack
        Dim work As DateTime

        ' The key is split into yyyy and mm and parsed as the first day of that month, so it must
        ' have six digits.
        Dim StartYearMonth As DateTime = DateTime.Parse(KaishiSyoriYearMonth.ToString.Substring(0, 4) + "/" + KaishiSyoriYearMonth.ToString.Substring(4, 2) + "/1")
        work = DateTime.Parse(StartYearMonth.AddYears(-1).Year.ToString + "/1/1")
        ' ワークスがスタートでないならループ、ワークスをマンス＋１
        Do While DateTime.Compare(work, StartYearMonth) < 0
            rtnConcatStr.Push((work.Year * 100 + work.Month).ToString)
            work = work.AddMonths(1)
        Loop

        Return rtnConcatStr

    End Function


    ''' <summary>
    ''' Appends yyyymm keys from the start month up to, but not including, the end month, oldest
    ''' first; if the end is not after the start, nothing is added.
    ''' </summary>
    Private Sub SetStartYMToEndYM(ByVal KaishiSyoriYearMonth As Integer, ByVal SyuryoSyoriYearMonth As Integer, ByVal strPivotIn As ArrayList)

        Dim StartYearMonth As DateTime = DateTime.Parse(KaishiSyoriYearMonth.ToString.Substring(0, 4) + "/" + KaishiSyoriYearMonth.ToString.Substring(4, 2) + "/1")      ' 開始処理年月をDateTime型へ
        Dim EndYearMonth As DateTime = DateTime.Parse(SyuryoSyoriYearMonth.ToString.Substring(0, 4) + "/" + SyuryoSyoriYearMonth.ToString.Substring(4, 2) + "/1")          ' 終了処理年月をDateTime型へ

        Do While DateTime.Compare(StartYearMonth, EndYearMonth) < 0                                                                                         ' 開始処理年月が終了処理年月に到達するまで処理を続ける
            strPivotIn.Add((StartYearMonth.Year * 100 + StartYearMonth.Month).ToString)                                                                     ' 開始処理年月をリスト型へ追加
            StartYearMonth = StartYearMonth.AddMonths(1)                                                                                             ' 開始処理年月を１ヶ月追加
        Loop

    End Sub

    ''' <summary>
    ''' Returns the key for the same month one year later. Callers use it as the exclusive end when
    ''' building the month list, which gives twelve months, and as the inclusive upper bound of the
    ''' query's month filter. Example: month 4 of year N returns month 4 of year N+1.
    ''' </summary>
    Private Function GetKensakuEndYearMonth(ByVal KaishiSyoriYearMonth As Integer) As Integer

        ' 連結処理のために処理年を跨いでよい

        ' 開始処理年月をDateTime型へ
        Dim StartYearMonth As DateTime = DateTime.Parse(KaishiSyoriYearMonth.ToString.Substring(0, 4) + "/" + KaishiSyoriYearMonth.ToString.Substring(4, 2) + "/1")

        ' 開始処理年月の一年後を取得し、その一年後の年月から１ヶ月を減ずれば開始処理年月を含めた一年になるため
        StartYearMonth = StartYearMonth.AddYears(1)

        Return StartYearMonth.Year * 100 + StartYearMonth.Month

    End Function


    ''' <summary>
    ''' Copies KOBETU_RS into a one-table DataSet (header row, one row per municipality, total row)
    ''' and writes it as JuminzeiTukibetu.xml in a folder named after the assembly under the user's
    ''' temp path. Cell values are stored as strings, with DBNull turned into an empty string. If
    ''' the query returned no rows, the XML is still written, holding no rows.
    ''' </summary>
    Private Sub XmlExport(ByVal selectYearMonth As Integer, ByVal strPivotIn As ArrayList)

        Dim rowCount As Integer = 0         ' データ件数カウント処理用
        Dim rowPersonal As DataRow = Nothing
        Dim rowHeader As DataRow = Nothing
        Dim ds As DataSet = Nothing
        Dim dtTbl As DataTable = Nothing

        ' The table is created before "計" is appended, so it gets twelve 住民税納付額 columns plus a
        ' separate 計 column.
        ds = IniDataSet(strPivotIn)
        'テーブル定義
        dtTbl = ds.Tables("PersonalData")

        '処理年月セット
        Dim DocTitle As String = GetTitle(selectYearMonth)           ' 帳票タイトル
        ' Same layout as in XLSPrint: indices 1 to 13 follow ColType.
        Dim rwKei(13) As Decimal            '列合計を格納
        Dim flg As Boolean = True
        Dim str1 As String = ""

        ' データの取得
        If (Not KOBETU_RS Is Nothing) Then                          ' レコードセットの取得
            ' From here on the list has 13 entries, so the last one lines up with ColType.Kei;
            ' this also changes the caller's list.
            strPivotIn.Add("計")
            Do Until KOBETU_RS.EOF
                ' データが存在するなら
                If flg Then
                    ' The header row is added once, before the first data row, and only when there
                    ' is at least one record.
                    flg = False
                    ' ヘッダー行情報を作成
                    rowHeader = IniHeadInfo(dtTbl, DocTitle, strPivotIn)

                    ' データテーブルに「ヘッダー行情報」を追加
                    dtTbl.Rows.Add(rowHeader)
                End If

                ' データ行情報を作成
                rowPersonal = dtTbl.NewRow

                ' 項目情報のセット
                rowPersonal("タイトル") = DocTitle
                ' A DBNull municipality name becomes an empty string.
                rowPersonal("自治体名") = IIf(IsDBNull(KOBETU_RS.Fields("市区町村名").Value), "", KOBETU_RS.Fields("市区町村名").Value.ToString())

                Dim HeaderLine As Integer = 0
                Dim rwCount As Decimal = 0

                For Each prefix As String In strPivotIn
                    HeaderLine = HeaderLine + 1
                    If HeaderLine = ColType.Kei Then   ' 列数=13なら

                        ' Written after the twelve month columns have been summed, since 計 is the
                        ' last entry in the list.
                        rowPersonal("計") = rwCount
                        SetGokeiArry(HeaderLine, rwKei, rwCount)                 'rwKeiに格納

                    Else                                ' 列数<>13なら

                        ' データをセット
                        rowPersonal("住民税納付額" + HeaderLine.ToString) = IIf(IsDBNull(KOBETU_RS.Fields(prefix).Value), "", KOBETU_RS.Fields(prefix).Value.ToString())
                        ' The same rule as in the sheet output applies: anything that is not
                        ' numeric counts as zero.
                        rwCount += If(IsNumeric(KOBETU_RS.Fields(prefix).Value), CDec(KOBETU_RS.Fields(prefix).Value), Nothing)          ' データがあれば総和をrwCountに足して格納
                        SetGokeiArry(HeaderLine, rwKei, KOBETU_RS.Fields(prefix).Value)          'rwKeiに格納

                    End If
                Next

                ' 作成したレコードを追加
                dtTbl.Rows.Add(rowPersonal)

                rowCount += 1           ' 総件数をカウントアップ
                KOBETU_RS.MoveNext()    ' レコードを次へ

            Loop

            ' データ有りの場合更新終了
            If rowCount > 0 Then
                ' 合計行を作成
                rowPersonal = SetGokeiRow(dtTbl, rwKei, DocTitle, GOKEI)
                ' 合計行を追加
                dtTbl.Rows.Add(rowPersonal)
            End If

            '出力用XMLを出力(テンポラリフォルダ)
            Dim appTempFolder As String = Path.GetTempPath() + My.Application.Info.AssemblyName
            ' フォルダがなければ作成する
            If Not Directory.Exists(appTempFolder) Then
                Directory.CreateDirectory(appTempFolder)
            End If

            ' CsvExport builds this same path for its input, so the folder and file name here must
            ' stay in step with it.
            ds.WriteXml(appTempFolder + "\" + EXPORT_XML)
        Else
            MessageBox.Show(Me, "住民税集計データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' ************************************************************************************************************
    ''' 合計行を作成（住民税）
    ''' </summary>
    ''' <param name="dtTbl"></param>
    ''' <param name="rwKei"></param>
    ''' <param name="DOC_TITLE"></param>
    ''' <param name="GokeiStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function SetGokeiRow(ByVal dtTbl As DataTable, ByVal rwKei() As Decimal, ByVal DOC_TITLE As String, ByVal GokeiStr As String) As DataRow
        ' Builds the total row from rwKei: index 0 is skipped, index 13 goes into 計, and indices 1
        ' to 12 go into the matching 住民税納付額 columns. The Decimal totals land in String columns and
        ' are stored as text.
        Dim rowPersonal As DataRow = dtTbl.NewRow
        rowPersonal("タイトル") = DOC_TITLE
        rowPersonal("自治体名") = GokeiStr
        Dim HeaderLine As Integer = 0
        For Each Shukei As Decimal In rwKei
            If HeaderLine = ColType.Kei Then   ' 列数=13なら
                rowPersonal("計") = Shukei
            Else                                ' 列数<>13なら
                If HeaderLine <> 0 Then
                    rowPersonal("住民税納付額" + HeaderLine.ToString) = Shukei
                End If
            End If
            HeaderLine += 1
        Next
        Return rowPersonal
    End Function

    ''' ************************************************************************************************************
    ''' ヘッダー行を作成（住民税）
    ''' </summary>
    ''' <param name="dtTbl"></param>
    ''' <param name="DOC_TITLE"></param>
    ''' <param name="strPivotIn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IniHeadInfo(ByVal dtTbl As DataTable, ByVal DOC_TITLE As String, ByVal strPivotIn As ArrayList) As DataRow
        ' Builds the header row: each month column holds the full-width month number followed by
        ' 月, and the 13th column holds 計. strPivotIn must already include "計" as its 13th entry
        ' for the total column to get a heading.
        Dim rowPersonal As DataRow = dtTbl.NewRow
        rowPersonal("タイトル") = DOC_TITLE
        rowPersonal("自治体名") = "自治体"
        Dim HeaderLine As Integer = 0
        For Each prefix As String In strPivotIn
            HeaderLine += 1
            If HeaderLine = ColType.Kei Then   ' 列数=13なら
                rowPersonal("計") = "計"
            Else     ' 列数<>13なら
                rowPersonal("住民税納付額" + HeaderLine.ToString) = StrConv(Integer.Parse(prefix.Substring(4, 2)).ToString, VbStrConv.Wide) + "月"
            End If
        Next
        Return rowPersonal
    End Function

    ''' ************************************************************************************************************
    ''' 個人用データセットの初期化
    ''' </summary>
    ''' <param name="strPivotIn"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function IniDataSet(ByVal strPivotIn As ArrayList) As DataSet
        ' Defines the PersonalData table: タイトル, 自治体名, one 住民税納付額n column for each entry in
        ' strPivotIn numbered from 1, then 計, all typed as String. The DataSet and table names
        ' become element names in the XML written by WriteXml, so renaming them changes the
        ' document that CsvExport transforms.
        Dim dsTmp As New DataSet("JuminzeiSyukeiKobetu")
        Dim dtTbl As DataTable = dsTmp.Tables.Add("PersonalData")

        'フィールド設定
        dtTbl.Columns.Add("タイトル", GetType(String))
        dtTbl.Columns.Add("自治体名", GetType(String))

        Dim HeaderLine As Integer = 0
        For Each prefix As String In strPivotIn
            HeaderLine = HeaderLine + 1
            dtTbl.Columns.Add("住民税納付額" + HeaderLine.ToString, GetType(String))
        Next

        dtTbl.Columns.Add("計", GetType(String))

        Return dsTmp
    End Function

    ''' <summary>
    ''' Transforms the XML written by XmlExport with JuminzeiSyukei.xslt from the application's
    ''' P_XLT folder and writes the result to _csvPath in Shift-JIS. The CSV layout comes entirely
    ''' from the stylesheet; this method only joins the input, the stylesheet and the output.
    ''' XmlExport must have written the file first, or the load fails.
    ''' </summary>
    Private Sub CsvExport()
        Dim TemplateXslt As String = TEMPLATE_XSLT                                                       '住民税に渡されるxsltテンプレートをセット
        Dim ExportXML As String = EXPORT_XML                                                             '住民税に渡される出力結果xmlをセット

        ' 処理用XSLT名
        Dim xslPath As String = My.Application.Info.DirectoryPath + "\\P_XLT\\" + TemplateXslt

        ' XSLTプロセッサインスタンス生成とXSLTをロード
        Dim xlsTransform As XslCompiledTransform = New XslCompiledTransform()
        xlsTransform.Load(xslPath)

        ' 処理用XML名(テンポラリフォルダに出力したXML)
        Dim xmlPath As String = Path.GetTempPath() + My.Application.Info.AssemblyName + "\" + ExportXML

        ' XMLドキュメントインスタンス生成とXMLをロード
        Dim doc As XmlDocument = New XmlDocument()
        ' With no resolver set, the loader does not fetch external resources referenced by the
        ' file.
        doc.XmlResolver = Nothing
        ' The writer opens _csvPath directly, so an existing file at that path is overwritten;
        ' Close after Transform flushes the output.
        doc.Load(xmlPath)

        ' XMLライター生成(指定したCSVファイル)
        Dim writer As XmlTextWriter = New XmlTextWriter(_csvPath, System.Text.Encoding.GetEncoding("shift-jis"))                    ' XMLを出力するファイル名

        ' データ転送
        xlsTransform.Transform(doc.CreateNavigator, Nothing, writer)

        ' XMLライターのクリア
        writer.Close()

    End Sub

End Class
