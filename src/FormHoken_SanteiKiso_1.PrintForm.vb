' Fills an Excel-template report with a remuneration calculation-basis form, five employees to a
' page, from an ADODB recordset, then shows it in a modal preview. PrintSanteiKisoType drives the
' work: it calls SanteiKisoType_NextPage whenever a page begins, to write the employer header, and
' then fills employee cells whose names end in the slot number 1 to 5. The two XlsReportDateCell
' overloads turn YYYYMM numbers into era text, and XlsReportHyhenCell splits hyphenated text
' across cells. All of them write through the shared XlsReport field, so Report.Start and File
' must run before any Page.Start, and Report.End must run before the page count and document are
' handed to the viewer.
Imports AdvanceSoftware.VBReport7
Imports ADODB

Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 被保険者報酬月額算定基礎届の印刷処理
    ''' </summary>
    ''' <param name="RS">参照する職員のレコードセット</param>
    Private Sub PrintSanteiKisoType(ByVal RS As ADODB.Recordset)

        'エクセルレポート設定
        XlsReport = New Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        'プレビュー画面設定
        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        ' The viewer is cleared here and gets the new document only after the report has ended, at
        ' the bottom of this method.
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "被保険者報酬月額算定基礎届"

        'レポートファイル開始
        XlsReport.Report.Start()

        'エクセルファイル作成開始
        XlsReport.Report.File()

        '印字位置Index
        Dim index As Integer = 1

        ' index is the slot on the current page (1 to 5) and is the suffix of every per-employee
        ' cell name; PageCount counts pages started.
        Dim PageCount As Integer = 1
        While (Not RS.EOF)
            '改ページの設定(1ページに5名)
            If index = 1 Then
                ' Slot 1 means a fresh page, so the page and its employer header are written once
                ' per five employees.
                Call SanteiKisoType_NextPage(PageCount)
            End If

            'データ処理
            Dim sintanType As Integer

            '今回使用する定数
            sintanType = If(IsNumeric(RS.Fields("パート区分").Value), CInt(RS.Fields("パート区分").Value), 0)

            ' Cell names carry the slot, e.g. the third employee on a page fills "**被保険者整理番号_3".
            XlsReport.Cell("**被保険者整理番号_" & index.ToString).Value = RS.Fields("被保険者整理番号").Value.ToString
            XlsReport.Cell("**被保険者氏名_" & index.ToString).Value = RS.Fields("職員氏名").Value.ToString

            If IsDate(RS.Fields("生年月日").Value) Then
                Dim BD As Date = RS.Fields("生年月日").Value
                ' The birth date is packed as yyyymmdd, e.g. 1980-04-15 becomes 19800415. If the
                ' returned yymmdd is 550415, the year, month and day print as "55", "04" and "15"
                ' after the era code. The fractions dropped by CInt stay below .5, so the rounding
                ' never carries.
                Dim birthstring As stReturnWareki = SeirekiToWarekiStructure(BD.Year * 10000 + BD.Month * 100 + BD.Day)
                XlsReport.Cell("**生年月日_" & index.ToString).Value = birthstring.Code & CInt(birthstring.yymmdd / 10000).ToString.PadLeft(2, "0"c) & CInt(birthstring.yymmdd / 100 Mod 100).ToString.PadLeft(2, "0"c) & (birthstring.yymmdd Mod 100).ToString.PadLeft(2, "0"c)
            Else
                XlsReport.Cell("**生年月日_" & index.ToString).Value = ""
            End If
            ' Sex 0 prints type "1" and any other value prints "2"; CInt raises an exception on a
            ' null field.
            If CInt(RS.Fields("性別").Value) = 0 Then
                XlsReport.Cell("**被保険者種別_" & index.ToString).Value = "1"
            Else
                XlsReport.Cell("**被保険者種別_" & index.ToString).Value = "2"
            End If

            '算定月と日付の表示
            Dim santeiMonth As Integer = CInt(RS.Fields("算定処理年月").Value) Mod 100
            ' The month is the last two digits of 算定処理年月, e.g. 202404 gives 4, and it is printed
            ' in full-width form.
            XlsReport.Cell("**算定月_" & index.ToString & "_1").Value = StrConv(santeiMonth.ToString, VbStrConv.Wide, 0)

            Dim santeiMonthArray(2) As Integer
            santeiMonthArray(0) = 0
            santeiMonthArray(1) = 0
            santeiMonthArray(2) = 0

            '印刷する月の決定（４月～６月）
            Dim checkSantei As Integer() = santeiMonthArray
            ' Assigning the field value to an Integer element converts it implicitly; a null here
            ' raises an exception.
            checkSantei(0) = RS.Fields("変更届月_1").Value
            checkSantei(1) = RS.Fields("変更届月_2").Value
            checkSantei(2) = RS.Fields("変更届月_3").Value

            XlsReport.Cell("**算定日_" & index.ToString & "_1").Value = StrConv(RS.Fields("変更届月_1").Value.ToString, VbStrConv.Wide, 0)
            Dim kikanhenkoukin As Integer = If(IsDBNull(RS.Fields("変更届額_1").Value), 0, CInt(RS.Fields("変更届額_1").Value))
            ' "#,0" prints 250000 as "250,000", and a null amount prints "0".
            XlsReport.Cell("**変更届額_" & index.ToString & "_1").Value = String.Format("{0:#,0}", kikanhenkoukin)
            Dim henkoukiGenbutsu_1 As Integer = If(IsDBNull(RS.Fields("変更届現物_1").Value), 0, CInt(RS.Fields("変更届現物_1").Value))
            ' The in-kind amount is written only when positive; otherwise its cell keeps the
            ' template content.
            If henkoukiGenbutsu_1 > 0 Then
                XlsReport.Cell("**変更届現物_" & index.ToString & "_1").Value = String.Format("{0:#,0}", henkoukiGenbutsu_1)
            End If
            ' For slot 0, a true result prints cash plus in-kind, e.g. 250000 + 10000 gives
            ' "260,000"; a false result prints dashes.
            If ClassSyakaiHoken.CheckPrintSyahoMonthGokei(sintanType, 0, checkSantei) Then
                XlsReport.Cell("**総計_" & index.ToString & "_1").Value = String.Format("{0:#,0}", kikanhenkoukin + henkoukiGenbutsu_1)
            Else
                XlsReport.Cell("**総計_" & index.ToString & "_1").Value = "------"
            End If

            ' The next columns take the following months by plain increment, so a start month of 4
            ' gives 4, 5 and 6.
            santeiMonth += 1
            XlsReport.Cell("**算定月_" & index.ToString & "_2").Value = StrConv(santeiMonth.ToString, VbStrConv.Wide, 0)
            XlsReport.Cell("**算定日_" & index.ToString & "_2").Value = StrConv(RS.Fields("変更届月_2").Value.ToString, VbStrConv.Wide, 0)
            ' kikanhenkoukin is reused for the second month and again for the third, so each total
            ' uses its own month's cash amount.
            kikanhenkoukin = If(IsDBNull(RS.Fields("変更届額_2").Value), 0, CInt(RS.Fields("変更届額_2").Value))
            XlsReport.Cell("**変更届額_" & index.ToString & "_2").Value = String.Format("{0:#,0}", kikanhenkoukin)
            Dim henkoukiGenbutsu_2 As Integer = If(IsDBNull(RS.Fields("変更届現物_2").Value), 0, CInt(RS.Fields("変更届現物_2").Value))
            If henkoukiGenbutsu_2 > 0 Then
                XlsReport.Cell("**変更届現物_" & index.ToString & "_2").Value = String.Format("{0:#,0}", henkoukiGenbutsu_2)
            End If
            If ClassSyakaiHoken.CheckPrintSyahoMonthGokei(sintanType, 1, checkSantei) Then
                XlsReport.Cell("**総計_" & index.ToString & "_2").Value = String.Format("{0:#,0}", kikanhenkoukin + henkoukiGenbutsu_2)
            Else
                XlsReport.Cell("**総計_" & index.ToString & "_2").Value = "------"
            End If

            santeiMonth += 1
            XlsReport.Cell("**算定月_" & index.ToString & "_3").Value = StrConv(santeiMonth.ToString, VbStrConv.Wide, 0)
            XlsReport.Cell("**算定日_" & index.ToString & "_3").Value = StrConv(RS.Fields("変更届月_3").Value.ToString, VbStrConv.Wide, 0)
            kikanhenkoukin = If(IsDBNull(RS.Fields("変更届額_3").Value), 0, CInt(RS.Fields("変更届額_3").Value))
            XlsReport.Cell("**変更届額_" & index.ToString & "_3").Value = String.Format("{0:#,0}", kikanhenkoukin)
            Dim henkoukiGenbutsu_3 As Integer = If(IsDBNull(RS.Fields("変更届現物_3").Value), 0, CInt(RS.Fields("変更届現物_3").Value))
            If henkoukiGenbutsu_3 > 0 Then
                XlsReport.Cell("**変更届現物_" & index.ToString & "_3").Value = String.Format("{0:#,0}", henkoukiGenbutsu_3)
            End If
            If ClassSyakaiHoken.CheckPrintSyahoMonthGokei(sintanType, 2, checkSantei) Then
                XlsReport.Cell("**総計_" & index.ToString & "_3").Value = String.Format("{0:#,0}", kikanhenkoukin + henkoukiGenbutsu_3)
            Else
                XlsReport.Cell("**総計_" & index.ToString & "_3").Value = "------"
            End If

            '健保標準月額の印字
            XlsReport.Cell("**健保標準月額_" & index.ToString).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("従前報酬月額（健保）").Value), RS.Fields("従前報酬月額（健保）").Value, 0)) / 1000))

            '厚生年金標準月額の印字
            XlsReport.Cell("**年金標準月額_" & index.ToString).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("従前報酬月額（厚年）").Value), RS.Fields("従前報酬月額（厚年）").Value, 0)) / 1000))

            ' The application YYYYMM is split into era-year and month cells.
            XlsReportDateCell("**決定年_" & index.ToString, "**決定月_" & index.ToString, RS.Fields("適用年月").Value)

            ' The total, average and corrected average are written only when CheckPrintHeikin
            ' returns false; otherwise those cells stay as in the template.
            If Not ClassSyakaiHoken.CheckPrintHeikin(sintanType, checkSantei) Then

                XlsReport.Cell("**月額総計_" & index.ToString).Value = String.Format("{0:#,0}", If(IsDBNull(RS.Fields("総計").Value), 0, CInt(RS.Fields("総計").Value)))
                XlsReport.Cell("**平均額_" & index.ToString).Value = String.Format("{0:#,0}", If(IsDBNull(RS.Fields("３月平均").Value), 0, CInt(RS.Fields("３月平均").Value)))

                ' The corrected average is printed only when it is present and positive.
                If Not IsDBNull(RS.Fields("修正平均").Value) AndAlso CInt(RS.Fields("修正平均").Value) > 0 Then
                    XlsReport.Cell("**修正平均額_" & index.ToString).Value = String.Format("{0:#,0}", If(IsDBNull(RS.Fields("修正平均").Value), 0, CInt(RS.Fields("修正平均").Value)))
                End If
            End If

            ' The single-cell overload writes era name plus month for the previous revision month.
            XlsReportDateCell("**従前改定年月_" & index.ToString, RS.Fields("従前改定年月").Value)

            Dim syubetsu As String = ""
            ' A positive part-time type puts "パート" in the remarks; a remark from the record is
            ' appended after "、", e.g. "パート、X".
            If sintanType > 0 Then syubetsu = "パート"

            If RS.Fields("備考").Value.ToString.Trim <> "" Then
                syubetsu &= "、" & RS.Fields("備考").Value.ToString.Trim
            End If

            XlsReport.Cell("**備考_" & index.ToString).Value = syubetsu

            ' After the fifth employee the page is ended and the slot reset, so the next record
            ' starts a new page through SanteiKisoType_NextPage.
            index += 1
            '5名毎に改ページ
            If index > 5 Then
                '改ページ
                XlsReport.Page.End()
                index = 1
                PageCount += 1
            End If
            RS.MoveNext()
        End While

        ' 最終ページの終了処理
        If index > 1 Then XlsReport.Page.End()

        ' レポートファイル終了
        XlsReport.Report.End()

        ' プレビュー画面設定2
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        ' The document is only complete after Report.End, which is why this assignment follows it.
        _viewerControl.ViewerControl1.Document = XlsReport.Document

        ' 帳票出力
        _viewerControl.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' ハイフン区切りの文字列を、区切りごとにセルへ設定します。
    ''' </summary>
    Private Sub XlsReportHyhenCell(ByVal cell As String, ByVal suffixCell() As String, ByVal printItem As String)
        ' Text without a hyphen leaves every target cell untouched.
        If printItem.Contains("-") Then
            Dim seriNumber() As String = printItem.Split("-"c)
            ' There must be at least as many parts as suffixes, and surplus parts are ignored. For
            ' example, "03-1234-5678" with suffixes 1, 2, 3 puts "03" in "**電話番号_1", "1234" in
            ' "_2" and "5678" in "_3".
            If seriNumber.Length >= suffixCell.Length Then
                Dim i As Integer = 0
                For Each suffix As String In suffixCell
                    XlsReport.Cell(cell & suffix).Value = seriNumber(i)
                    i += 1
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' 年月数字を「平成１９年６月」の形式に変換し、エクセルに設定します。
    ''' </summary>
    ''' <param name="cell">設定先のセル</param>
    ''' <param name="printItem">変換対象の日付データ</param>
    Private Sub XlsReportDateCell(ByVal cell As String, ByVal printItem As Object)
        ' A non-numeric value leaves the cell untouched, while a numeric value that fails to parse
        ' blanks it in the Catch.
        If IsNumeric(printItem) Then
            Try
                Dim iYYYYMM As Integer = If(IsNumeric(printItem), CInt(printItem), 0)
                ' The first four digits are the year and the next two the month, with day 1, e.g.
                ' 201906 becomes 2019/06/1; a value under six digits makes Substring throw and
                ' lands in the Catch.
                Dim wdYYYYMM As Date = Date.Parse(iYYYYMM.ToString.Substring(0, 4) & "/" & iYYYYMM.ToString.Substring(4, 2) & "/" & "1")
                Dim gengoName As String = Gengo(wdYYYYMM) '平成
                ' The era name comes from Gengo, followed by the month and "月", all widened to
                ' full-width characters.
                XlsReport.Cell(cell).Value = StrConv(gengoName & wdYYYYMM.Month.ToString & "月", VbStrConv.Wide, 0)
            Catch ex As Exception
                XlsReport.Cell(cell).Value = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 年月数字を和暦に変換し、年と月をそれぞれのセルに設定します。
    ''' </summary>
    ''' <param name="cellYear">年月の年を設定するセル</param>
    ''' <param name="cellMonth">年月の月を設定するセル</param>
    ''' <param name="printItem">変換対象の日付データ</param>
    Private Sub XlsReportDateCell(ByVal cellYear As String, ByVal cellMonth As String, ByVal printItem As Object)
        If IsNumeric(printItem) Then
            Try
                Dim iYYYYMM As Integer = If(IsNumeric(printItem), CInt(printItem), 0)
                Dim wdYYYYMM As Date = Date.Parse(iYYYYMM.ToString.Substring(0, 4) & "/" & iYYYYMM.ToString.Substring(4, 2) & "/" & "1")
                Dim datestring As stReturnWareki = SeirekiToWarekiStructure(wdYYYYMM.Year * 10000 + wdYYYYMM.Month * 100 + wdYYYYMM.Day)
                ' PadLeft(2) pads with a space, so era year 1 becomes " 1" before widening; the
                ' month cell is built the same way.
                XlsReport.Cell(cellYear).Value = StrConv(datestring.ShortKanji & CInt(datestring.yymmdd / 10000).ToString.PadLeft(2), VbStrConv.Wide, 0)
                XlsReport.Cell(cellMonth).Value = StrConv(CInt(datestring.yymmdd / 100 Mod 100).ToString.PadLeft(2), VbStrConv.Wide, 0)
            Catch ex As Exception
                XlsReport.Cell(cellYear).Value = ""
                XlsReport.Cell(cellMonth).Value = ""
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 算定基礎一覧
    ''' </summary>
    Private Function SanteiKisoList_NextPage(ByVal PageCount As Integer) As ErrorNo

        'ページ開始
        XlsReport.Page.Start("算定基礎一覧", "1")

        'タイトル印字
        XlsReport.Cell("**タイトル").Value = "算 定 基 礎 一 覧 表"

        '印刷日付
        XlsReport.Cell("**印刷日").Value = String.Format("{0:印刷日：yyyy-MM-dd}", Now)

        ' The status is read from XlsReport after the page is written and returned to the caller.
        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' Starts a form page on the "被保険者報酬月額算定基礎届" sheet and writes the employer details from
    ''' JigyousyoData. PrintSanteiKisoType calls it once per page and does not check the returned
    ''' ErrorNo.
    ''' </summary>
    Private Function SanteiKisoType_NextPage(ByVal PageCount As Integer) As ErrorNo
        Dim checkSeirikigou_2() As String = {"親", "子"}
        Dim checkSeirikigou_1_1() As String = {"1", "2", "3"}

        ' ページ開始
        XlsReport.Page.Start("被保険者報酬月額算定基礎届", "1")
        ' The postal code is split at hyphens into the "親" and "子" cells, e.g. "123-4567" puts
        ' "123" in "**郵便番号_親".
        XlsReportHyhenCell("**郵便番号_", checkSeirikigou_2, JigyousyoData.PostNo)
        XlsReport.Cell("**住所").Value = JigyousyoData.Address
        XlsReport.Cell("**事業所名称").Value = JigyousyoData.Name
        XlsReport.Cell("**事業主氏名").Value = JigyousyoData.JigyouNushiName
        XlsReportHyhenCell("**電話番号_", checkSeirikigou_1_1, JigyousyoData.TelNo)
        XlsReport.Cell("**事業所整理記号").Value = JigyousyoData.SeiriKigou_1


        ' Each element of the symbol array goes into its own cell, numbered from 1, so the number
        ' of cells filled follows the array length.
        For i As Integer = 0 To JigyousyoData.SeiriKigou_2.Length - 1
            XlsReport.Cell("**事業所記号_" & (i + 1).ToString).Value = JigyousyoData.SeiriKigou_2(i)
        Next

        For i As Integer = 0 To JigyousyoData.SeiriKigou_1_1.Length - 1
            XlsReport.Cell("**事業所整理番号_" & (i + 1).ToString).Value = JigyousyoData.SeiriKigou_1_1(i)
        Next

        Return XlsReport.ErrorNo
    End Function

    ''' <summary>
    ''' 算定基礎一覧表、被保険者報酬月額算定基礎届の算定データを作成する
    ''' </summary>
    Private Sub CreateSanteiData()

        Dim sqlstr As New System.Text.StringBuilder()
        sqlstr.AppendLine("SELECT")
        sqlstr.AppendLine("  *")
        sqlstr.AppendLine("FROM")
        sqlstr.AppendLine("  M_職員_社会保険")
        Dim rs As New ADODB.Recordset
        ' The employee insurance table is opened with a keyset cursor and a pessimistic lock on
        ' the main database.
        rs.Open(sqlstr.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockPessimistic)
        Try
            sqlstr = New System.Text.StringBuilder()
            sqlstr.AppendLine("SELECT")
            sqlstr.AppendLine("  *")
            sqlstr.AppendLine("FROM")
            sqlstr.AppendLine("  給与（月次）")
            sqlstr.AppendLine("WHERE")
            sqlstr.AppendLine("  計算月 >= 4 AND 計算月 <= 6")
            Dim tmpRs As Recordset = New Recordset
            ' Payroll rows for calculation months 4 to 6 are read from the first salary database
            ' in read-only mode and closed straight away.
            tmpRs.Open(sqlstr.ToString, ClassDatabase.DB_KYUYO(0).KYUYO, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockReadOnly)
            tmpRs.Close()
        Finally
            ' Finally closes the employee recordset even if the payroll query throws.
            rs.Close()
        End Try

    End Sub

End Class
