' Builds the annual statutory withholding summary (法定調書合計表) for salaries from one year's payroll
' database. It can show the result as a print preview from an Excel template or save it as a CSV
' file. The year combo lists each open company database that has month-12 salary rows. Both the
' print and CSV buttons first call CreateChousyoGokei, which resets the form-level accumulators
' and runs SetGensenChousyuMonth for months 1 to 12. Those accumulators hold the per-month salary
' and bonus totals, the three threshold groups and the year-end head counts. The three Print*
' methods then read them into report cells, or the three Csv* methods into one DataTable, which is
' written to a temporary XML file and transformed by an XSLT, so XmlExport must run before
' CsvExport.
Option Strict Off
Option Explicit On

Imports ADODB
Imports System.Text
Imports System.Xml
Imports System.Xml.Xsl
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls
Imports System.IO


Public Class FormNen_HouteiChosyo

#Region "メンバ宣言"
    ''' <summary>
    ''' Filled by SetGensenChousyuMonth with one stGensenGokei per month, added in month order 1 to
    ''' 12, including months whose salary query returned no rows (Ninzu 0).
    ''' </summary>
    Private KyuyoGensenGokei As New ArrayList         '給与に対する源泉
    ''' <summary>
    ''' Gets an entry only for months whose bonus query returns rows, so it holds at most one entry
    ''' per month; the print and CSV sections pair these with salary months by Month, not by
    ''' position.
    ''' </summary>
    Private SyouyoGensenGokei As New ArrayList        '賞与に対する源泉

    ''' <summary>
    ''' One output line: the month, the number of source rows counted as people, the summed payment
    ''' amount and the summed withheld tax. Totals built with AddGensenGokei keep the Month of their
    ''' first argument, which is 0 for a fresh structure.
    ''' </summary>
    Private Structure stGensenGokei
        Dim Month As Integer                     '支給月
        Dim Ninzu As Integer                     '人数
        Dim SiharaiKingaku As Long                      '支払金額
        Dim ChosyuZeigaku As Long                      '源泉徴収額
    End Structure
    ''' <summary>
    ''' The three threshold groups are filled only during the month 12 pass, from the 年調 table, and
    ''' both outputs list them in the order 甲, 乙, 中途退職.
    ''' </summary>
    Private Kou500Up As stGensenGokei      '甲500万以上
    Private Otu50Up As stGensenGokei       '乙 50万以上
    Private Taisyoku250Up As stGensenGokei '中途退職250万以上

    ''' <summary>
    ''' Four mutually exclusive head counts; each 年調 row matched to a staff record increments
    ''' exactly one of them.
    ''' </summary>
    Private Structure stNenchoNinzu
        Dim ZeigakuNasiNinzu As Integer                  '源泉徴収のない人数
        Dim ChouseiNinzu As Integer                      '年末調整をした人数
        Dim ChouserNasiNinzu As Integer                  '年末調整をしない人数
        Dim TaisyokuNinzu As Integer                     '退職者
    End Structure
    Private NenchoNinzu As stNenchoNinzu                 '年末調整の人数
    Private ZensyokuKingaku As Long                                 '前職分の金額
    ''' <summary>
    ''' Compared against the integer read from 計算区分.税金欄, so the implicit values matter: None is 0,
    ''' KouRan 1 and OtuRan 2.
    ''' </summary>
    Private Enum enumZeikin
        None   '対象外
        KouRan   '甲欄
        OtuRan   '乙欄
    End Enum

    ''' <summary>
    ''' Template in the P_XLT folder that CsvExport applies to the exported XML to produce the CSV
    ''' text.
    ''' </summary>
    Private Const TEMPLATE_XSLT As String = "HoteiChosho.xslt"
    Private Const TEMPLATE_XML As String = "HoteiChosho.xml"
    ''' <summary>
    ''' XmlExport writes this file into a per-application folder under the temp path, and CsvExport
    ''' reads it back from the same place.
    ''' </summary>
    Private Const EXPORT_XML As String = "Chosho.xml"
    ''' <summary>
    ''' Set from the save dialog just before XmlExport and CsvExport run; CsvExport writes its
    ''' output to this path.
    ''' </summary>
    Public _csvPath As String
    Private Const STR_NEN As String = "年"
    ''' <summary>
    ''' Appended to the year taken from the combo text so Date.Parse gets a full date, e.g. "2023"
    ''' becomes "2023/04/01".
    ''' </summary>
    Private Const STR_NENDO_GAPPI As String = "/04/01"
    Private Const DOC_PRINT_TITLE As String = " 給与所得の源泉徴収票等の法定調書合計表について"
    Private Const DOC_CSV_TITLE As String = " 給与所得の源泉徴収票等の法定調書合計表"
    Private Const STR_SHOYO As String = "賞与"
    Private Const STR_SHOKEI As String = "小計"
    Private Const STR_NIN As String = "人"
    Private Const ROW_IDX_NENMATUCHOSEI As Integer = 0
    Private Const STR_GOKEI As String = "合計"

    ''' <summary>
    ''' Index of the first salary row in section 1; the CSV heading row is added only when the
    ''' running index equals it.
    ''' </summary>
    Private Const ROW_IDX_FIRST As Integer = 0
