' Builds the labour-insurance wage ledger from an Excel template and shows it in a modal preview.
' Ledger rows are joined to the affiliation and assignment masters so they sort in master order,
' then read once, front to back. Each row prints one person's pay for April through March plus two
' bonus columns and adds them to running totals for its 分類 group and to an insured-only breakdown.
' When the next row has a different 分類, the method prints the subtotal, the excluded-item lines
' and the payable amount. When the affiliation changes or the rows run out, it also prints the
' insured totals and breakdown, and on a change it starts a new page. The helper methods on this
' form write those blocks and return the next print line, and CheckMaxLines runs between blocks
' and stops the method when it returns False.
Partial Public Class FormOther_RoudouSyukei
    Inherits System.Windows.Forms.Form

#Region "賃金台帳印刷処理(エクセル)"
    ''' <summary>
    ''' 賃金台帳印刷処理
    ''' </summary>
    ''' <param name="Syozoku">現在選択中の所属情報</param>
    Private Sub TinginXLSPrint(ByVal Syozoku As ModuleComboListBox.ComboItem)
        ' Starts at 1 for the first affiliation's page and goes up by one each time an affiliation
        ' closes and a new page is started.
        Dim EvverelIinnkaiPrintNo As Integer = 1            '雇用保険印刷ページ
        Dim Tingin As ADODB.Recordset                    '賃金台帳データリセット
        Dim EvverelGaiKomoku As ADODB.Recordset             '雇用保険対象外項目データリセット
        Dim strsql As System.Text.StringBuilder          'SQL分
        Dim ShozokuName As String = ""                     '所属名
        ' Row offset on the current page, passed as the third argument of every Cell call and
        ' returned, advanced, by each print helper; it restarts at 0 on each new affiliation page.
        Dim Line As Integer = 0                          'エクセル印字位置
        Dim KonkaiNinzu As String = ""                     '今回人数(文字)
        ' Per-group monthly amounts, loaded from EvverelGokei before each row and stored back
        ' after it.
        Dim EvverelSikyu As New stTingin                    '雇用保険対象者支給額
        ' Per-group monthly counts of non-null pay fields, handled the same way as EvverelSikyu.
        Dim EvverelNinzu As New stTingin                    '雇用保険対象者人数
        ' Keeps both groups' totals in separate member pairs, so one affiliation's 分類 0 rows and
        ' other rows can build up side by side without overwriting each other.
        Dim EvverelGokei As New stGokei                     '雇用保険対象者合計
        ' Insured-only breakdown for the whole affiliation; unlike the per-group totals, it is
        ' cleared only when the affiliation changes.
        Dim RoudouJintkus As New stRoujin                '労働者人員等累計
        ' Holds -1 until the first row sets it from 分類; from then on it is the 分類 of the group
        ' being printed, and it selects which total pair and which excluded-item accumulator is
        ' used.
        Dim EvverelFlag As Integer = -1                      '1:雇用保険該当者 0:雇用保険非該当者
        Dim EvverelGaiSikyu As New stTingin                 '雇用保険対象外の賃金(区分0)
        Dim EvverelGaiKyuyo As New stTingin                 '雇用保険対象外の賃金(区分0以外)
        ' True from Report.Start until the normal Report.End, so the Finally block can end and
        ' dispose the report when an exception or an early Exit Sub leaves it open.
        Dim ReportOpen As Boolean = False                    'レポート作成中

        '賞与月の配列№を取得
        For Idx As Integer = 0 To SyouyoMonthArray.Count - 1
            ' Turns the bonus months into 1-based positions so that the bonus columns can be named
            ' by index; for example, months {"6","12"} give SyouyoNo_6 = 1 and SyouyoNo_12 = 2, so
            ' fields 賞与1 and 賞与2 are read.
            If CInt(SyouyoMonthArray(Idx)) = 6 Then
                SyouyoNo_6 = Idx + 1
            ElseIf CInt(SyouyoMonthArray(Idx)) = 12 Then
                SyouyoNo_12 = Idx + 1
            End If
        Next

        'ADO
        strsql = New System.Text.StringBuilder
        ' Excluded items, sorted by 項目ID; later their Filter is set to one affiliation and 分類 at a
        ' time, and ADO moves to the first matching record, so each group's scan starts from the
        ' beginning.
        strsql.AppendLine("SELECT")
        strsql.AppendLine("  *")
        strsql.AppendLine("FROM")
        strsql.AppendLine("  P_賃金台帳_雇用保険対象外")
        strsql.AppendLine("ORDER BY")
        strsql.AppendLine("  項目ID")
        EvverelGaiKomoku = New ADODB.Recordset
        ' Opened with a keyset cursor because it is filtered and scanned again for every group,
        ' unlike the ledger recordset, which is read only once.
        EvverelGaiKomoku.Open(strsql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockReadOnly)
        strsql = New System.Text.StringBuilder
        ' The LEFT JOINs keep ledger rows that have no matching master entry, and the master IDs
        ' are used only for sorting.
        strsql.AppendLine("SELECT")
        strsql.AppendLine("  P_賃金台帳.*,")
        strsql.AppendLine("  LINK_所属マスター.所属ID,")
        strsql.AppendLine("  LINK_配属マスター.配属ID")
        strsql.AppendLine("FROM")
        strsql.AppendLine("  ((P_賃金台帳")
        strsql.AppendLine("  LEFT JOIN LINK_所属マスター ON P_賃金台帳.所属名 = LINK_所属マスター.所属名)")
        strsql.AppendLine("  LEFT JOIN LINK_配属マスター ON P_賃金台帳.配属名 = LINK_配属マスター.配属名)")
        ' This sort puts all rows of one affiliation and 分類 next to each other, which the loop
        ' depends on: it finds group boundaries only by comparing each row with the one before it.
        strsql.AppendLine("ORDER BY")
        strsql.AppendLine("  LINK_所属マスター.所属ID,")
        strsql.AppendLine("  P_賃金台帳.所属名,")
        strsql.AppendLine("  P_賃金台帳.分類,")
        strsql.AppendLine("  LINK_配属マスター.配属ID,")
        strsql.AppendLine("  P_賃金台帳.配属名,")
        strsql.AppendLine("  P_賃金台帳.ﾌﾘｶﾞﾅ")
        Tingin = New ADODB.Recordset
        ' Forward-only: the loop never moves back, and it detects group breaks by checking the row
        ' it lands on after MoveNext.
        Tingin.Open(strsql.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' An empty ledger creates no report and shows no preview; the Finally block still
            ' closes both recordsets.
            If Tingin.EOF = False Then
                XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
                ' The template is loaded from the P_XLT folder under the application directory.
                XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\労働保険.XLT"
                _viewerControl = New PPLib.frmPreview
                _viewerControl.WindowState = Windows.Forms.FormWindowState.Maximized
                _viewerControl.ViewerControl1.Clear()
                _viewerControl.DocumentTitle = "労働保険算定賃金台帳"
                XlsReport.Report.Start()
                ' Set right after Start so that any failure from here on is cleaned up in Finally.
                ReportOpen = True
                XlsReport.Report.File()
                ' The first row's affiliation name heads the first page and is the name later rows
                ' are compared against.
                ShozokuName = Tingin.Fields("所属名").Value.ToString
                'ページ作成
                TingindaichouNextPage(EvverelIinnkaiPrintNo, ShozokuName)
                ' The first data row sits one row below the page start, the same as after each
                ' later page change.
                Line += 1
                '雇用保険区分
                EvverelFlag = CInt(Tingin.Fields("分類").Value)
                '雇用保険区分別のタイトル
                Line = EvverelHokenTitle(EvverelFlag, Line)
                '雇用保険対象外の賃金
                EvverelGaiSikyu = New stTingin
                EvverelGaiKyuyo = New stTingin
                RoudouJintkus = New stRoujin
                ' Declared outside the loop but set back to 0 at the top of each row, so it holds
                ' only the current person's total.
                Dim KonkaiSikyuGoukei As Integer
                While Tingin.EOF = False
                    ' Reused for each pay field in turn; it holds the last converted value.
                    Dim intSyuuseikei As Integer = 0
                    KonkaiSikyuGoukei = 0
                    ' Counts how many pay and bonus fields in this row are non-null, including
                    ' zero values.
                    Dim Ninzu As Integer = 0
                    ' Loads the running totals of the current group. They are stored back after
                    ' the row is added, so these two If blocks must stay paired. With 分類 = 0 the
                    ' EvverelNinzu/EvverelSikyu pair is used; any other value uses the EvverelGai pair.
                    If EvverelFlag = 0 Then
                        EvverelNinzu = EvverelGokei.EvverelNinzu
                        EvverelSikyu = EvverelGokei.EvverelSikyu
                    Else
                        EvverelNinzu = EvverelGokei.EvverelGaiNinzu
                        EvverelSikyu = EvverelGokei.EvverelGaiSikyu
                    End If
                    '名前印字
                    XlsReport.Cell("**氏名", 0, Line).Value = Tingin.Fields("氏名").Value.ToString
                    XlsReport.Cell("**配属名", 0, Line).Value = Tingin.Fields("配属名").Value.ToString

                    ' An insured person is only someone whose 雇用保険 value is 2; CInt raises an
                    ' error if that field is DBNull.
                    Dim K_Hoken As Boolean = CInt(Tingin.Fields("雇用保険").Value) = 2 '雇用保険加入者

                    '給与4～12月支給
                    If IsDBNull(Tingin.Fields("給与4").Value) = False Then
                        ' CInt rounds a fractional amount to the nearest integer, so the totals
                        ' add up the rounded values.
                        intSyuuseikei = CInt(Tingin.Fields("給与4").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_4 += intSyuuseikei
                        ' The insured breakdown counts a month only when the pay is positive,
                        ' while the group headcount counts any non-null value. For example, 給与4 =
                        ' 0 adds 1 to EvverelNinzu.Kyuyo_4 but nothing to RoudouJintkus.
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_4 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_4 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_4 += 1
                        ' The number format is set before the value on every amount cell, so cells
                        ' left empty for null fields get no format.
                        XlsReport.Cell("**給与4", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与4", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与5").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与5").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_5 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_5 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_5 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_5 += 1
                        XlsReport.Cell("**給与5", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与5", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与6").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与6").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_6 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_6 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_6 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_6 += 1
                        XlsReport.Cell("**給与6", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与6", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与7").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与7").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_7 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_7 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_7 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_7 += 1
                        XlsReport.Cell("**給与7", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与7", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与8").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与8").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_8 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_8 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_8 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_8 += 1
                        XlsReport.Cell("**給与8", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与8", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与9").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与9").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_9 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_9 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_9 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_9 += 1
                        XlsReport.Cell("**給与9", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与9", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与10").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与10").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_10 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_10 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_10 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_10 += 1
                        XlsReport.Cell("**給与10", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与10", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与11").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与11").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_11 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_11 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_11 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_11 += 1
                        XlsReport.Cell("**給与11", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与11", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与12").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与12").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_12 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_12 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_12 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_12 += 1
                        XlsReport.Cell("**給与12", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与12", 0, Line).Value = intSyuuseikei
                    End If
                    '給与1～3
                    If IsDBNull(Tingin.Fields("給与1").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与1").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_1 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_1 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_1 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_1 += 1
                        XlsReport.Cell("**給与1", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与1", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与2").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与2").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_2 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_2 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_2 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_2 += 1
                        XlsReport.Cell("**給与2", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与2", 0, Line).Value = intSyuuseikei
                    End If
                    If IsDBNull(Tingin.Fields("給与3").Value) = False Then
                        intSyuuseikei = CInt(Tingin.Fields("給与3").Value)
                        KonkaiSikyuGoukei += intSyuuseikei
                        EvverelSikyu.Kyuyo_3 += intSyuuseikei
                        If K_Hoken AndAlso intSyuuseikei > 0 Then
                            RoudouJintkus.EvverelSikyu.Kyuyo_3 += intSyuuseikei
                            RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                            RoudouJintkus.EvverelNinzu.Kyuyo_3 += 1
                            RoudouJintkus.EvverelNinzu.Gokei += 1
                        End If
                        Ninzu += 1
                        EvverelNinzu.Kyuyo_3 += 1
                        XlsReport.Cell("**給与3", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**給与3", 0, Line).Value = intSyuuseikei
                    End If

                    '賞与(6月・12月)
                    If SyouyoNo_6 >= 0 Then
                        '賞与1,（６月賞与用）
                        If IsDBNull(Tingin.Fields("賞与" & SyouyoNo_6.ToString).Value) = False Then
                            intSyuuseikei = CInt(Tingin.Fields("賞与" & SyouyoNo_6.ToString).Value)
                            KonkaiSikyuGoukei += intSyuuseikei
                            EvverelSikyu.Syouyo_1 += intSyuuseikei
                            ' Unlike the monthly pay, a bonus counts toward the insured breakdown
                            ' whenever it is non-null, even if it is zero or negative.
                            If K_Hoken Then
                                RoudouJintkus.EvverelSikyu.Syouyo_1 += intSyuuseikei
                                RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                                RoudouJintkus.EvverelNinzu.Syouyo_1 += 1
                                RoudouJintkus.EvverelNinzu.Gokei += 1
                            End If
                            Ninzu += 1
                            EvverelNinzu.Syouyo_1 += 1
                            XlsReport.Cell("**賞与1", 0, Line).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与1", 0, Line).Value = intSyuuseikei
                        End If
                    End If

                    If SyouyoNo_12 >= 0 Then
                        '賞与2,（１２月賞与用）
                        If IsDBNull(Tingin.Fields("賞与" & SyouyoNo_12.ToString).Value) = False Then
                            intSyuuseikei = CInt(Tingin.Fields("賞与" & SyouyoNo_12.ToString).Value)
                            KonkaiSikyuGoukei += intSyuuseikei
                            EvverelSikyu.Syouyo_2 += intSyuuseikei
                            If K_Hoken Then
                                RoudouJintkus.EvverelSikyu.Syouyo_2 += intSyuuseikei
                                RoudouJintkus.EvverelSikyu.Gokei += intSyuuseikei

                                RoudouJintkus.EvverelNinzu.Syouyo_2 += 1
                                RoudouJintkus.EvverelNinzu.Gokei += 1
                            End If
                            Ninzu += 1
                            EvverelNinzu.Syouyo_2 += 1
                            XlsReport.Cell("**賞与2", 0, Line).Attr.Format = "#,##0"
                            XlsReport.Cell("**賞与2", 0, Line).Value = intSyuuseikei
                        End If
                    End If

                    '合計
                    EvverelSikyu.Gokei += KonkaiSikyuGoukei
                    EvverelNinzu.Gokei += Ninzu
                    ' A row whose amounts are all null or add up to zero leaves the 合計 cell blank,
                    ' while its values still count in the totals.
                    If KonkaiSikyuGoukei <> 0 Then
                        XlsReport.Cell("**合計", 0, Line).Attr.Format = "#,##0"
                        XlsReport.Cell("**合計", 0, Line).Value = KonkaiSikyuGoukei
                    End If

                    If EvverelFlag = 0 Then
                        EvverelGokei.EvverelNinzu = EvverelNinzu
                        EvverelGokei.EvverelSikyu = EvverelSikyu
                    Else
                        EvverelGokei.EvverelGaiNinzu = EvverelNinzu
                        EvverelGokei.EvverelGaiSikyu = EvverelSikyu
                    End If
                    ' The row offset and the record move forward before the checks, so the EOF and
                    ' name tests below look at the next row, not the one just printed.
                    Line += 1
                    Tingin.MoveNext()

                    ' Runs after every person row; it gets the next row's recordset and the
                    ' current page state, and a False result ends the whole method, with Finally
                    ' doing the cleanup.
                    If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                    '所属が変わった時の総括
                    If Tingin.EOF = False Then '最終行が出戻って来てまう
                        ' A change of affiliation is checked before a change of 分類, so when both
                        ' change at once the full affiliation summary and page break take place.
                        If ShozokuName <> Tingin.Fields("所属名").Value.ToString Then
                            '支給合計
                            If EvverelFlag = 0 Then
                                ' The subtotal uses the total pair that matches the group that
                                ' just ended, not the one for the row now current.
                                Line = TinginGokeiPrint("支給合計", EvverelFlag, EvverelGokei.EvverelSikyu, "#,##0", Line)
                            Else
                                Line = TinginGokeiPrint("支給合計", EvverelFlag, EvverelGokei.EvverelGaiSikyu, "#,##0", Line)
                            End If
                            ' Single quotes in the name are doubled so the ADO filter literal
                            ' stays intact; for example, A'B becomes 'A''B'. The filter limits the
                            ' excluded items to the group that just ended.
                            EvverelGaiKomoku.Filter = "所属名 = '" & ShozokuName.Replace("'", "''") & "' AND 分類 = " & EvverelFlag
                            While EvverelGaiKomoku.EOF = False
                                ' The line limit is checked before each excluded item, so a long
                                ' list can spread across pages.
                                If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub
                                If EvverelFlag = 0 Then
                                    ' 分類 0 groups pass EvverelGaiSikyu and other groups pass
                                    ' EvverelGaiKyuyo, the same choice made in the payable-amount
                                    ' step below.
                                    Line = EvverelHokenGaiPrint(EvverelGaiKomoku, EvverelGaiSikyu, Line)
                                Else
                                    Line = EvverelHokenGaiPrint(EvverelGaiKomoku, EvverelGaiKyuyo, Line)
                                End If
                                EvverelGaiKomoku.MoveNext()

                            End While
                            If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                            '雇用保険対象者へ支給する額
                            If EvverelFlag = 0 Then
                                Line = TinginTaisyouPrint(EvverelFlag, EvverelGokei, EvverelGaiSikyu, Line)
                            Else
                                Line = TinginTaisyouPrint(EvverelFlag, EvverelGokei, EvverelGaiKyuyo, Line)
                            End If
                            If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                            ' This insured total and the breakdown below are printed only when an
                            ' affiliation closes, and they cover both of its 分類 groups.
                            Line = EvverelHokenTaisyouPrint(EvverelGokei, EvverelGaiSikyu, Line)
                            If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                            '支給額の内訳
                            TinginTaisyoUtiwakePrint(Tingin, EvverelGokei, EvverelGaiSikyu, EvverelGaiKyuyo, RoudouJintkus, Line, 48, EvverelIinnkaiPrintNo, ShozokuName)
                            ' A new affiliation always begins on its own page with the next page
                            ' number.
                            EvverelIinnkaiPrintNo += 1
                            Line = 0
                            '最後に改ページ
                            XlsReport.Page.End()
                            'ページ作成
                            If Tingin.EOF = False Then '最終行が出戻って来てまう
                                ' Unlike the first page, a later page is checked for errors; on
                                ' failure the library's message is shown and the method stops, and
                                ' Finally ends the open report.
                                If TingindaichouNextPage(EvverelIinnkaiPrintNo, Tingin.Fields("所属名").Value.ToString) <> AdvanceSoftware.VBReport7.ErrorNo.Success Then
                                    MessageBox.Show(Me, XlsReport.ErrorMessage, System.Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                                    Exit Sub
                                End If
                                Line += 1
                            End If

                            '使った変数を初期化
                            EvverelGokei = Nothing
                            EvverelGaiSikyu = Nothing
                            EvverelGaiKyuyo = Nothing
                            RoudouJintkus = Nothing
                            ' The current row is the first row of the next affiliation, and it
                            ' supplies the new comparison name and 分類.
                            ShozokuName = Tingin.Fields("所属名").Value.ToString
                            EvverelFlag = CInt(Tingin.Fields("分類").Value)
                            '雇用保険区分別のタイトル
                            Line = EvverelHokenTitle(EvverelFlag, Line)

                        ElseIf EvverelFlag <> CInt(Tingin.Fields("分類").Value) Then

                            '支給合計
                            If EvverelFlag = 0 Then
                                Line = TinginGokeiPrint("支給合計", EvverelFlag, EvverelGokei.EvverelSikyu, "#,##0", Line)
                            Else
                                Line = TinginGokeiPrint("支給合計", EvverelFlag, EvverelGokei.EvverelGaiSikyu, "#,##0", Line)
                            End If
                            EvverelGaiKomoku.Filter = "所属名 = '" & ShozokuName.Replace("'", "''") & "' AND 分類 = " & EvverelFlag
                            While EvverelGaiKomoku.EOF = False
                                If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub
                                If EvverelFlag = 0 Then
                                    Line = EvverelHokenGaiPrint(EvverelGaiKomoku, EvverelGaiSikyu, Line)
                                Else
                                    Line = EvverelHokenGaiPrint(EvverelGaiKomoku, EvverelGaiKyuyo, Line)
                                End If
                                EvverelGaiKomoku.MoveNext()

                            End While
                            If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                            '雇用保険対象者へ支給する額
                            If EvverelFlag = 0 Then
                                Line = TinginTaisyouPrint(EvverelFlag, EvverelGokei, EvverelGaiSikyu, Line)
                            Else
                                Line = TinginTaisyouPrint(EvverelFlag, EvverelGokei, EvverelGaiKyuyo, Line)
                            End If

                            ' The affiliation is unchanged in this branch, so only the new 分類
                            ' actually changes.
                            ShozokuName = Tingin.Fields("所属名").Value.ToString
                            EvverelFlag = CInt(Tingin.Fields("分類").Value)

                            If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                            '雇用保険区分別のタイトル
                            Line = EvverelHokenTitle(EvverelFlag, Line)
                        End If
                    Else

                        ' No rows are left: the last group is closed with the full affiliation
                        ' summary, the same as on an affiliation change, but without a new page,
                        ' since the page is ended after the loop.
                        If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                        '支給合計
                        If EvverelFlag = 0 Then
                            Line = TinginGokeiPrint("支給合計", EvverelFlag, EvverelGokei.EvverelSikyu, "#,##0", Line)
                        Else
                            Line = TinginGokeiPrint("支給合計", EvverelFlag, EvverelGokei.EvverelGaiSikyu, "#,##0", Line)
                        End If
                        EvverelGaiKomoku.Filter = "所属名 = '" & ShozokuName.Replace("'", "''") & "' AND 分類 = " & EvverelFlag
                        While EvverelGaiKomoku.EOF = False

                            If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                            If EvverelFlag = 0 Then
                                Line = EvverelHokenGaiPrint(EvverelGaiKomoku, EvverelGaiSikyu, Line)
                            Else
                                Line = EvverelHokenGaiPrint(EvverelGaiKomoku, EvverelGaiKyuyo, Line)
                            End If
                            EvverelGaiKomoku.MoveNext()

                        End While

                        If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                        '雇用保険対象者へ支給する額
                        If EvverelFlag = 0 Then
                            Line = TinginTaisyouPrint(EvverelFlag, EvverelGokei, EvverelGaiSikyu, Line)
                        Else
                            Line = TinginTaisyouPrint(EvverelFlag, EvverelGokei, EvverelGaiKyuyo, Line)
                        End If

                        If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                        ' Receives EvverelGaiSikyu, as in the affiliation-change branch, whatever
                        ' the 分類 of the last group.
                        Line = EvverelHokenTaisyouPrint(EvverelGokei, EvverelGaiSikyu, Line)

                        If CheckMaxLines(Tingin, Line, 48, EvverelIinnkaiPrintNo, ShozokuName) = False Then Exit Sub

                        '支給額の内訳
                        TinginTaisyoUtiwakePrint(Tingin, EvverelGokei, EvverelGaiSikyu, EvverelGaiKyuyo, RoudouJintkus, Line, 48, EvverelIinnkaiPrintNo, ShozokuName)
                    End If
                End While

                ' Closes the last page and the report, and ReportOpen is cleared so that Finally
                ' does not end the report a second time.
                XlsReport.Page.End()
                XlsReport.Report.End()
                ReportOpen = False
                ' The preview is given the finished page count and document, then shown modally;
                ' it and the report are disposed only after the user closes it.
                _viewerControl.TotalPage = XlsReport.Page.TotalCount
                _viewerControl.ViewerControl1.Document = XlsReport.Document
                _viewerControl.ShowDialog(Me)
                _viewerControl.Dispose()

                XlsReport.Dispose()
            End If
        Finally
            ' Reached only if an exception or an Exit Sub left the report open, after Start and
            ' before the normal End.
            If ReportOpen Then
                XlsReport.Report.End()
                _viewerControl.Dispose()
                XlsReport.Dispose()
            End If
            ' Both recordsets are always closed, on success, early exit or error, and also when
            ' there were no ledger rows.
            EvverelGaiKomoku.Close()
            Tingin.Close()
        End Try
    End Sub
#End Region

End Class
