' Builds a labour insurance summary report from an Excel template with VBReport7 and shows it in a
' modal preview window. SyukeiXLSPrint gives each entry of RoudouKyuyoSyukeiArray its own page,
' writes one salary row for every month in SikyuMonthArray, adds bonus rows from the matching
' entry of RoudouSyouyoSyukeiArray, and then fills the page totals from Gokei. The two
' CheckMaxLines overloads close the current page when a row counter reaches a limit, and open a
' new one through TingindaichouNextPage while the recordset still has rows. XlsReport and
' _viewerControl are form fields that SyukeiXLSPrint replaces at the start of every run.
Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

    '給与計算：労働保険データ
    '賞与計算：労働保険データ

    '-------------------------------------------------------------------------------
    '　関数名　：CheckMaxLines
    '　機能　　：指定された行数以上なら改ページ
    '　備考　　：
    '-------------------------------------------------------------------------------
    '作成日付　：
    '　履歴　　：
    '-------------------------------------------------------------------------------
    Private Function CheckMaxLines(ByRef RS As ADODB.Recordset, ByRef y As Integer, ByVal maxLines As Integer, ByRef PageCount As Integer) As Boolean
        ' The result stays True unless opening the next page fails, so a False result tells the
        ' caller to stop writing rows.
        CheckMaxLines = True
        ' y is the zero-based row on the current page. With maxLines = 20, writing row 19 and then
        ' advancing to y = 20 triggers the break.
        If (y >= maxLines) Then
            PageCount = PageCount + 1
            y = 0

            ' The full page is ended even when the recordset is exhausted, so the last page is
            ' closed before the caller moves on.
            XlsReport.Page.End()
            'データのないページは次の改ページを行わない
            If RS.EOF = False Then
                ' The new page heading takes its 所属名 from the recordset's current record, so RS
                ' must already sit on the next row to be printed.
                If TingindaichouNextPage(PageCount, RS.Fields("所属名").Value.ToString) <> AdvanceSoftware.VBReport7.ErrorNo.NoError Then
                    ' The error text comes from XlsReport.ErrorMessage, and the box is owned by
                    ' this form so it stays on top of it.
                    System.Windows.Forms.MessageBox.Show(Me, XlsReport.ErrorMessage, _
                                                   System.Windows.Forms.Application.ProductName, _
                                                   System.Windows.Forms.MessageBoxButtons.OK, _
                                                   System.Windows.Forms.MessageBoxIcon.Error)
                    CheckMaxLines = False
                    'エラー？
                    Exit Function
                Else
                    ' After a successful page break y becomes 1 rather than 0, so the first data
                    ' row on the new page is written at offset 1.
                    y = y + 1
                End If
            End If
        End If
    End Function
    '-------------------------------------------------------------------------------
    '　関数名　：CheckMaxLines
    '　機能　　：指定された行数以上なら改ページ
    '　備考　　：
    '-------------------------------------------------------------------------------
    '作成日付　：
    '　履歴　　：
    '-------------------------------------------------------------------------------
    Private Function CheckMaxLines(ByRef RS As ADODB.Recordset, ByRef y As Integer, ByVal maxLines As Integer, ByRef PageCount As Integer, ByVal SyozokuName As String) As Boolean
        ' This overload does the same page break, but the heading name comes from SyozokuName. RS
        ' is only checked for EOF, so callers may group rows under a name that is not a recordset
        ' column.
        CheckMaxLines = True
        If (y >= maxLines) Then
            PageCount = PageCount + 1
            y = 0

            XlsReport.Page.End()
            'データのないページは次の改ページを行わない
            If RS.EOF = False Then
                ' A page opened with a name whose rows are about to be printed keeps the heading
                ' in step with the data that follows.
                If TingindaichouNextPage(PageCount, SyozokuName) <> AdvanceSoftware.VBReport7.ErrorNo.NoError Then
                    System.Windows.Forms.MessageBox.Show(Me, XlsReport.ErrorMessage, _
                                                   System.Windows.Forms.Application.ProductName, _
                                                   System.Windows.Forms.MessageBoxButtons.OK, _
                                                   System.Windows.Forms.MessageBoxIcon.Error)
                    CheckMaxLines = False
                    'エラー？
                    Exit Function
                Else
                    ' As in the other overload, the new page starts writing at row offset 1.
                    y = y + 1
                End If
            End If
        End If
    End Function
    '-------------------------------------------------------------------------------
    '　関数名　：SyukeiXLSPrint()
    '　機能　　：労働保険集計データを印刷する
    '　備考　　：
    '-------------------------------------------------------------------------------
    '作成日付　：2016/08/19
    '　履歴　　：2017/03/14 合計が表示されるように修正
    '-------------------------------------------------------------------------------
    Private Sub SyukeiXLSPrint(ByVal syoriYear As ModuleComboListBox.ComboItem, ByVal Syozoku As ModuleComboListBox.ComboItem)
        ' RoudouNinzu holds the aggregate for the month being printed and is overwritten on each
        ' matched month.
        Dim RoudouNinzu As stRoudouSyukei
        Dim y As Integer = 0

        Dim monthIncrement As Integer
        Dim year As Integer
        Dim yyyymm As Integer
        Dim yyyymmString As String

        Dim kyuyoSyukeiIndex As Integer
        Dim SyodanSyukeiIndex As Integer
        Dim lastshikyuMonth As Integer

        ' The selected year's offset behind the current processing year: with
        ' ClassApplication.SyoriYear = 2024 and a selection of 2022, monthIncrement is 2.
        monthIncrement = ClassApplication.SyoriYear - syoriYear.Data    '該当年がいまの年度の何年前かを取得する

        ' A new report object and preview form are created on every call, so no state from an
        ' earlier print carries over.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\" & "P_XLT\労働保険.XLT"
        _viewerControl = New PPLib.frmPreview

        _viewerControl.WindowState = System.Windows.Forms.FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "労働保険集計"

        ' Report.Start and Report.File must come before any page or cell is written;
        ' SyukeiNextPage opens each page after this.
        XlsReport.Report.Start()
        XlsReport.Report.File()

        RoudouNinzu = New stRoudouSyukei
        ' Each 所属 gets at least one page, holding its salary block, its bonus block and its
        ' totals.
        For Each RoudouKyuyoSyukeiSyozoku As stSyozokuRoudouSyukei In RoudouKyuyoSyukeiArray
            'ページの出力
            SyukeiNextPage(RoudouKyuyoSyukeiSyozoku.SyozokuName)

            ' Both the row offset and the last printed year are reset per page, so the first row
            ' of every page always shows the era year label.
            y = 0
            lastshikyuMonth = -1

            For Each month As Integer In SikyuMonthArray
                ' April to December belong to the fiscal year's own calendar year, and January to
                ' March to the following one. With SyoriYear 2024 and monthIncrement 0, month 5
                ' gives 2024*100+5 = 202405, and month 2 gives year -1, so (2024+1)*100+2 =
                ' 202502.
                If month >= 4 And month <= 12 Then
                    year = 0 + monthIncrement
                Else
                    year = 0 + monthIncrement - 1
                End If

                yyyymm = ((ClassApplication.SyoriYear - year) * 100) + month
                ' A negative index means the 所属 has no salary aggregate for that yyyymm, which
                ' leads to the branch that prints only the month labels.
                kyuyoSyukeiIndex = GetKyuyoIndex(RoudouKyuyoSyukeiSyozoku, yyyymm)
                If kyuyoSyukeiIndex >= 0 Then
                    RoudouNinzu = CType(RoudouKyuyoSyukeiSyozoku.RoudouSyukei.Item(kyuyoSyukeiIndex), stRoudouSyukei)

                    yyyymmString = ""
                    '給与月が変わる場合は、名称を設定します
                    If lastshikyuMonth <> CInt(RoudouNinzu.SikyuMonth / 100) Then
                        ' The date string is built as year/month/1 (for example "2024/4/1") and
                        ' passed to Gengo. Because the label is only set when the year changes,
                        ' rows later in the same year get a blank year cell.
                        yyyymmString = ModuleDateTime.Gengo(DateTime.Parse(CInt(RoudouNinzu.SikyuMonth / 100) & "/" & RoudouNinzu.SikyuMonth Mod 100 & "/1"))
                    End If
                    ' The cell name identifies a template block and y is the row offset inside it,
                    ' so each month lands on its own line of that block.
                    XlsReport.Cell("**給与支給年", 0, y).Value = yyyymmString
                    XlsReport.Cell("**給与支給月", 0, y).Value = RoudouNinzu.SikyuMonth Mod 100 & "月"
                    lastshikyuMonth = CInt(RoudouNinzu.SikyuMonth / 100)


                    ' Each cell is written only when its value is nonzero, so zero counts and
                    ' amounts print as blanks instead of 0.
                    If Not RoudouNinzu.RousaiKoyou.Ninzu = 0 Then
                        ' The printed covered count adds KoyouUtiRoujin into RousaiKoyou, so 10
                        ' plus 2 prints 12. The cell is gated on RousaiKoyou's own count alone.
                        XlsReport.Cell("**給与労災雇用対象人数", 0, y).Value = RoudouNinzu.RousaiKoyou.Ninzu + RoudouNinzu.KoyouUtiRoujin.Ninzu
                    End If
                    If Not RoudouNinzu.RousaiKoyou.SikyuGaku = 0 Then
                        ' The format is set before the value on each amount cell, so it shows with
                        ' thousands separators, for example 1234567 as 1,234,567.
                        XlsReport.Cell("**給与労災雇用対象支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与労災雇用対象支給額", 0, y).Value = RoudouNinzu.RousaiKoyou.SikyuGaku + RoudouNinzu.KoyouUtiRoujin.SikyuGaku
                    End If
                    If Not RoudouNinzu.RousaiKoyouGai.Ninzu = 0 Then
                        XlsReport.Cell("**給与労災雇用対象外人数", 0, y).Value = RoudouNinzu.RousaiKoyouGai.Ninzu
                    End If
                    If Not RoudouNinzu.RousaiKoyouGai.SikyuGaku = 0 Then
                        XlsReport.Cell("**給与労災雇用対象外支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与労災雇用対象外支給額", 0, y).Value = RoudouNinzu.RousaiKoyouGai.SikyuGaku
                    End If

                    ' The grand total for the row adds all three groups, so 10 covered, 3 not
                    ' covered and 2 older workers print as 15.
                    If RoudouNinzu.RousaiKoyou.Ninzu + RoudouNinzu.RousaiKoyouGai.Ninzu <> 0 Then
                        XlsReport.Cell("**給与労災合計人数", 0, y).Value = RoudouNinzu.RousaiKoyou.Ninzu + RoudouNinzu.RousaiKoyouGai.Ninzu + RoudouNinzu.KoyouUtiRoujin.Ninzu
                    End If
                    If RoudouNinzu.RousaiKoyou.SikyuGaku + RoudouNinzu.RousaiKoyouGai.SikyuGaku <> 0 Then
                        XlsReport.Cell("**給与労災合計支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与労災合計支給額", 0, y).Value = RoudouNinzu.RousaiKoyou.SikyuGaku + RoudouNinzu.RousaiKoyouGai.SikyuGaku + RoudouNinzu.KoyouUtiRoujin.SikyuGaku
                    End If

                    If Not RoudouNinzu.Koyou.Ninzu = 0 Then
                        XlsReport.Cell("**給与雇用人数", 0, y).Value = RoudouNinzu.Koyou.Ninzu
                    End If
                    If Not RoudouNinzu.Koyou.SikyuGaku = 0 Then
                        XlsReport.Cell("**給与雇用支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与雇用支給額", 0, y).Value = RoudouNinzu.Koyou.SikyuGaku
                    End If


                    ' The employment total columns repeat the employment count and amount for the
                    ' same row.
                    If Not RoudouNinzu.Koyou.Ninzu = 0 Then
                        XlsReport.Cell("**給与雇用合計人数", 0, y).Value = RoudouNinzu.Koyou.Ninzu
                    End If
                    If Not RoudouNinzu.Koyou.SikyuGaku = 0 Then
                        XlsReport.Cell("**給与雇用合計支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与雇用合計支給額", 0, y).Value = RoudouNinzu.Koyou.SikyuGaku
                    End If


                    If Not RoudouNinzu.KoyouUtiRoujin.Ninzu = 0 Then
                        XlsReport.Cell("**給与雇用内高齢者人数", 0, y).Value = RoudouNinzu.KoyouUtiRoujin.Ninzu
                    End If
                    If Not RoudouNinzu.KoyouUtiRoujin.SikyuGaku = 0 Then
                        XlsReport.Cell("**給与雇用内高齢者支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与雇用内高齢者支給額", 0, y).Value = RoudouNinzu.KoyouUtiRoujin.SikyuGaku
                    End If
                Else
                    ' For a month with no data, only the year and month labels are written and
                    ' every figure cell on that row stays blank.
                    yyyymmString = ""
                    '給与月が変わる場合は、名称を設定します
                    If lastshikyuMonth <> CInt(yyyymm / 100) Then
                        yyyymmString = ModuleDateTime.Gengo(DateTime.Parse(CInt(yyyymm / 100) & "/" & yyyymm Mod 100 & "/1"))
                    End If
                    XlsReport.Cell("**給与支給年", 0, y).Value = yyyymmString
                    XlsReport.Cell("**給与支給月", 0, y).Value = yyyymm Mod 100 & "月"
                    lastshikyuMonth = CInt(yyyymm / 100)
                End If
                ' y advances once per entry of SikyuMonthArray whether or not data exists, so row
                ' positions always follow the month list order.
                y = y + 1
            Next

            '賞与のデータを作成する
            y = 0
            lastshikyuMonth = -1

            ' The bonus aggregate is found by 所属 name, not by position; a negative index leaves
            ' the bonus block empty for this page.
            SyodanSyukeiIndex = GetBumonSyoyoIndex(RoudouKyuyoSyukeiSyozoku.SyozokuName)
            If SyodanSyukeiIndex >= 0 Then
                Dim RoudouSyoyoSyozoku As stSyozokuRoudouSyukei
                Dim RoudouSyoyo As stRoudouSyukei
                RoudouSyoyoSyozoku = CType(RoudouSyouyoSyukeiArray(SyodanSyukeiIndex), stSyozokuRoudouSyukei)
                ' Bonus rows print one per stored entry, in list order, with no gaps for months
                ' without a bonus.
                For dataIndex As Integer = 0 To RoudouSyoyoSyozoku.RoudouSyukei.Count - 1
                    RoudouSyoyo = CType(RoudouSyoyoSyozoku.RoudouSyukei.Item(dataIndex), stRoudouSyukei)
                    yyyymmString = ""
                    '賞与月が変わる場合は、名称を設定します
                    If lastshikyuMonth <> CInt(RoudouSyoyo.SikyuMonth / 100) Then
                        yyyymmString = ModuleDateTime.Gengo(DateTime.Parse(CInt(RoudouSyoyo.SikyuMonth / 100) & "/" & RoudouSyoyo.SikyuMonth Mod 100 & "/1"))
                    End If
                    XlsReport.Cell("**賞与支給年", 0, y).Value = yyyymmString
                    XlsReport.Cell("**賞与支給月", 0, y).Value = RoudouSyoyo.SikyuMonth Mod 100 & "月"
                    lastshikyuMonth = CInt(RoudouSyoyo.SikyuMonth / 100)

                    ' Unlike the salary rows, each bonus cell is gated on the same sum it prints,
                    ' so a row whose count exists only in KoyouUtiRoujin still shows.
                    If Not RoudouSyoyo.RousaiKoyou.Ninzu + RoudouSyoyo.KoyouUtiRoujin.Ninzu = 0 Then
                        XlsReport.Cell("**賞与労災雇用対象人数", 0, y).Value = RoudouSyoyo.RousaiKoyou.Ninzu + RoudouSyoyo.KoyouUtiRoujin.Ninzu
                    End If
                    If Not RoudouSyoyo.RousaiKoyou.SikyuGaku + RoudouSyoyo.KoyouUtiRoujin.SikyuGaku = 0 Then
                        XlsReport.Cell("**賞与労災雇用対象支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**賞与労災雇用対象支給額", 0, y).Value = RoudouSyoyo.RousaiKoyou.SikyuGaku + RoudouSyoyo.KoyouUtiRoujin.SikyuGaku
                    End If
                    If Not RoudouSyoyo.RousaiKoyouGai.Ninzu = 0 Then
                        XlsReport.Cell("**賞与労災雇用対象外人数", 0, y).Value = RoudouSyoyo.RousaiKoyouGai.Ninzu
                    End If
                    If Not RoudouSyoyo.RousaiKoyouGai.SikyuGaku = 0 Then
                        XlsReport.Cell("**賞与労災雇用対象外支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**賞与労災雇用対象外支給額", 0, y).Value = RoudouSyoyo.RousaiKoyouGai.SikyuGaku
                    End If
                    ' The bonus grand total gate and value both include all three groups, for
                    ' example 4, 1 and 1 printing 6.
                    If RoudouSyoyo.RousaiKoyou.Ninzu + RoudouSyoyo.RousaiKoyouGai.Ninzu + RoudouSyoyo.KoyouUtiRoujin.Ninzu <> 0 Then
                        XlsReport.Cell("**賞与労災合計人数", 0, y).Value = RoudouSyoyo.RousaiKoyou.Ninzu + RoudouSyoyo.RousaiKoyouGai.Ninzu + RoudouSyoyo.KoyouUtiRoujin.Ninzu
                    End If
                    If RoudouSyoyo.RousaiKoyou.SikyuGaku + RoudouSyoyo.RousaiKoyouGai.SikyuGaku + RoudouSyoyo.KoyouUtiRoujin.SikyuGaku <> 0 Then
                        XlsReport.Cell("**賞与労災合計支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**賞与労災合計支給額", 0, y).Value = RoudouSyoyo.RousaiKoyou.SikyuGaku + RoudouSyoyo.RousaiKoyouGai.SikyuGaku + RoudouSyoyo.KoyouUtiRoujin.SikyuGaku
                    End If
                    If Not RoudouSyoyo.Koyou.Ninzu = 0 Then
                        XlsReport.Cell("**賞与雇用人数", 0, y).Value = RoudouSyoyo.Koyou.Ninzu
                    End If
                    If Not RoudouSyoyo.Koyou.SikyuGaku = 0 Then
                        XlsReport.Cell("**賞与雇用支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**賞与雇用支給額", 0, y).Value = RoudouSyoyo.Koyou.SikyuGaku
                    End If
                    If Not RoudouSyoyo.Koyou.Ninzu = 0 Then
                        XlsReport.Cell("**賞与雇用合計人数", 0, y).Value = RoudouSyoyo.Koyou.Ninzu
                    End If
                    If Not RoudouSyoyo.Koyou.SikyuGaku = 0 Then
                        XlsReport.Cell("**賞与雇用合計支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**賞与雇用合計支給額", 0, y).Value = RoudouSyoyo.Koyou.SikyuGaku
                    End If
                    If Not RoudouSyoyo.KoyouUtiRoujin.Ninzu = 0 Then
                        XlsReport.Cell("**賞与雇用内高齢者人数", 0, y).Value = RoudouSyoyo.KoyouUtiRoujin.Ninzu
                    End If
                    If Not RoudouSyoyo.KoyouUtiRoujin.SikyuGaku = 0 Then
                        XlsReport.Cell("**賞与雇用内高齢者支給額", 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**賞与雇用内高齢者支給額", 0, y).Value = RoudouSyoyo.KoyouUtiRoujin.SikyuGaku
                    End If
                    ' The row offset only grows with stored bonus entries, so three bonus payments
                    ' fill rows 0 to 2.
                    y = y + 1
                Next
            End If
            '給与計等の内容をセットする #雇用人数
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.Ninzu = 0 Then XlsReport.Cell("**雇用人数").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.Ninzu
            '給与計等の内容をセットする #雇用支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku = 0 Then
                ' The totals cells are addressed by name with no row offset, so each one is a
                ' single cell per page. The values come from the 所属's precomputed Gokei rather
                ' than from summing the rows printed above.
                XlsReport.Cell("**雇用支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**雇用支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku
            End If
            '給与計等の内容をセットする #雇用合計支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku = 0 Then
                XlsReport.Cell("**雇用合計支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**雇用合計支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku
            End If
            '給与計等の内容をセットする #雇用内高齢者支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.KoyouUtiRoujin.SikyuGaku = 0 Then
                XlsReport.Cell("**雇用内高齢者支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**雇用内高齢者支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.KoyouUtiRoujin.SikyuGaku
            End If
            '給与計等の内容をセットする #労災雇用対象人数
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyou.Ninzu = 0 Then
                ' As on the monthly rows, older workers are folded into the covered total, so a
                ' Gokei of 120 covered and 8 older prints 128.
                XlsReport.Cell("**労災雇用対象人数").Value = RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyou.Ninzu + RoudouKyuyoSyukeiSyozoku.Gokei.KoyouUtiRoujin.Ninzu
            End If
            '給与計等の内容をセットする #労災雇用対象支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyou.SikyuGaku = 0 Then
                XlsReport.Cell("**労災雇用対象支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**労災雇用対象支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyou.SikyuGaku + RoudouKyuyoSyukeiSyozoku.Gokei.KoyouUtiRoujin.SikyuGaku
            End If
            '給与計等の内容をセットする #労災雇用対象外人数
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyouGai.Ninzu = 0 Then
                ' Each totals cell keeps the blank-on-zero rule of the row cells.
                XlsReport.Cell("**労災雇用対象外人数").Value = RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyouGai.Ninzu
            End If
            '給与計等の内容をセットする #労災雇用対象外支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyouGai.SikyuGaku = 0 Then
                XlsReport.Cell("**労災雇用対象外支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**労災雇用対象外支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyouGai.SikyuGaku
            End If
            '給与計等の内容をセットする #労災合計支給額
            If RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyou.SikyuGaku + RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyouGai.SikyuGaku <> 0 Then
                ' This cell is only written when covered plus not-covered amounts is nonzero,
                ' using the values shown on the next line.
                XlsReport.Cell("**労災合計支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**労災合計支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku + RoudouKyuyoSyukeiSyozoku.Gokei.RousaiKoyouGai.SikyuGaku
            End If
            '給与計等の内容をセットする #雇用人数
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.Ninzu = 0 Then XlsReport.Cell("**雇用人数").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.Ninzu

            '給与計等の内容をセットする #雇用支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku = 0 Then
                ' These cells were already set above with the same Gokei values, so this second
                ' write leaves the output as it was.
                XlsReport.Cell("**雇用支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**雇用支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku
            End If
            '給与計等の内容をセットする #雇用合計支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku = 0 Then
                XlsReport.Cell("**雇用合計支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**雇用合計支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.Koyou.SikyuGaku
            End If
            '給与計等の内容をセットする #雇用内高齢者支給額
            If Not RoudouKyuyoSyukeiSyozoku.Gokei.KoyouUtiRoujin.SikyuGaku = 0 Then
                XlsReport.Cell("**雇用内高齢者支給額").Attr.Format = "#,##0"
                XlsReport.Cell("**雇用内高齢者支給額").Value = RoudouKyuyoSyukeiSyozoku.Gokei.KoyouUtiRoujin.SikyuGaku
            End If
            ' Ending the page here keeps each 所属 on its own page, before the next SyukeiNextPage
            ' call opens a fresh one.
            XlsReport.Page.End()
        Next

        XlsReport.Page.End()

        ' Report.End finishes the document; the page count and Document read below are only
        ' complete after this call.
        XlsReport.Report.End()

        ' The preview needs the total page count before it is given the document, so its page
        ' navigation covers every 所属 page.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        ' ShowDialog is modal and owned by this form, so the method returns only after the user
        ' closes the preview.
        _viewerControl.ShowDialog(Me)


    End Sub
End Class