#End Region

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    '処理年度コンボボックスの設定
    Private Sub FormNen_HouteiChosyo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The form runs at a fixed normal size. Only the year combo is loaded here, under a wait
        ' cursor that Finally restores even if a query throws.
        Me.WindowState = FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False

        Me.Cursor = Cursors.WaitCursor
        Try

            ' 処理年度コンボボックスの設定
            SetComboSyoriNendo()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    '処理年度のコンボボックスの設定
    Private Sub SetComboSyoriNendo()
        Dim wYear As Integer
        Dim sYear As Integer
        Dim i As Integer
        Dim DBSelect As Integer

        Dim sql As StringBuilder
        Dim rs As ADODB.Recordset

        sYear = ClassApplication.SyoriYear - 2

        '再描画中断
        SetRedraw(ComboBoxYear.Handle, 0)
        Try

            ' コンボボックスクリア
            ComboBoxYear.Items.Clear()

            ' Years follow database slot positions: slot 0 is taken as the processing year, slot 1
            ' as the year before, and so on. wYear drops for every slot, open or not, so the year
            ' shown is always SyoriYear minus the slot index. Example: SyoriYear 2024 with slots 0
            ' and 2 open and holding December data gives the items "2024年" and "2022年".
            wYear = ClassApplication.SyoriYear

            ' OPENされている会社ＤＢを探し、計算月12のレコードがある場合処理年度を追加する
            For DBSelect = 0 To ClassDatabase.DB_KYUYO.Length - 1

                ' DBがオープンされている場合のみ検索する
                If ClassDatabase.DB_KYUYO(DBSelect).KYUYO IsNot Nothing AndAlso ClassDatabase.DB_KYUYO(DBSelect).KYUYO.State <> 0 Then

                    sql = New StringBuilder
                    sql.AppendLine("SELECT")
                    sql.AppendLine("  計算月")
                    sql.AppendLine("FROM")
                    sql.AppendLine("  給与（月次）")
                    sql.AppendLine("WHERE")
                    ' Only the existence of a row matters; a year is offered only when its
                    ' database already has December salary data.
                    sql.AppendLine("  計算月 = 12")

                    rs = New Recordset
                    rs.Open(sql.ToString, ClassDatabase.DB_KYUYO(DBSelect).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                    Try

                        ' 計算月12のレコードがあれば処理年度をコンボボックスに追加する
                        If Not rs.EOF Then
                            ' The item keeps the slot index as its data and the bare year as
                            ' option text; CreateChousyoGokei reads both back to pick the
                            ' connection and the processing year.
                            ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(wYear.ToString & "年", DBSelect, wYear.ToString))
                        End If

                    Finally

                        ' Closed in Finally so an exception while adding the item does not leave
                        ' the recordset open.
                        rs.Close()

                    End Try

                End If

                wYear = wYear - 1

            Next
        Finally
            '再描画開始
            SetRedraw(ComboBoxYear.Handle, 1)

            ComboBoxYear.Refresh()

        End Try

        ' 先頭をセット
        If ComboBoxYear.Items.Count > 0 Then
            ' The newest available year comes first because items were added from the processing
            ' year downward.
            ComboBoxYear.SelectedIndex = 0
        End If

    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Me.Cursor = Cursors.WaitCursor
        Try
            ' With no year selected nothing is built; Exit Sub still passes through Finally, which
            ' restores the cursor.
            If ComboBoxYear.SelectedIndex < 0 Then Exit Sub
            ' The totals are rebuilt before every print because XLSPrint only reads the form-level
            ' accumulators.
            CreateChousyoGokei()
            XLSPrint()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub XLSPrint()
        Dim intNowPage As Integer = 0     '現在のページ数

        If KyuyoGensenGokei IsNot Nothing Then
            XlsReport = New XlsReport
            ' The layout comes from the 源泉徴収.XLT template in the P_XLT folder beside the
            ' executable.
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"
            _viewerControl = New PPLib.frmPreview()


            _viewerControl.WindowState = FormWindowState.Maximized
            _viewerControl.ViewerControl1.Clear()
            ' The title is built from the combo year made into a 1 April date and converted by
            ' SeirekiToWarekiYear. It is then widened to full-width characters and followed by the
            ' print title. NextPage copies it into the sheet's title cell.
            _viewerControl.DocumentTitle = StrConv(SeirekiToWarekiYear(Date.Parse(ComboBoxYear.SelectedItem.ToString.Replace(STR_NEN, "") & STR_NENDO_GAPPI)), VbStrConv.Wide) & DOC_PRINT_TITLE
            XlsReport.Report.Start()
            XlsReport.Report.File()

            intNowPage = intNowPage + 1
            ' Only one page is started and all three sections go onto it; if starting fails, the
            ' report's own error message is shown and nothing is written.
            If NextPage(intNowPage) <> ErrorNo.OK Then
                System.Windows.Forms.MessageBox.Show(Me, XlsReport.ErrorMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Sections are written in report order: monthly totals, head counts, then the
            ' threshold groups.
            Call PrintKyuyoGensenAbout()
            Call PrintNotGensenPeople()
            Call PrintKyuyoGensenHandIn()

            XlsReport.Page.End()

            XlsReport.Report.End()
            ' The page count and document are handed to the preview only after Report.End, when
            ' the document is complete.
            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document

            _viewerControl.ShowDialog(Me)

        Else
            MessageBox.Show(Me, "法定調書合計表データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
    ''' <summary>
    ''' Fills the section 1 cells with one row per salary month, a bonus row directly after any
    ''' month that has bonus totals, then a subtotal row. The row offsets passed to PrintGensenGokei
    ''' follow output order from 0. Example: with bonuses in months 6 and 12, months 1–6 go to
    ''' offsets 0–5 and that bonus to 6. Months 7–12 then go to 7–12, the second bonus to 13 and the
    ''' subtotal to 14.
    ''' </summary>
    Private Sub PrintKyuyoGensenAbout()
        '1.給与所得の源泉徴収票合計表について
        '　・支給月             ：
        '　・人数               ：
        '　・支払金額           ：源泉徴収
        '　・源泉徴収税額       ：源泉徴収所得税
        '　　支給月
        '　　小計
        '　　過不足
        '       人数
        '      支払金額
        '      源泉徴収額


        Dim GensenGokei As stGensenGokei
        Dim GensenTotal As stGensenGokei
        Dim KabusokuGensen As stGensenGokei
        Dim KabusokuTotal As stGensenGokei
        Dim KabusokuArray As ArrayList
        ' Starts at -1 so the first increment gives offset 0.
        Dim i As Integer = -1

        ' 給与の源泉所得税計
        For Each GensenGokei In KyuyoGensenGokei
            i = i + 1

            Call PrintGensenGokei("", i, "", "月", "", GensenGokei)
            GensenTotal = AddGensenGokei(GensenTotal, GensenGokei)

            For Each KabusokuGensen In SyouyoGensenGokei
                ' Matched by Month because SyouyoGensenGokei has no entries for months without
                ' bonuses.
                If GensenGokei.Month = KabusokuGensen.Month Then
                    ' 賞与の源泉所得税計
                    i = i + 1
                    Call PrintGensenGokei("", i, "賞与", "", "", KabusokuGensen)
                    GensenTotal = AddGensenGokei(GensenTotal, KabusokuGensen)
                End If
            Next
        Next

        ' 小計の印刷
        ' データがあれば印刷する
        If 0 < i Then
            i = i + 1
            Call PrintGensenGokei("", i, STR_SHOKEI, "", "", GensenTotal)
        End If

        ' 過不足分の印刷
        i = 0
        KabusokuArray = New ArrayList

        For Each KabusokuGensen In KabusokuArray

            ' Only the first 過不足 row carries the 過不足 label, placed in the head-count cell.
            If i = 0 Then
                Call PrintGensenGokei("2", i, "", "", "過不足", KabusokuGensen)
            Else
                Call PrintGensenGokei("2", i, "", "", "", KabusokuGensen)
            End If
            KabusokuTotal = AddGensenGokei(KabusokuTotal, KabusokuGensen)
            i = i + 1

        Next
        ' The 過不足 total goes on the offset just after the last 過不足 row.
        Call PrintGensenGokei("2", i, "", "", "", KabusokuTotal)



    End Sub
    ''' <summary>
    ''' Writes the four year-end head counts and their sum into named cells with the 人 suffix; a
    ''' zero count prints as "0人", unlike the blanked zeros in PrintGensenGokei.
    ''' </summary>
    Private Sub PrintNotGensenPeople()
        '2.源泉徴収税額のない者
        '　・支給月             ：年末調整をした人数
        '　・人数               ：***人
        Dim Gokei As Integer = 0           '合計

        XlsReport.Cell("**源無年調人数").Value = NenchoNinzu.ZeigakuNasiNinzu.ToString & "人"
        XlsReport.Cell("**年調人数").Value = NenchoNinzu.ChouseiNinzu.ToString & "人"
        XlsReport.Cell("**年調なし人数").Value = NenchoNinzu.ChouserNasiNinzu.ToString & "人"
        XlsReport.Cell("**退職者").Value = NenchoNinzu.TaisyokuNinzu.ToString & "人"
        Gokei = NenchoNinzu.ZeigakuNasiNinzu + NenchoNinzu.ChouseiNinzu + NenchoNinzu.ChouserNasiNinzu + NenchoNinzu.TaisyokuNinzu
        XlsReport.Cell("**合計").Value = Gokei.ToString & "人"

    End Sub
    ''' <summary>
    ''' Writes the three threshold groups to offsets 0, 1 and 2 of the suffix-3 cells, and their sum
    ''' to offset 3.
    ''' </summary>
    Private Sub PrintKyuyoGensenHandIn()
        '3.給与所得の源泉徴収を提出する者
        '　・支給月             ：甲500万以上
        '                         乙50万以上
        '                         中途退職者250万以上
        '　・人数               ：
        '　・支払金額           ：
        '　・源泉徴収税額       ：
        '　　合計

        Dim GensenGokei As stGensenGokei
        Dim Goukei As stGensenGokei
        Dim SiharaiArray As ArrayList
        Dim i As Integer = 0

        SiharaiArray = New ArrayList
        ' Adding a structure to an ArrayList boxes a copy, so the list holds the group values as
        ' they are at this point.
        SiharaiArray.Add(Kou500Up)
        SiharaiArray.Add(Otu50Up)
        SiharaiArray.Add(Taisyoku250Up)

        For Each GensenGokei In SiharaiArray
            Call PrintGensenGokei("3", i, "", "", "", GensenGokei)
            Goukei = AddGensenGokei(Goukei, GensenGokei)
            i = i + 1
        Next

        ' 合計
        Call PrintGensenGokei("3", i, "", "", "", Goukei)

    End Sub

    ''' <summary>
    ''' Writes one line into the named template cells: i picks the section suffix ("" for section 1,
    ''' "2", "3") and y the row offset from the named cell. With monthStr empty, the label is the
    ''' widened month number plus prefixMonth, e.g. 3 gives "３月"; otherwise monthStr is used. A
    ''' non-empty KabusokuStr replaces the head count. Zero counts and amounts are written as blank
    ''' cells.
    ''' </summary>
    Private Sub PrintGensenGokei(ByVal i As String, ByVal y As Integer, ByVal monthStr As String, ByVal prefixMonth As String, ByVal KabusokuStr As String, ByVal GensenGokei As stGensenGokei)
        XlsReport.Cell("**支給月" & i.ToString, 0, y).Value = If(monthStr = "", StrConv(GensenGokei.Month.ToString.ToUpper(), VbStrConv.Wide) & prefixMonth, monthStr)
        XlsReport.Cell("**人数" & i.ToString, 0, y).Value = If(KabusokuStr = "", If(GensenGokei.Ninzu = 0, "", GensenGokei.Ninzu.ToString), KabusokuStr)
        XlsReport.Cell("**支払金額" & i.ToString, 0, y).Value = IIf(GensenGokei.SiharaiKingaku = 0, "", GensenGokei.SiharaiKingaku)
        XlsReport.Cell("**源泉徴収額" & i.ToString, 0, y).Value = IIf(GensenGokei.ChosyuZeigaku = 0, "", GensenGokei.ChosyuZeigaku)
    End Sub

    ''' <summary>
    ''' DataTable counterpart of the cell overload, with the same labelling and zero-blanking rules.
    ''' The row is appended to dtTbl here, so callers must not add it again.
    ''' </summary>
    Private Sub PrintGensenGokei(ByVal row As DataRow, ByVal dtTbl As DataTable, ByVal monthStr As String, ByVal prefixMonth As String, ByVal KabusokuStr As String, ByVal GensenGokei As stGensenGokei)
        row("支給月") = If(monthStr = "", StrConv(GensenGokei.Month.ToString.ToUpper(), VbStrConv.Wide) & prefixMonth, monthStr)
        row("人数") = If(KabusokuStr = "", If(GensenGokei.Ninzu = 0, "", GensenGokei.Ninzu.ToString), KabusokuStr)
        row("支払金額") = IIf(GensenGokei.SiharaiKingaku = 0, "", GensenGokei.SiharaiKingaku)
        row("源泉徴収額") = IIf(GensenGokei.ChosyuZeigaku = 0, "", GensenGokei.ChosyuZeigaku)
        dtTbl.Rows.Add(row)

    End Sub

    ''' <summary>
    ''' Fills a heading row with the given texts and appends it. Callers pass literal headings such
    ''' as タイトル and 項目, which replace the title and section name that IniOneLineHeadInfo put in the
    ''' row.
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

    ''' <summary>
    ''' Adds the count, payment and tax of AddGensen to GensenGokei and returns the sum; Month keeps
    ''' the first argument's value. Both structures are passed ByVal, so callers keep the result
    ''' only through the return value, as in GensenTotal = AddGensenGokei(GensenTotal, x).
    ''' </summary>
    Private Function AddGensenGokei(ByVal GensenGokei As stGensenGokei, ByVal AddGensen As stGensenGokei) As stGensenGokei
        GensenGokei.Ninzu = GensenGokei.Ninzu + AddGensen.Ninzu
        GensenGokei.SiharaiKingaku = GensenGokei.SiharaiKingaku + AddGensen.SiharaiKingaku
        GensenGokei.ChosyuZeigaku = GensenGokei.ChosyuZeigaku + AddGensen.ChosyuZeigaku
        Return GensenGokei
    End Function

#Region "ページ設定"
    '********************************************************************************
    '機能　　: ページ設定
    '       :
    '引数　　: PageCount ページ数
    '戻り値　: エラーNo      AdvanceSoftware.VBReport7.ErrorNo.OK      正常
    '作成日付: 2009/04/09
    '********************************************************************************
    Function NextPage(ByVal PageCount As Integer) As ErrorNo

        ' Starts a page from the 法定調書合計表 sheet of the template; the returned ErrorNo tells
        ' XLSPrint whether to continue.
        XlsReport.Page.Start("法定調書合計表", "1")

        '改頁されたのでタイトル再設定
        XlsReport.Cell("**タイトル").Value = _viewerControl.DocumentTitle

        Return XlsReport.ErrorNo

    End Function
#End Region

    Private Sub InitGoukeiFlag()
        ' Everything is reset before each build so that pressing print or CSV again does not add
        ' the same year twice.
        KyuyoGensenGokei.Clear()
        SyouyoGensenGokei.Clear()

        Kou500Up = New stGensenGokei
        Otu50Up = New stGensenGokei
        Taisyoku250Up = New stGensenGokei
        NenchoNinzu = New stNenchoNinzu
        ' Assigning Nothing to a Long gives 0.
        ZensyokuKingaku = Nothing
    End Sub

    Private Sub CreateChousyoGokei()
        ' 合計用フラグ初期化
        InitGoukeiFlag()

        Dim DbSelect As Integer
        Dim SyoriYear As Integer
        Dim Month As Integer

        ' 処理年度カレント、データベース位置
        DbSelect = CType(ComboBoxYear.Items(ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem).Data
        SyoriYear = CType(ComboBoxYear.Items(ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem).OptionText

        ' Months run 1 to 12 in order, which fixes the order of KyuyoGensenGokei; the year-end
        ' groups and head counts are filled only on the last pass.
        For Month = 1 To 12

            Call SetGensenChousyuMonth(DbSelect, Month, SyoriYear)

        Next

    End Sub

    ''' <summary>
    ''' Adds the salary and bonus totals for one month. On the month 12 pass it also fills the
    ''' year-end threshold groups and counts NenchoNinzu.
    ''' </summary>
    Private Sub SetGensenChousyuMonth(ByVal DbSelect As Integer, ByVal Month As Integer, ByVal SyoriYear As Integer)

        Dim sql As StringBuilder
        Dim rs As ADODB.Recordset


        ' Reads the month's salary rows, counting each row as one person. A row's payment is 課税対象額
        ' plus 社会保険計 and its tax is 所得税. Example: rows with 300,000 + 45,000 and 250,000 + 38,000
        ' give Ninzu 2 and SiharaiKingaku 633,000.
        sql = New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  給与（月次）.計算月 AS 給与計算月,")
        sql.AppendLine("  給与（月次）.課税対象額 + 給与（月次）.社会保険計 AS 給与支払金額,")
        sql.AppendLine("  給与（月次）.所得税 AS 給与所得税")
        sql.AppendLine("FROM")
        ' The LEFT JOIN keeps every salary row whether or not a bonus row exists; all selected
        ' columns come from 給与（月次）.
        sql.AppendLine("  給与（月次） LEFT JOIN 賞与 ON (給与（月次）.職員ID = 賞与.職員ID AND 給与（月次）.計算月 = 賞与.計算月)")
        sql.AppendLine("WHERE")
        sql.AppendLine("  給与（月次）.計算月 = " & Month.ToString)

        rs = New Recordset
        rs.Open(sql.ToString, ClassDatabase.DB_KYUYO(DbSelect).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try

            Dim GensenGokei As stGensenGokei
            GensenGokei = New stGensenGokei
            GensenGokei.Month = Month

            Do While (Not rs.EOF)

                GensenGokei.Ninzu = GensenGokei.Ninzu + 1
                GensenGokei.SiharaiKingaku = GensenGokei.SiharaiKingaku + CLng(rs.Fields("給与支払金額").Value)
                GensenGokei.ChosyuZeigaku = GensenGokei.ChosyuZeigaku + CLng(rs.Fields("給与所得税").Value)

                rs.MoveNext()

            Loop

            ' Added even when the loop saw no rows, so each month 1 to 12 gets a salary entry.
            KyuyoGensenGokei.Add(GensenGokei)

        Finally

            rs.Close()

        End Try

        sql = New StringBuilder
        sql.AppendLine("SELECT")
        sql.AppendLine("  賞与.計算月 AS 賞与計算月,")
        sql.AppendLine("  賞与.課税対象額 + 賞与.社会保険計 AS 賞与支払金額,")
        sql.AppendLine("  賞与.所得税 AS 賞与所得税")
        sql.AppendLine("FROM")
        sql.AppendLine("  賞与")
        sql.AppendLine("WHERE")
        sql.AppendLine("  賞与.計算月 = " & Month.ToString)

        rs = New Recordset
        rs.Open(sql.ToString, ClassDatabase.DB_KYUYO(DbSelect).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
        Try

            ' Unlike salary, a bonus entry is added only when the month has bonus rows.
            If Not rs.EOF Then
                Dim GensenGokei As stGensenGokei
                GensenGokei = New stGensenGokei
                GensenGokei.Month = Month

                Do While (Not rs.EOF)

                    GensenGokei.Ninzu = GensenGokei.Ninzu + 1
                    GensenGokei.SiharaiKingaku = GensenGokei.SiharaiKingaku + CLng(rs.Fields("賞与支払金額").Value)
                    GensenGokei.ChosyuZeigaku = GensenGokei.ChosyuZeigaku + CLng(rs.Fields("賞与所得税").Value)

                    rs.MoveNext()

                Loop

                SyouyoGensenGokei.Add(GensenGokei)
            End If

        Finally

            rs.Close()

        End Try

        ' 12月のみ年調データを集計する
        If Month = 12 Then

            ' The staff master comes from the SYOKUIN connection with a dynamic cursor because it
            ' is searched by staff ID for every 年調 row. 年調 itself is read forward once from the
            ' KYUYO connection.
            sql = New StringBuilder
            sql.AppendLine("SELECT")
            sql.AppendLine("  基本情報.職員ID,")
            sql.AppendLine("  基本情報.退職年月日,")
            sql.AppendLine("  計算区分.税金欄")
            sql.AppendLine("FROM")
            sql.AppendLine("  基本情報 LEFT JOIN 計算区分 ON 基本情報.職員ID = 計算区分.職員ID")

            rs = New Recordset
            rs.Open(sql.ToString, ClassDatabase.DB_KYUYO(DbSelect).SYOKUIN, CursorTypeEnum.adOpenDynamic, LockTypeEnum.adLockReadOnly)
            Try

                '	年調処理（金額集計）
                sql = New StringBuilder
                sql.AppendLine("SELECT")
                sql.AppendLine("  年調.職員ID,")
                sql.AppendLine("  年調.前職総支給額,")
                sql.AppendLine("  年調.総支払額,")
                sql.AppendLine("  年調.源泉所得税計")
                sql.AppendLine("FROM")
                sql.AppendLine("  年調")

                Dim rs2 As New ADODB.Recordset
                rs2.Open(sql.ToString, ClassDatabase.DB_KYUYO(DbSelect).KYUYO, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
                Try

                    Dim FilterStr As String
                    Do While rs2.EOF = False
                        ' 職員IDで基本情報のレコードを検索
                        FilterStr = "職員ID = " & rs2.Fields("職員ID").Value.ToString
                        ' The recordset returned by ADOFindFirst replaces rs. A 年調 row whose staff
                        ' ID finds no master record (EOF) is skipped and counted in no group or
                        ' head count.
                        rs = ADOFindFirst(rs, FilterStr)

                        '' 処理年に退職した者を支払額で集計する
                        If rs.EOF = False Then
                            ' 甲欄 employees who did not retire in the processing year had the year-end
                            ' adjustment; those who did fall through to the 中途退職 group. Each needs a 計算区分
                            ' row, because the LEFT JOIN otherwise leaves 税金欄 Null and CInt throws.
                            If CInt(rs.Fields("税金欄").Value) = enumZeikin.KouRan AndAlso Not (IsDate(rs.Fields("退職年月日").Value) AndAlso CDate(rs.Fields("退職年月日").Value).Year = SyoriYear) Then

                                '// 甲欄で総支払額が500万円以上の場合
                                If CLng(rs2.Fields("総支払額").Value) >= 5000000 Then

                                    ' 甲欄 staff who did not retire in SyoriYear join this group
                                    ' only at 5,000,000 or more of 総支払額; below that they appear
                                    ' only in the head counts.
                                    Kou500Up.Ninzu = Kou500Up.Ninzu + 1
                                    Kou500Up.SiharaiKingaku = Kou500Up.SiharaiKingaku + CLng(rs2.Fields("総支払額").Value)
                                    Kou500Up.ChosyuZeigaku = Kou500Up.ChosyuZeigaku + CLng(rs2.Fields("源泉所得税計").Value)

                                End If

                            ElseIf CInt(rs.Fields("税金欄").Value) = enumZeikin.OtuRan AndAlso IsDate(rs.Fields("退職年月日").Value) AndAlso CDate(rs.Fields("退職年月日").Value).Year = SyoriYear Then

                                '// 乙欄で総支払額が50万円以上の場合
                                If CLng(rs2.Fields("総支払額").Value) >= 500000 Then

                                    ' A 乙欄 staff member who retired in SyoriYear is counted only
                                    ' here, from 500,000 up. Below that this branch still matched,
                                    ' so the 中途退職 test is not reached. Example: 乙欄, retired in
                                    ' SyoriYear, 3,000,000 goes to this group, not to the retiree
                                    ' group.
                                    Otu50Up.Ninzu = Otu50Up.Ninzu + 1
                                    Otu50Up.SiharaiKingaku = Otu50Up.SiharaiKingaku + CLng(rs2.Fields("総支払額").Value)
                                    Otu50Up.ChosyuZeigaku = Otu50Up.ChosyuZeigaku + CLng(rs2.Fields("源泉所得税計").Value)

                                End If

                            ElseIf IsDate(rs.Fields("退職年月日").Value) AndAlso CDate(rs.Fields("退職年月日").Value).Year = SyoriYear AndAlso CLng(rs2.Fields("総支払額").Value) >= 2500000 Then

                                '// 中途退職者で総支払額が250万円以上の場合
                                Taisyoku250Up.Ninzu = Taisyoku250Up.Ninzu + 1
                                ' Reached by remaining staff who retired in SyoriYear with
                                ' 2,500,000 or more, such as a 甲欄 retiree; 乙欄 staff who did not
                                ' retire enter none of the three groups.
                                Taisyoku250Up.SiharaiKingaku = Taisyoku250Up.SiharaiKingaku + CLng(rs2.Fields("総支払額").Value)
                                Taisyoku250Up.ChosyuZeigaku = Taisyoku250Up.ChosyuZeigaku + CLng(rs2.Fields("源泉所得税計").Value)

                            End If

                            '' 年末調整の人数：源泉徴収のない者、処理年の退職者、甲欄（年末調整をした）、それ以外（しない）
                            If CLng(rs2.Fields("源泉所得税計").Value) = 0 Then
                                ' The branches are tested in order, so zero total tax takes
                                ' precedence: a retiree with no withheld tax is counted only as
                                ' 源泉徴収のない者.
                                NenchoNinzu.ZeigakuNasiNinzu = NenchoNinzu.ZeigakuNasiNinzu + 1
                            ElseIf IsDate(rs.Fields("退職年月日").Value) AndAlso CDate(rs.Fields("退職年月日").Value).Year = SyoriYear Then
                                NenchoNinzu.TaisyokuNinzu = NenchoNinzu.TaisyokuNinzu + 1
                            ElseIf CInt(rs.Fields("税金欄").Value) = enumZeikin.KouRan Then
                                ' 甲欄 non-retirees with tax land here; all other remaining rows,
                                ' including 乙欄 staff, fall to 年末調整をしない.
                                NenchoNinzu.ChouseiNinzu = NenchoNinzu.ChouseiNinzu + 1
                            Else
                                NenchoNinzu.ChouserNasiNinzu = NenchoNinzu.ChouserNasiNinzu + 1
                            End If

                        End If
                        rs2.MoveNext()
                    Loop
                Finally
                    ' rs2 is closed first, then rs in the outer Finally, whichever step threw.
                    rs2.Close()
                End Try
            Finally
                rs.Close()
            End Try

        End If

    End Sub

    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click

        Me.Cursor = Cursors.WaitCursor
        Try
            ' As with printing, no selection means nothing is built, and Finally still restores
            ' the cursor.
            If ComboBoxYear.SelectedIndex < 0 Then Exit Sub
            CreateChousyoGokei()

            ' The dialog offers only .csv files, and the suggested file name is the form's
            ' caption.
            SaveFileDialog1.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"

            '規定のファイル名を選択
            SaveFileDialog1.FileName = Text

            If SaveFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                _csvPath = SaveFileDialog1.FileName

                ' XmlExport writes the temporary XML that CsvExport reads, so this order is
                ' required.
                Call XmlExport()
                Call CsvExport()
            End If

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub XmlExport()

        Dim docTitle As String

        Dim ds As System.Data.DataSet
        Dim dtTbl As System.Data.DataTable
        Dim rwhead As DataRow = Nothing
        Dim row As DataRow = Nothing
        ds = Nothing
        dtTbl = Nothing

        ds = IniDataSet()
        dtTbl = ds.Tables("OneLineData")

        ' Same year-to-title conversion as for printing, but without widening and with the CSV
        ' title.
        docTitle = SeirekiToWarekiYear(Date.Parse(ComboBoxYear.SelectedItem.ToString.Replace(STR_NEN, "") & STR_NENDO_GAPPI)) & DOC_CSV_TITLE

        ' All three sections append to the same OneLineData table in section order; rwhead and row
        ' are passed ByVal, so each method only uses them as scratch variables.
        If KyuyoGensenGokei IsNot Nothing Then

            ' 印刷対象が有る場合
            Call CsvKyuyoGensenAbout(docTitle, dtTbl, rwhead, row)                 ' 01：給与に当る源泉所得税計
            Call CsvNotGensenPeople(docTitle, dtTbl, rwhead, row)                  ' 02：源泉所得税計のない者
            Call CsvKyuyoGensenHandIn(docTitle, dtTbl, rwhead, row)                ' 03：給与所得の源泉提出する者
            Dim fileName As String

            '20081210 User Access Denied回避
            fileName = System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName
            ' The XML goes into a folder named after the assembly under the user's temp path,
            ' created when missing; CsvExport rebuilds the same path.
            If Directory.Exists(fileName) Then
            Else
                Directory.CreateDirectory(fileName)
            End If

            ' WriteXml uses the DataSet name as the root element and writes one OneLineData
            ' element per row, in the order the rows were added.
            ds.WriteXml(fileName & "\" & EXPORT_XML)

        Else
            MessageBox.Show(Me, "法定調書合計表データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Builds section 1 as table rows: a heading row before the first salary month, then one row
    ''' per month labelled like "１月". A 賞与 row follows each month with bonus totals, and a 小計 row
    ''' comes last. Every row carries the title and the section name.
    ''' </summary>
    Private Sub CsvKyuyoGensenAbout(ByVal docTitle As String, ByVal dtTbl As System.Data.DataTable, ByVal rwhead As DataRow, ByVal row As DataRow)

        '1.給与所得の源泉徴収票合計表について
        '　・支給月             ：
        '　・人数               ：
        '　・支払金額           ：源泉徴収
        '　・源泉徴収税額       ：源泉徴収所得税
        '　　支給月
        '　　小計
        '　　過不足
        '       人数
        '      支払金額
        '      源泉徴収額


        Dim GensenGokei As stGensenGokei
        Dim GensenTotal As stGensenGokei
        Dim KabusokuGensen As stGensenGokei
        Dim KabusokuTotal As stGensenGokei
        Dim KabusokuArray As ArrayList
        Dim KabusokuTitle() As String
        Dim i As Integer = -1

        ' 給与の源泉所得税計
        For Each GensenGokei In KyuyoGensenGokei
            i = i + 1
            If i = ROW_IDX_FIRST Then
                rwhead = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
                Call PrintHeadGensenGokei(rwhead, dtTbl, "タイトル", "項目", "区分", "人数", "支払金額", "源泉徴収税額")        ' ヘッダー印刷
            End If

            row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
            Call PrintGensenGokei(row, dtTbl, "", "月", "", GensenGokei)

            GensenTotal = AddGensenGokei(GensenTotal, GensenGokei)

            For Each KabusokuGensen In SyouyoGensenGokei
                If GensenGokei.Month = KabusokuGensen.Month Then
                    ' 賞与の源泉所得税計
                    i = i + 1
                    row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
                    Call PrintGensenGokei(row, dtTbl, STR_SHOYO, "", "", KabusokuGensen)
                    GensenTotal = AddGensenGokei(GensenTotal, KabusokuGensen)
                End If
            Next
        Next

        ' 小計の印刷
        ' データがあれば印刷する
        If 0 < i Then
            i = i + 1
            row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
            Call PrintGensenGokei(row, dtTbl, STR_SHOKEI, "", "", GensenTotal)
        End If

        ' 過不足分の印刷
        i = 0
        KabusokuArray = New ArrayList

        ' The labels are indexed by the same i as the 過不足 rows, so row n takes KabusokuTitle(n).
        KabusokuTitle = New String() {("年末調整"), ("給与計"), (STR_SHOKEI), ("前職分")}

        For Each KabusokuGensen In KabusokuArray
            row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
            If i = 0 Then
                row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
                Call PrintGensenGokei(row, dtTbl, KabusokuTitle(i), "", "過不足", KabusokuGensen)
            Else
                row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
                Call PrintGensenGokei(row, dtTbl, KabusokuTitle(i), "", "", KabusokuGensen)
            End If
            KabusokuTotal = AddGensenGokei(KabusokuTotal, KabusokuGensen)
            i = i + 1

        Next
        ' The 合計 row is added only when at least one 過不足 row was written.
        If 0 < i Then
            ' データがあれば印刷する
            row = IniOneLineHeadInfo(dtTbl, docTitle, "１　給与所得の源泉徴収合計表について")
            Call PrintGensenGokei(row, dtTbl, STR_GOKEI, "", "", KabusokuTotal)

        End If

    End Sub

    ''' <summary>
    ''' Builds section 2 as a heading row, four head-count rows labelled in the 支給月 column, and a 合計
    ''' row; the amount columns stay empty.
    ''' </summary>
    Private Sub CsvNotGensenPeople(ByVal docTitle As String, ByVal dtTbl As System.Data.DataTable, ByVal rwhead As DataRow, ByVal row As DataRow)
        rwhead = IniOneLineHeadInfo(dtTbl, docTitle, "２　源泉徴収税額のない者")
        Call PrintHeadGensenGokei(rwhead, dtTbl, "タイトル", "項目", "区分", "人数", "支払金額", "源泉徴収税額")        ' ヘッダー印刷

        Dim Gokei As Integer = 0           '合計

        row = IniOneLineHeadInfo(dtTbl, docTitle, "２　源泉徴収税額のない者")
        row("支給月") = "源泉徴収税額のない者"
        row("人数") = NenchoNinzu.ZeigakuNasiNinzu.ToString & "人"
        dtTbl.Rows.Add(row)

        row = IniOneLineHeadInfo(dtTbl, docTitle, "２　源泉徴収税額のない者")
        row("支給月") = "年末調整をした人数"
        row("人数") = NenchoNinzu.ChouseiNinzu.ToString & "人"
        dtTbl.Rows.Add(row)

        row = IniOneLineHeadInfo(dtTbl, docTitle, "２　源泉徴収税額のない者")
        row("支給月") = "年末調整をしない人数"
        row("人数") = NenchoNinzu.ChouserNasiNinzu.ToString & "人"
        dtTbl.Rows.Add(row)

        row = IniOneLineHeadInfo(dtTbl, docTitle, "２　源泉徴収税額のない者")
        row("支給月") = "退職者"
        row("人数") = NenchoNinzu.TaisyokuNinzu.ToString & "人"
        dtTbl.Rows.Add(row)

        ' The sum equals the number of 年調 rows matched to a staff record, since each matched row
        ' adds to exactly one count.
        Gokei = NenchoNinzu.ZeigakuNasiNinzu + NenchoNinzu.ChouseiNinzu + NenchoNinzu.ChouserNasiNinzu + NenchoNinzu.TaisyokuNinzu
        row = IniOneLineHeadInfo(dtTbl, docTitle, "２　源泉徴収税額のない者")
        row("支給月") = STR_GOKEI
        row("人数") = Gokei.ToString & "人"
        dtTbl.Rows.Add(row)

    End Sub

    ''' <summary>
    ''' Builds section 3 as a heading row, one row per threshold group labelled from KabusokuArray,
    ''' and a 合計 row.
    ''' </summary>
    Private Sub CsvKyuyoGensenHandIn(ByVal docTitle As String, ByVal dtTbl As System.Data.DataTable, ByVal rwhead As DataRow, ByVal row As DataRow)
        '3.給与所得の源泉徴収を提出する者
        '　・支給月             ：甲500万以上
        '                         乙50万以上
        '                         中途退職者250万以上
        '　・人数               ：
        '　・支払金額           ：
        '　・源泉徴収税額       ：
        '　　合計

        Dim GensenGokei As stGensenGokei
        Dim Goukei As stGensenGokei
        Dim SiharaiArray As ArrayList
        Dim i As Integer = 0
        Dim KabusokuArray() As String

        SiharaiArray = New ArrayList
        SiharaiArray.Add(Kou500Up)
        SiharaiArray.Add(Otu50Up)
        SiharaiArray.Add(Taisyoku250Up)

        ' The labels line up with SiharaiArray by index, so both lists must keep the same order.
        KabusokuArray = New String() {("甲500万以上"), ("乙 50万以上"), ("中途退職250万以上")}
        For Each GensenGokei In SiharaiArray
            If i = 0 Then
                rwhead = IniOneLineHeadInfo(dtTbl, docTitle, "３　給与所得の源泉徴収を提出する者")
                Call PrintHeadGensenGokei(rwhead, dtTbl, "タイトル", "項目", "区分", "人数", "支払金額", "源泉徴収税額")        ' ヘッダー印刷
            End If

            row = IniOneLineHeadInfo(dtTbl, docTitle, "３　給与所得の源泉徴収を提出する者")
            Call PrintGensenGokei(row, dtTbl, KabusokuArray(i), "", "", GensenGokei)
            Goukei = AddGensenGokei(Goukei, GensenGokei)
            i = i + 1
        Next
        ' 合計
        If 0 < i Then
            ' データがあれば印刷する
            row = IniOneLineHeadInfo(dtTbl, docTitle, "３　給与所得の源泉徴収を提出する者")
            ' With three groups i is 3 here, so the 合計 row is always added after them.
            Call PrintGensenGokei(row, dtTbl, STR_GOKEI, "", "", Goukei)

        End If

    End Sub


    ''' <summary>
    ''' Creates a row with the title and section name set but does not add it to the table;
    ''' PrintGensenGokei, PrintHeadGensenGokei or the caller adds it.
    ''' </summary>
    Private Function IniOneLineHeadInfo(ByVal dtTbl As System.Data.DataTable, ByVal docTitle As String, ByVal koumokumei As String) As DataRow
        Dim row As DataRow = Nothing

        row = dtTbl.NewRow()
        ' 単一行のパラメタはヘッダーパートに記載される
        ' 印刷テンプレート上でも項目名は単一行用の項目定義名に対して記載指定してある
        row("タイトル") = docTitle
        row("項目名") = koumokumei

        Return row

    End Function

    ' dataSet中にxml未対応の ByteArray が含まれていたり、仕様上xmlドキュメント要件を満たしていない（ne allowed here で検索)と、
    ' 例によって印刷等その後の処理でエラーとなる
    '
    ' taitle として DocTitle
    ' item として DtTbl名

    Private Function IniDataSet() As DataSet
        ' The names set here shape the XML that the XSLT reads: DataSet HoteiChosho, one table
        ' OneLineData and six String columns. Every value, amounts included, is stored as text.
        Dim ds As System.Data.DataSet      ' データセットの定義
        Dim dtTbl As System.Data.DataTable       ' データテーブルの定義 (１帳票/１DataTable)

        ds = New System.Data.DataSet("HoteiChosho")
        dtTbl = ds.Tables.Add("OneLineData")              ' 単一行出力を指定しておく
        ' 帳票項目数とdataTable.Addに合わせたカラム数は同数である必要がある
        dtTbl.Columns.Add("タイトル", GetType(String))
        dtTbl.Columns.Add("項目名", GetType(String))
        dtTbl.Columns.Add("支給月", GetType(String))
        dtTbl.Columns.Add("人数", GetType(String))
        dtTbl.Columns.Add("支払金額", GetType(String))
        dtTbl.Columns.Add("源泉徴収額", GetType(String))

        Return ds
    End Function

    Private Sub CsvExport()

        ' Loads HoteiChosho.xslt from P_XLT and applies it to the XML that XmlExport left in the
        ' temp folder. The output goes to _csvPath through an XmlTextWriter in Shift-JIS.
        Dim mXmlDoc As XmlDocument  'Xmlドキュメント
        Dim mXslCompiledTransform As XslCompiledTransform   'xslt
        Dim mXmlName As String
        Dim xtw As XmlTextWriter = Nothing

        '2006/11/18 インスタンス生成が生成メンバー関数外になっていたため修正
        mXslCompiledTransform = New XslCompiledTransform

        ' ファイル名文字列作り
        Dim wxslt As String
        Dim wxml As String

        wxslt = TEMPLATE_XSLT
        wxml = EXPORT_XML

        '// テンプレート設定
        mXslCompiledTransform.Load(My.Application.Info.DirectoryPath & "\\P_XLT\\" & wxslt)

        ' XMLファイル名
        mXmlName = System.IO.Path.GetTempPath() & My.Application.Info.AssemblyName & "\" & wxml

        'XML読み込み
        mXmlDoc = New System.Xml.XmlDocument
        ' With no resolver set, loading the file does not fetch external resources it refers to.
        mXmlDoc.XmlResolver = Nothing
        ' Reads the file at the same temp path that XmlExport just wrote.
        mXmlDoc.Load(mXmlName)

        ' CSVファイル出力
        xtw = New XmlTextWriter(_csvPath, System.Text.Encoding.GetEncoding("shift-jis"))

        ' XSLT実行
        '2010/08/27 XSLTプロセッサ非対応対応
        mXslCompiledTransform.Transform(mXmlDoc.CreateNavigator, Nothing, xtw)

        ' 出力ファイルのclose
        xtw.Close()

    End Sub

End Class
