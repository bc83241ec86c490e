' Builds the labour-insurance report output in two forms: pages of an Excel template filled
' through the form's shared XlsReport object, and rows in DataTables. The Ini* helpers create
' header rows with DataTable.NewRow and return them without adding them, so the caller decides
' where they go. The print helpers write to named template cells at a row offset y and return y +
' 1, so a caller can chain headings and total rows down the page. A page must already be started
' with a *NextPage method before any cell is written. The bonus headings on both outputs depend on
' the shared fields SyouyoNo_6 and SyouyoNo_12.
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls

Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    'データテーブルの列見出し情報を初期化データを元に作成する（賞与集計データテーブル用）
    Private Function IniSyukeiColHeadInfo(ByVal dtTbl As DataTable, _
                                               ByVal ShikyuKubun As String, _
                                               ByVal ShikyuNen As String, _
                                               ByVal ShikyuGetu As String, _
                                               ByVal RosaiEvverelTaishoNinzu As String, _
                                               ByVal RosaiEvverelTaishoSikyuGaku As String, _
                                               ByVal RosaiEvverelTaishoGaiNinzu As String, _
                                               ByVal RosaiEvverelTaishoGaiSikyuGaku As String, _
                                               ByVal RosaiGokeiNinzu As String, _
                                               ByVal RosaiGokeiShikyuGaku As String, _
                                               ByVal EvverelNinzu As String, _
                                               ByVal EvverelShikyuGaku As String, _
                                               ByVal EvverelGokeiNinzu As String, _
                                               ByVal EvverelGokeiShikyuGaku As String, _
                                               ByVal EvverelNaiKoreishaNinzu As String, _
                                               ByVal EvverelNaiKoreishaShikyuGaku As String) As DataRow

        ' NewRow gives a row with dtTbl's columns that is not yet in dtTbl.Rows, so the caller
        ' must add it or it never appears. Every column named below must exist in dtTbl, or the
        ' DataRow indexer throws. All counts and amounts arrive as strings, so the caller does any
        ' number formatting before this call.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("支給区分") = ShikyuKubun
        dr("給与支給年") = ShikyuNen
        dr("給与支給月") = ShikyuGetu
        dr("給与労災雇用対象人数") = RosaiEvverelTaishoNinzu
        dr("給与労災雇用対象支給額") = RosaiEvverelTaishoSikyuGaku
        dr("給与労災雇用対象外人数") = RosaiEvverelTaishoGaiNinzu
        dr("給与労災雇用対象外支給額") = RosaiEvverelTaishoGaiSikyuGaku
        dr("給与労災合計人数") = RosaiGokeiNinzu
        dr("給与労災合計支給額") = RosaiGokeiShikyuGaku
        dr("給与雇用人数") = EvverelNinzu
        dr("給与雇用支給額") = EvverelShikyuGaku
        dr("給与雇用合計人数") = EvverelGokeiNinzu
        dr("給与雇用合計支給額") = EvverelGokeiShikyuGaku
        dr("給与雇用内高齢者人数") = EvverelNaiKoreishaNinzu
        dr("給与雇用内高齢者支給額") = EvverelNaiKoreishaShikyuGaku
        IniSyukeiColHeadInfo = dr
    End Function
    'データテーブルの列見出し情報を初期化データを元に作成する
    Private Function IniColHeadInfo(ByVal dtTbl As DataTable, _
                                ByVal Shimei As String, _
                                ByVal Haizoku As String, _
                                ByVal Kyuyo4 As String, _
                                ByVal Kyuyo5 As String, _
                                ByVal Kyuyo6 As String, _
                                ByVal Kyuyo7 As String, _
                                ByVal Kyuyo8 As String, _
                                ByVal Kyuyo9 As String, _
                                ByVal Kyuyo10 As String, _
                                ByVal Kyuyo11 As String, _
                                ByVal Kyuyo12 As String, _
                                ByVal Kyuyo1 As String, _
                                ByVal Kyuyo2 As String, _
                                ByVal Kyuyo3 As String, _
                                ByVal Gokei As String) As DataRow

        ' The month columns run 4 through 12 and then 1 through 3. This is the same order as the
        ' sheet headings written by TingindaichouNextPage, so the table header and the printed
        ' header line up.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("氏名") = Shimei
        dr("配属名") = Haizoku
        dr("給与4") = Kyuyo4
        dr("給与5") = Kyuyo5
        dr("給与6") = Kyuyo6
        dr("給与7") = Kyuyo7
        dr("給与8") = Kyuyo8
        dr("給与9") = Kyuyo9
        dr("給与10") = Kyuyo10
        dr("給与11") = Kyuyo11
        dr("給与12") = Kyuyo12
        dr("給与1") = Kyuyo1
        dr("給与2") = Kyuyo2
        dr("給与3") = Kyuyo3
        ' The bonus heading appears only when the matching shared index is zero or more. For
        ' example, SyouyoNo_6 = -1 leaves 賞与1 as an empty string. TingindaichouNextPage applies
        ' the same test to the sheet.
        If SyouyoNo_6 >= 0 Then
            dr("賞与1") = "６月賞与"
        Else
            dr("賞与1") = ""
        End If
        If SyouyoNo_12 >= 0 Then
            dr("賞与2") = "１２月賞与"
        Else
            dr("賞与2") = ""
        End If
        ' The total heading is passed in by the caller, unlike the bonus headings, which are fixed
        ' text.
        dr("合計") = Gokei
        IniColHeadInfo = dr
    End Function

    'データテーブルの列見出し情報を初期化データを元に作成する
    Private Function IniSyozokuHeadInfo(ByVal dtTbl As DataTable, _
                               ByVal Shimei As String) As DataRow

        ' Only the name column is set. Every other column keeps its column default, and the row is
        ' returned unattached like the other Ini* rows.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("氏名") = Shimei
        IniSyozokuHeadInfo = dr
    End Function
    'データテーブルの列見出し情報を初期化データを元に作成する
    Private Function IniSyukeiSyozokuHeadInfo(ByVal dtTbl As DataTable, _
                               ByVal ShikyuKubun As String, _
                               ByVal KyuyoShikyuNen As String) As DataRow

        ' Sets only the pay category and the pay year. The other columns keep their defaults until
        ' the caller fills them or adds the row as it is.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("支給区分") = ShikyuKubun
        dr("給与支給年") = KyuyoShikyuNen
        IniSyukeiSyozokuHeadInfo = dr
    End Function
    'データテーブルの列見出し情報を初期化データを元に作成する
    Private Function IniSyukeiTitleHeadInfo(ByVal dtTbl As DataTable, _
                               ByVal ShikyuKubun As String) As DataRow

        ' Sets only the pay category, giving a title-style row with all other columns at their
        ' defaults.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("支給区分") = ShikyuKubun
        IniSyukeiTitleHeadInfo = dr
    End Function
    Private Function IniTitleHeadInfo(ByVal dtTbl As DataTable, _
                              ByVal Shimei As String, _
                              ByVal Haizoku As String) As DataRow

        ' Sets the name and assignment columns only. The row is returned unattached for the caller
        ' to add.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("氏名") = Shimei
        dr("配属名") = Haizoku
        IniTitleHeadInfo = dr
    End Function

    Private Sub GaisanXLSPrint()
        ' The template is loaded from the P_XLT folder under the application's directory. The file
        ' must exist there when the report runs.
        XlsReport = New XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\労働保険.XLT"

        ' A new preview form is created for each print. Its viewer is cleared so no earlier
        ' document shows before this one is assigned.
        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "労働保険概算"

        ' The calls go in this order: start the report, bind the file, open a page, close the
        ' page, end the report. Only after that is the document handed to the viewer.
        XlsReport.Report.Start()
        XlsReport.Report.File()
        GaisanNextPage(1)

        ' Closes the page that GaisanNextPage opened with Page.Start.
        XlsReport.Page.End()
        XlsReport.Report.End()

        ' TotalCount is read after Report.End, so it holds the final page count. ShowDialog is
        ' modal with this form as owner and returns when the preview is closed.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)

    End Sub
    Public Function GaisanNextPage(ByVal PageCount As Integer) As ErrorNo
        ' Opens one page from the template sheet named here and writes no cells. The return value
        ' is the library's ErrorNo as it stands after Page.Start.
        XlsReport.Page.Start("労働保険概算１", "1")
        GaisanNextPage = XlsReport.ErrorNo   'エラー返し
    End Function
    Public Function TingindaichouNextPage(ByVal PageCount As Integer, ByVal SyozokuName As String) As ErrorNo
        XlsReport.Page.Start("労働保険算定賃金台帳", "1")
        ' The text before the date pattern holds no format specifiers, so it is copied as a
        ' literal prefix. The result is that prefix followed by the current date as
        ' year-month-day.
        XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)
        ' For example, PageCount = 3 gives the half-width label followed by 3.
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString()
        XlsReport.Cell("**所属名").Value = SyozokuName
        ' Offset (0, 0) writes the marker cells themselves as column headings. Detail and total
        ' rows use the same markers with a row offset y, as in EvverelHokenTitle and
        ' TinginGokeiPrint.
        XlsReport.Cell("**氏名", 0, 0).Value = "氏　　名"
        XlsReport.Cell("**配属名", 0, 0).Value = "配　　属"
        XlsReport.Cell("**給与4", 0, 0).Value = "４月"
        XlsReport.Cell("**給与5", 0, 0).Value = "５月"
        XlsReport.Cell("**給与6", 0, 0).Value = "６月"
        XlsReport.Cell("**給与7", 0, 0).Value = "７月"
        XlsReport.Cell("**給与8", 0, 0).Value = "８月"
        XlsReport.Cell("**給与9", 0, 0).Value = "９月"
        XlsReport.Cell("**給与10", 0, 0).Value = "１０月"
        XlsReport.Cell("**給与11", 0, 0).Value = "１１月"
        XlsReport.Cell("**給与12", 0, 0).Value = "１２月"
        XlsReport.Cell("**給与1", 0, 0).Value = "１月"
        XlsReport.Cell("**給与2", 0, 0).Value = "２月"
        XlsReport.Cell("**給与3", 0, 0).Value = "３月"
        ' Uses the same non-negative test as IniColHeadInfo, so a bonus column with no index keeps
        ' an empty heading on the sheet too.
        If SyouyoNo_6 >= 0 Then
            XlsReport.Cell("**賞与1", 0, 0).Value = "６月賞与"
        Else
            XlsReport.Cell("**賞与1", 0, 0).Value = ""
        End If
        If SyouyoNo_12 >= 0 Then
            XlsReport.Cell("**賞与2", 0, 0).Value = "１２月賞与"
        Else
            XlsReport.Cell("**賞与2", 0, 0).Value = ""
        End If
        XlsReport.Cell("**合計", 0, 0).Value = "合　　計"

        ' ErrorNo is read once, after every cell write, so it reflects the library state at the
        ' end of the page setup.
        TingindaichouNextPage = XlsReport.ErrorNo   'エラー返し
    End Function
    ''' <summary>
    ''' Writes the employment-insurance group heading at row offset y and returns y + 1, the next
    ''' free row. EvverelHoken = 0 means with insurance; any other value means without.
    ''' </summary>
    Private Function EvverelHokenTitle(ByVal EvverelHoken As Integer, ByVal y As Integer) As Integer
        ' Only the first colour differs between the two groups. The second is the same value in
        ' both branches.
        Dim nColorFore As xlColor
        Dim nColorBack As xlColor
        If EvverelHoken = 0 Then
            ' Only the name column gets text. The other columns in this row receive colour but no
            ' value.
            XlsReport.Cell("**氏名", 0, y).Value = "【雇用保険あり】"
            nColorFore = 1879048234 '色（VBAのIntColor参照）
            nColorBack = 1879048200 '色（VBAのIntColor参照）
        Else
            XlsReport.Cell("**氏名", 0, y).Value = "【雇用保険なし】"
            nColorFore = 1879048219 '色（VBAのIntColor参照）
            nColorBack = 1879048200 '色（VBAのIntColor参照）
        End If
        ' The first colour goes to the background and the second to the font. The same pair is
        ' applied to every column from name through total, so the heading forms one coloured band
        ' across the row.
        XlsReport.Cell("**氏名", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**氏名", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**配属名", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**配属名", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**給与4", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与4", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与5", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与5", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与6", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与6", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与7", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与7", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与8", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与8", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与9", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与9", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与10", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与10", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与11", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与11", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与12", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与12", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与1", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与1", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与2", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与2", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与3", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与3", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**賞与1", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**賞与1", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**賞与2", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**賞与2", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**合計", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**合計", 0, y).Attr.FontColor = nColorBack

        ' For example, y = 3 writes row offset 3 and returns 4, where the caller writes the next
        ' line.
        EvverelHokenTitle = y + 1
    End Function
    ''' <summary>
    ''' This is the CSV counterpart of EvverelHokenTitle, with the same rule: 0 means with insurance,
    ''' anything else means without. Only the name column is filled.
    ''' </summary>
    Private Sub EvverelHokenTitleCsv(ByVal dtTbl As DataTable, ByVal EvverelHoken As Integer)
        ' Unlike the Ini* helpers, this adds its row to dtTbl at once. Columns other than the name
        ' stay at their defaults.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        If EvverelHoken = 0 Then
            dr("氏名") = "【雇用保険あり】"
        Else
            dr("氏名") = "【雇用保険なし】"
        End If
        dtTbl.Rows.Add(dr)
    End Sub
    '社員数と給与をプリント
    Private Function TinginGokeiPrint(ByVal ItemName As String, ByVal EvverelHoken As Integer, _
                                          ByRef Value As stTingin, ByVal strFormat As String, ByVal y As Integer) As Integer
        ' The colours follow the same EvverelHoken rule as EvverelHokenTitle, so the total rows share
        ' the colouring of their group heading.
        Dim nColorFore As xlColor
        Dim nColorBack As xlColor
        ' Uses the same colour pair as EvverelHokenTitle for the same EvverelHoken value.
        If EvverelHoken = 0 Then
            nColorFore = 1879048234 '色（VBAのIntColor参照）
            nColorBack = 1879048200 '色（VBAのIntColor参照）
        Else
            nColorFore = 1879048219 '色（VBAのIntColor参照）
            nColorBack = 1879048200 '色（VBAのIntColor参照）
        End If

        ' The label is written even when every amount is zero, so the row always shows its name.
        XlsReport.Cell("**氏名", 0, y).Value = ItemName   'セル指定 　位置　カレント（コロン１つ）
        ' A zero amount is skipped entirely, so that cell keeps whatever the template holds and no
        ' "0" is printed. A non-zero amount gets the "#,##0" format first; for example, 250000
        ' shows as 250,000.
        If Value.Kyuyo_4 <> 0 Then
            XlsReport.Cell("**給与4", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与4", 0, y).Value = Value.Kyuyo_4
        End If
        If Value.Kyuyo_5 <> 0 Then
            XlsReport.Cell("**給与5", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与5", 0, y).Value = Value.Kyuyo_5
        End If
        If Value.Kyuyo_6 <> 0 Then
            XlsReport.Cell("**給与6", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与6", 0, y).Value = Value.Kyuyo_6
        End If
        If Value.Kyuyo_7 <> 0 Then
            XlsReport.Cell("**給与7", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与7", 0, y).Value = Value.Kyuyo_7
        End If
        If Value.Kyuyo_8 <> 0 Then
            XlsReport.Cell("**給与8", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与8", 0, y).Value = Value.Kyuyo_8
        End If
        If Value.Kyuyo_9 <> 0 Then
            XlsReport.Cell("**給与9", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与9", 0, y).Value = Value.Kyuyo_9
        End If
        If Value.Kyuyo_10 <> 0 Then
            XlsReport.Cell("**給与10", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与10", 0, y).Value = Value.Kyuyo_10
        End If
        If Value.Kyuyo_11 <> 0 Then
            XlsReport.Cell("**給与11", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与11", 0, y).Value = Value.Kyuyo_11
        End If
        If Value.Kyuyo_12 <> 0 Then
            XlsReport.Cell("**給与12", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与12", 0, y).Value = Value.Kyuyo_12
        End If
        If Value.Kyuyo_1 <> 0 Then
            XlsReport.Cell("**給与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与1", 0, y).Value = Value.Kyuyo_1
        End If
        If Value.Kyuyo_2 <> 0 Then
            XlsReport.Cell("**給与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与2", 0, y).Value = Value.Kyuyo_2
        End If
        If Value.Kyuyo_3 <> 0 Then
            XlsReport.Cell("**給与3", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**給与3", 0, y).Value = Value.Kyuyo_3
        End If
        ' The bonus amounts follow the same non-zero rule. Whether they print does not depend on
        ' SyouyoNo_6 or SyouyoNo_12.
        If Value.Syouyo_1 <> 0 Then
            XlsReport.Cell("**賞与1", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与1", 0, y).Value = Value.Syouyo_1
        End If
        If Value.Syouyo_2 <> 0 Then
            XlsReport.Cell("**賞与2", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**賞与2", 0, y).Value = Value.Syouyo_2
        End If

        ' The total is taken from Value as supplied; this method does not add up the months.
        If Value.Gokei <> 0 Then
            XlsReport.Cell("**合計", 0, y).Attr.Format = "#,##0"
            XlsReport.Cell("**合計", 0, y).Value = Value.Gokei
        End If

        ' Colour is applied to every column after the values are written, including the columns
        ' skipped for zero.
        XlsReport.Cell("**氏名", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**氏名", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**配属名", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**配属名", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**給与4", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与4", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与5", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与5", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与6", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与6", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与7", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与7", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与8", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与8", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与9", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与9", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与10", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与10", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与11", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与11", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与12", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与12", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与1", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与1", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与2", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与2", 0, y).Attr.FontColor = nColorBack
        XlsReport.Cell("**給与3", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**給与3", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**賞与1", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**賞与1", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**賞与2", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**賞与2", 0, y).Attr.FontColor = nColorBack

        XlsReport.Cell("**合計", 0, y).Attr.BackColor = nColorFore
        XlsReport.Cell("**合計", 0, y).Attr.FontColor = nColorBack

        ' Returns the next free row offset, the same way EvverelHokenTitle does.
        TinginGokeiPrint = y + 1
    End Function
    Private Sub TinginGokeiCsv(ByVal dtTbl As DataTable, _
                           ByVal ItemName As String, _
                           ByVal EvverelHoken As Integer, _
                           ByRef Value As stTingin, _
                           ByVal strFormat As String)

        ' Builds one total row from the same stTingin fields as TinginGokeiPrint and adds it to
        ' dtTbl at the end.
        Dim dr As DataRow
        dr = dtTbl.NewRow()
        dr("氏名") = ItemName
        ' The assignment column is set to an empty string rather than left at its column default.
        dr("配属名") = ""

        With Value
            ' Each amount becomes an empty string when zero; otherwise it is formatted with
            ' strFormat. For example, strFormat "#,##0" turns 1234567 into "1,234,567", matching
            ' the sheet's number format.
            dr("給与4") = If(.Kyuyo_4 <> 0, .Kyuyo_4.ToString(strFormat), "") '給与の額
            dr("給与5") = If(.Kyuyo_5 <> 0, .Kyuyo_5.ToString(strFormat), "") '給与の額
            dr("給与6") = If(.Kyuyo_6 <> 0, .Kyuyo_6.ToString(strFormat), "") '給与の額
            dr("給与7") = If(.Kyuyo_7 <> 0, .Kyuyo_7.ToString(strFormat), "") '給与の額
            dr("給与8") = If(.Kyuyo_8 <> 0, .Kyuyo_8.ToString(strFormat), "") '給与の額
            dr("給与9") = If(.Kyuyo_9 <> 0, .Kyuyo_9.ToString(strFormat), "") '給与の額
            dr("給与10") = If(.Kyuyo_10 <> 0, .Kyuyo_10.ToString(strFormat), "") '給与の額
            dr("給与11") = If(.Kyuyo_11 <> 0, .Kyuyo_11.ToString(strFormat), "") '給与の額
            dr("給与12") = If(.Kyuyo_12 <> 0, .Kyuyo_12.ToString(strFormat), "") '給与の額
            dr("給与1") = If(.Kyuyo_1 <> 0, .Kyuyo_1.ToString(strFormat), "") '給与の額
            dr("給与2") = If(.Kyuyo_2 <> 0, .Kyuyo_2.ToString(strFormat), "") '給与の額
            dr("給与3") = If(.Kyuyo_3 <> 0, .Kyuyo_3.ToString(strFormat), "") '給与の額
            ' Both bonus columns are filled by the same zero rule no matter whether their headings
            ' were left empty.
            dr("賞与1") = If(.Syouyo_1 <> 0, .Syouyo_1.ToString(strFormat), "")
            dr("賞与2") = If(.Syouyo_2 <> 0, .Syouyo_2.ToString(strFormat), "")
            dr("合計") = If(.Gokei <> 0, .Gokei.ToString(strFormat), "")
        End With

        ' Adding the row last means a failure in any column assignment above leaves dtTbl
        ' unchanged.
        dtTbl.Rows.Add(dr)
    End Sub
End Class
