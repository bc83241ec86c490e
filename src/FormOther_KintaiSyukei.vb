' Builds a yearly attendance summary for one chosen attendance item, either as a paginated report
' from a spreadsheet template shown in a preview window or as a CSV export. ButtonOk_Click and
' Button1_Click copy the chosen year and item from the combo boxes into shared fields (SyoriNendo,
' PrintMonthList, PrintMode, PrintKintai). Those fields must be filled before CreateKintaiList
' runs, because its table, column names and month range come from them. The radio buttons decide
' which of the two item lists is active, and so which table and column family is queried. The
' resulting recordset has one row per staff member and one column per month, and is walked once by
' either KintaiList_XLSPrint or the CSV method, both of which total the months for each row.
Imports ADODB

Public Class FormOther_KintaiSyukei

    ''' <summary>
    ''' Kintai_1 selects the R_勤怠① table, the 固定勤怠 columns and the item's own format from
    ''' SetKetaFormat; Kintai_2 selects R_勤怠②, the 変動勤怠 columns and a fixed #,##0 format.
    ''' </summary>
    Private Enum enumPrintMode As Integer
        Kintai_1
        Kintai_2
    End Enum

    ''' <summary>
    ''' Selected item: No is appended to the column prefix, Name goes into headings and the default
    ''' CSV file name, and Keta is text handed to ClassKintai.SetKetaFormat.
    ''' </summary>
    Private Structure stPrintKintai
        Public No As Integer
        Public Name As String
        Public Keta As String
    End Structure

    ''' <summary>
    ''' Year taken from ComboBoxYear by the button handlers, and read later for the title and the
    ''' default CSV file name.
    ''' </summary>
    Private SyoriNendo As Integer

    Private PrintMode As enumPrintMode
    Private PrintKintai As stPrintKintai

    ''' <summary>
    ''' Integer yyyymm values in ascending order, 14 entries after a button click; the first and
    ''' last entries bound the query range, and each value's text is also a result column name.
    ''' </summary>
    Private PrintMonthList As New ArrayList

    ''' <summary>
    ''' Built by KintaiList_TitleSet with a space after every character except the last.
    ''' </summary>
    Private PrintTitle As String

#Region "画面初期処理"

    Private Sub ButtonClose_Click(sender As Object, e As EventArgs) Handles ButtonClose.Click
        Me.Close()

    End Sub

    Private Sub FormOther_KintaiSyukei_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress

        If e.KeyChar = ChrW(Keys.Escape) Then
            ButtonClose.PerformClick()
        End If

    End Sub

    Private Sub FormOther_KintaiSyukei_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' ウィンドウを通常の大きさに設定する
        Me.WindowState = FormWindowState.Normal
        '最小化ボタンを無効にする
        Me.MinimizeBox = False
        '最大化ボタンを無効にする
        Me.MaximizeBox = False

        '砂時計カーソル
        Me.Cursor = Cursors.WaitCursor

        Try

            ' The list holds ClassApplication.SyoriYear and the two years before it, newest at
            ' index 0, so the default selection is the processing year itself.
            Dim nendo As Integer = ClassApplication.SyoriYear

            '処理年度
            ComboBoxYear.Items.Clear()

            ' 対象年度は処理年度-１
            ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(nendo.ToString & "年度", nendo, ""))
            nendo -= 1
            ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(nendo.ToString & "年度", nendo, ""))
            nendo -= 1
            ComboBoxYear.Items.Add(New ModuleComboListBox.ComboItem(nendo.ToString & "年度", nendo, ""))

            ComboBoxYear.SelectedIndex = 0

            Dim Kintai As New ClassKintai
            Dim stKin As ClassKintai.stKintai
            Dim stHen As ClassKintai.stKintai

            ' Fixed items fill ComboBoxKintai_1, and each entry's option text carries the item's
            ' Keta, which the handlers later read back into PrintKintai.Keta.
            Kintai.LoadKintai_1(False)

            '固定勤怠項目リスト作成
            ComboBoxKintai_1.Items.Clear()
            For Each stKin In Kintai.KoteiKintai
                ComboBoxKintai_1.Items.Add(New ModuleComboListBox.ComboItem(stKin.KintaiName, stKin.KintaiNo, stKin.Keta.ToString))
            Next
            ' Nothing is preselected and the list stays disabled until its radio button is
            ' checked, so a click without a choice is caught by the SelectedIndex < 0 checks in
            ' the handlers.
            ComboBoxKintai_1.SelectedIndex = -1
            ComboBoxKintai_1.Enabled = False

            Kintai.LoadKintai_2()

            '変動勤怠項目リスト作成
            For Each stHen In Kintai.HendouKintai
                ' Variable items carry empty option text; the handlers use "0" as their Keta
                ' instead.
                ComboBoxKintai_2.Items.Add(New ModuleComboListBox.ComboItem(stHen.KintaiName, stHen.KintaiNo, ""))
            Next
            ComboBoxKintai_2.SelectedIndex = -1
            ComboBoxKintai_2.Enabled = False

        Finally

            '通常カーソル
            Me.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Checking this radio button enables its list and moves focus there, while unchecking disables
    ''' it; the other list is disabled too, so the two lists are never enabled together.
    ''' </summary>
    Private Sub RadioButtonKintai_1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonKintai_1.CheckedChanged

        Dim radioButton As RadioButton = CType(sender, RadioButton)

        If radioButton.Checked Then
            ComboBoxKintai_1.Enabled = True
            ComboBoxKintai_2.Enabled = False

            ComboBoxKintai_1.Focus()

        Else
            ComboBoxKintai_1.Enabled = False

        End If

    End Sub

    ''' <summary>
    ''' Mirror of the handler above for RadioButtonKintai_2 and ComboBoxKintai_2.
    ''' </summary>
    Private Sub RadioButtonLintai_2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonKintai_2.CheckedChanged

        Dim radioButton As RadioButton = CType(sender, RadioButton)

        If radioButton.Checked Then
            ComboBoxKintai_1.Enabled = False
            ComboBoxKintai_2.Enabled = True

            ComboBoxKintai_2.Focus()

        Else
            ComboBoxKintai_2.Enabled = False

        End If

    End Sub

#End Region

#Region "印刷"

    ''' <summary>
    ''' Returns staff ID, affiliation, assignment, full name and one column per PrintMonthList
    ''' entry, each filled by a correlated subquery that picks the item's value for that staff
    ''' member and month; for 2024 the month columns are named 202402 through 202503, and a month
    ''' with no row gives null.
    ''' </summary>
    Private Function CreateKintaiList() As ADODB.Recordset

        Dim SQLstr As String = ""
        Dim KintaiField As String = ""
        ' Mode picks both the source table and the column prefix, e.g. item No 3 in Kintai_1 reads
        ' column 固定勤怠3 from R_勤怠①.
        If Me.PrintMode = enumPrintMode.Kintai_1 Then
            SQLstr = "R_勤怠①"
            KintaiField = "固定勤怠" & Me.PrintKintai.No.ToString
        Else
            SQLstr = "R_勤怠②"
            KintaiField = "変動勤怠" & Me.PrintKintai.No.ToString
        End If

        Dim StrSQL As New System.Text.StringBuilder

        StrSQL.AppendLine("SELECT")
        StrSQL.AppendLine("  LINK_職員マスター.職員ID AS 職員ID,")
        StrSQL.AppendLine("  LINK_職員マスター.所属名,")
        StrSQL.AppendLine("  LINK_職員マスター.配属名,")
        StrSQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")

        For i As Integer = 0 To PrintMonthList.Count - 1
            StrSQL.AppendLine("(")
            StrSQL.AppendLine("  SELECT")
            StrSQL.AppendLine("  " & KintaiField)
            StrSQL.AppendLine("  FROM")
            StrSQL.AppendLine("  " & SQLstr & " AS T")
            StrSQL.AppendLine("  WHERE")
            StrSQL.AppendLine("    T.職員ID = LINK_職員マスター.職員ID AND T.処理年月 = " & PrintMonthList.Item(i).ToString)
            StrSQL.AppendLine(") AS " & PrintMonthList.Item(i).ToString)
            ' A comma goes between subqueries only, not after the last, because FROM follows
            ' directly.
            If i < PrintMonthList.Count - 1 Then
                StrSQL.AppendLine(",")
            End If
        Next

        ' LEFT JOINs keep staff whose affiliation or assignment has no master row; the joined
        ' masters are used only for the ORDER BY IDs.
        StrSQL.AppendLine("FROM")
        StrSQL.AppendLine("  (LINK_職員マスター")
        StrSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        StrSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        StrSQL.AppendLine("WHERE")
        ' EXISTS keeps only staff with at least one source row inside the month range, so staff
        ' without data for the year are left out.
        StrSQL.AppendLine("  EXISTS")
        StrSQL.AppendLine("  (SELECT")
        StrSQL.AppendLine("    職員ID")
        StrSQL.AppendLine("  FROM")
        StrSQL.AppendLine("    " & SQLstr)
        StrSQL.AppendLine("  WHERE")

        StrSQL.AppendLine("    " & SQLstr & ".職員ID = LINK_職員マスター.職員ID")

        ' The bounds are the first and last list entries, which relies on PrintMonthList being
        ' ascending.
        StrSQL.AppendLine("    AND " & SQLstr & ".処理年月 >= " & Me.PrintMonthList.Item(0).ToString & " AND " & SQLstr & ".処理年月 <= " & Me.PrintMonthList.Item(Me.PrintMonthList.Count - 1).ToString)


        StrSQL.AppendLine("  )")
        ' Sorting by affiliation first keeps each affiliation's rows together, which the report's
        ' page break on a change of 所属名 depends on.
        StrSQL.AppendLine("ORDER BY")
        StrSQL.AppendLine("  LINK_所属マスター.所属ID,")
        StrSQL.AppendLine("  LINK_配属マスター.配属ID,")
        StrSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        Dim RS As New ADODB.Recordset
        ' The caller owns the recordset and must close it; both callers do this in a Finally
        ' block.
        RS.Open(StrSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Return RS

    End Function

    '帳票の時にタイトルセット
    Private Sub KintaiList_TitleSet()

        ' Reset first, because the loop below appends to PrintTitle on every print.
        PrintTitle = ""
        Dim tmpTitle As String
        Dim wayear As ModuleDateTime.stReturnWareki
        '和暦日付退避
        wayear = ModuleDateTime.SeirekiToWarekiStructure(Me.SyoriNendo * 10000 + 101)

        ' Dividing yymmdd by 10000 drops month and day, e.g. 60101 / 10000 = 6.0101, which CInt
        ' turns into 6.
        tmpTitle = wayear.Kanji & CInt(wayear.yymmdd / 10000).ToString & "年度勤怠集計一覧表"
        'タイトル1文字を空白区切りへ
        For c As Integer = 0 To tmpTitle.Length - 1
            PrintTitle = PrintTitle & tmpTitle.Chars(c) & " "
        Next

        PrintTitle = PrintTitle.TrimEnd()

    End Sub

    ''' <summary>
    ''' Starts a page from the 勤怠集計 sheet of the template and fills its header cells. The caller
    ''' runs it whenever the row counter is 0, so every page carries the title, item name, current
    ''' affiliation, print date and page number. Returns the report's error number.
    ''' </summary>
    Private Function KintaiList_NextPage(PageCount As Integer, SyozokuName As String) As AdvanceSoftware.VBReport7.ErrorNo

        XlsReport.Page.Start("勤怠集計", "1")

        'タイトル
        XlsReport.Cell("**タイトル").Value = PrintTitle

        '勤怠項目名
        XlsReport.Cell("**勤怠項目").Value = "勤怠項目名【 " & PrintKintai.Name & " 】"

        '所属名
        XlsReport.Cell("**所属名").Value = SyozokuName
        '印刷日
        XlsReport.Cell("**印刷日").Value = "印刷日：" & String.Format("{0:yyyy-MM-dd}", Now)
        'ページ
        XlsReport.Cell("**ページ番号").Value = "ﾍﾟｰｼﾞ：" & PageCount.ToString.PadLeft(2)

        Return XlsReport.ErrorNo

    End Function

    ''' <summary>
    ''' Writes the recordset into the report and shows it in a modal preview. A page ends when 所属名
    ''' changes or after 36 rows, and zero months and zero totals stay blank. RS must not be at EOF,
    ''' since the first row's 所属名 is read before the loop.
    ''' </summary>
    Private Sub KintaiList_XLSPrint(ByVal RS As ADODB.Recordset)

        Dim PageCount As Integer = 1
        Dim RowCount As Integer = 0
        Dim buffSyozoku As String

        '金額ケタフォーマット
        Dim KetaF As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(If(IsNumeric(PrintKintai.Keta), CInt(PrintKintai.Keta), 0))

        'タイトルセット
        Call KintaiList_TitleSet()

        ' The report and preview objects live in ModuleXlsReport fields and are replaced on every
        ' print; the preview form is disposed once it closes.
        ModuleXlsReport.XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        ModuleXlsReport.XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\その他台帳.XLT"

        ModuleXlsReport._viewerControl = New PPLib.frmPreview
        CType(ModuleXlsReport._viewerControl, Form).WindowState = FormWindowState.Maximized

        ModuleXlsReport._viewerControl.ViewerControl1.Clear()
        ModuleXlsReport._viewerControl.DocumentTitle = "勤怠集計"

        ModuleXlsReport.XlsReport.Report.Start()
        ModuleXlsReport.XlsReport.Report.File()

        ' Seeding the buffer with the first row keeps the first row from counting as an
        ' affiliation change.
        buffSyozoku = RS.Fields("所属名").Value.ToString()

        Do Until RS.EOF

            ' RowCount > 0 stops a page that the row limit has just ended from being ended a
            ' second time when the affiliation also changes at that row.
            If RowCount > 0 AndAlso buffSyozoku <> RS.Fields("所属名").Value.ToString() Then
                XlsReport.Page.End()

                RowCount = 0
                PageCount += 1
            End If

            If RowCount = 0 Then
                KintaiList_NextPage(PageCount, RS.Fields("所属名").Value.ToString())
            End If

            '配属組織
            ModuleXlsReport.XlsReport.Cell("**配属名", 0, RowCount).Value = RS.Fields("配属名").Value.ToString()
            ModuleXlsReport.XlsReport.Cell("**氏名", 0, RowCount).Value = RS.Fields("職員氏名").Value.ToString()

            Dim Index As Integer


            Dim sumValue As Double = 0.0
            Dim itemValue As Double = 0.0

            For Index = 0 To Me.PrintMonthList.Count - 1

                Dim monthName As String = Me.PrintMonthList.Item(Index).ToString

                ' A null month, meaning the subquery found no row for that month, counts as 0.
                itemValue = If(IsDBNull(RS.Fields(monthName).Value), 0.0, CDbl(RS.Fields(monthName).Value))

                ' Only non-zero values are written, so empty months stay blank; month Index goes
                ' to placeholder **勤怠1 through **勤怠14.
                If itemValue <> 0.0 Then
                    ' Fixed items use the per-item printFormat from SetKetaFormat; variable items
                    ' use whole numbers with grouping.
                    If PrintMode = enumPrintMode.Kintai_1 Then
                        ModuleXlsReport.XlsReport.Cell("**勤怠" & (Index + 1).ToString(), 0, RowCount).Attr.Format = KetaF.printFormat
                    Else
                        ModuleXlsReport.XlsReport.Cell("**勤怠" & (Index + 1).ToString(), 0, RowCount).Attr.Format = "#,##0"
                    End If
                    ModuleXlsReport.XlsReport.Cell("**勤怠" & (Index + 1).ToString(), 0, RowCount).Value = itemValue
                End If

                ' Zeros and nulls add nothing, so the total equals the sum of the printed months.
                sumValue += itemValue

            Next

            If sumValue <> 0.0 Then

                If PrintMode = enumPrintMode.Kintai_1 Then
                    ModuleXlsReport.XlsReport.Cell("**勤怠合計", 0, RowCount).Attr.Format = KetaF.printFormat
                Else
                    ModuleXlsReport.XlsReport.Cell("**勤怠合計", 0, RowCount).Attr.Format = "#,##0"
                End If
                ModuleXlsReport.XlsReport.Cell("**勤怠合計", 0, RowCount).Value = sumValue

            End If

            RowCount += 1

            ' After the increment this is true once 36 rows (offsets 0 to 35) are on the page; the
            ' next row then starts a new page with a fresh header.
            If RowCount > 35 Then
                XlsReport.Page.End()

                RowCount = 0
                PageCount += 1
            End If

            ' This row's affiliation is kept so the next row can be compared with it.
            buffSyozoku = RS.Fields("所属名").Value.ToString()

            RS.MoveNext()

        Loop

        ' If the row limit already ended the last page, RowCount is 0 and no extra End is called.
        If RowCount > 0 Then
            XlsReport.Page.End()
        End If

        '印刷終了
        XlsReport.Report.End()

        ' The page total is read after Report.End so the preview shows the full count.
        ModuleXlsReport._viewerControl.TotalPage = ModuleXlsReport.XlsReport.Page.TotalCount
        ModuleXlsReport._viewerControl.ViewerControl1.Document = ModuleXlsReport.XlsReport.Document

        ' ShowDialog returns only after the preview closes, so Dispose does not cut the preview
        ' short.
        CType(ModuleXlsReport._viewerControl, Form).ShowDialog(Me)
        CType(ModuleXlsReport._viewerControl, Form).Dispose()

    End Sub

    ''' <summary>
    ''' Runs the query and prints it, or reports that there is nothing to print when no staff row
    ''' comes back; the recordset is closed and the cursor restored even if the query or the report
    ''' throws.
    ''' </summary>
    Private Sub PrintOutKintaiList()

        Me.Cursor = Cursors.WaitCursor

        Dim RS As ADODB.Recordset = Nothing

        Try

            RS = CreateKintaiList()

            If RS.EOF = False Then

                KintaiList_XLSPrint(RS)

            Else

                MessageBox.Show(Me, "印刷するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Finally

            ' RS stays Nothing if CreateKintaiList throws, hence the check.
            If RS IsNot Nothing Then RS.Close()
            Me.Cursor = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Builds a PersonalData table with three heading rows (title, item name, column captions) and
    ''' one row per staff member, writes it as Kintai.xml under a per-application temp folder, then
    ''' calls CsvExport on a ClassCsvXslt set up with Kintai.xslt, Kintai.xml and the chosen file
    ''' name. The export result is shown in a message box rather than thrown.
    ''' </summary>
    Private Sub CsvOutKintaiList(RS As ADODB.Recordset, fileName As String)

        Dim clsCsvXslt As New ClassCsvXslt("Kintai.xslt", "Kintai.xml", fileName)

        Dim DsTemp As New DataSet("Kintai.xslt")

        ' Columns are untyped: fixed staff fields, one column per month named by its yyyymm value,
        ' then 合計.
        Dim dt As DataTable = DsTemp.Tables.Add("PersonalData")

        dt.Columns.Clear()
        dt.Columns.Add("職員ID")
        dt.Columns.Add("所属名")
        dt.Columns.Add("配属名")
        dt.Columns.Add("氏名")

        Dim Index As Integer
        For Index = 0 To Me.PrintMonthList.Count - 1
            dt.Columns.Add(PrintMonthList.Item(Index).ToString)
        Next

        dt.Columns.Add("合計")


        Dim dr2 As DataRow

        '一行目
        dr2 = dt.NewRow
        '印刷タイトル
        Dim wayear As ModuleDateTime.stReturnWareki '分解された時の構造体
        wayear = ModuleDateTime.SeirekiToWarekiStructure(Me.SyoriNendo * 10000 + 101)
        dr2("職員ID") = (wayear.Kanji & CInt(wayear.yymmdd / 10000).ToString & "年度 勤怠集計一覧表")
        dt.Rows.Add(dr2)

        '二行目
        dr2 = dt.NewRow
        dr2("職員ID") = "勤怠項目名【 " & PrintKintai.Name & " 】"
        dt.Rows.Add(dr2)

        '三行目（フィールド名）
        dr2 = dt.NewRow
        dr2("職員ID") = "職員ID"
        dr2("所属名") = "所属名"
        dr2("配属名") = "配属名"
        dr2("氏名") = "氏名"

        For Index = 0 To Me.PrintMonthList.Count - 1
            ' Turns yyyymm into a caption: CInt(202402 / 100) = CInt(2024.02) = 2024 and 202402
            ' Mod 100 = 2, giving 2024年2月; the fraction is never above .12, so CInt never rounds
            ' the year up.
            dr2(PrintMonthList.Item(Index).ToString) = CInt(CInt(PrintMonthList.Item(Index)) / 100).ToString & "年" & (CInt(PrintMonthList.Item(Index)) Mod 100).ToString & "月"
        Next

        dr2("合計") = "合計"

        dt.Rows.Add(dr2)

        Dim dr As DataRow


        Do Until RS.EOF

            dr = dt.NewRow

            dr("職員ID") = RS.Fields("職員ID").Value.ToString
            dr("所属名") = RS.Fields("所属名").Value.ToString
            dr("配属名") = RS.Fields("配属名").Value.ToString
            dr("氏名") = RS.Fields("職員氏名").Value.ToString

            Dim sumValue As Double = 0.0
            Dim itemValue As Double


            ' ketaFormat is a composite format string for String.Format, while the print path
            ' applies printFormat as a cell format.
            Dim KetaF As ClassKintai.stKetaFormat = ClassKintai.SetKetaFormat(CInt(PrintKintai.Keta))

            For Index = 0 To Me.PrintMonthList.Count - 1
                ' A month whose value cannot be read or converted is left empty and is not added
                ' to the total.
                Try
                    itemValue = If(IsDBNull(RS.Fields(PrintMonthList.Item(Index).ToString).Value), 0.0, CDbl(RS.Fields(PrintMonthList.Item(Index).ToString).Value))

                    ' Zero months become empty strings, matching the blank cells of the printed
                    ' report.
                    If itemValue <> 0.0 Then
                        If PrintMode = enumPrintMode.Kintai_1 Then
                            dr(PrintMonthList.Item(Index).ToString) = String.Format(KetaF.ketaFormat, itemValue)
                        Else
                            dr(PrintMonthList.Item(Index).ToString) = String.Format("{0:#,##0}", itemValue)
                        End If
                    Else
                        dr(PrintMonthList.Item(Index).ToString) = ""
                    End If

                    sumValue += itemValue

                Catch ex As Exception

                    dr(PrintMonthList.Item(Index).ToString) = ""

                End Try

            Next

            ' The total is always written, 0 included, whereas the printed report leaves a zero
            ' total blank.
            If PrintMode = enumPrintMode.Kintai_1 Then
                dr("合計") = String.Format(KetaF.ketaFormat, sumValue)
            Else
                dr("合計") = String.Format("{0:#,##0}", sumValue)
            End If

            dt.Rows.Add(dr)

            RS.MoveNext()

        Loop

        ' The folder is named after the assembly inside the user's temp path and is created on
        ' first use; an existing Kintai.xml there is overwritten.
        Dim strXmlFilePath As String = IO.Path.GetTempPath & My.Application.Info.AssemblyName

        If IO.Directory.Exists(strXmlFilePath) = False Then
            IO.Directory.CreateDirectory(strXmlFilePath)
        End If

        DsTemp.WriteXml(strXmlFilePath & "\Kintai.xml")

        Try

            clsCsvXslt.CsvExport()

            ' The cursor is reset before each message box so it does not stay busy while the user
            ' reads the result.
            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

            Me.Cursor = Cursors.Default
            MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Asks for a target file, then queries and exports; the default name is the item name plus the
    ''' year, e.g. item X in 2024 gives "X 2024年度".
    ''' </summary>
    Private Sub CsvOutKintaiList()

        Dim SaveFileDlg As SaveFileDialog = New SaveFileDialog()

        SaveFileDlg.Filter = "ＣＳＶ(カンマ区切り)(*.csv)|*.csv"
        SaveFileDlg.FileName = PrintKintai.Name & " " & SyoriNendo.ToString() & "年度"

        Dim dlgresult As DialogResult = SaveFileDlg.ShowDialog(Me)

        ' The name is read before Dispose, so nothing after this line needs the dialog object.
        Dim fileName As String = SaveFileDlg.FileName

        SaveFileDlg.Dispose()

        ' DoEvents lets pending window messages run, so the area under the closed dialog is
        ' repainted before the query starts.
        Application.DoEvents()
        If dlgresult <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim RS As ADODB.Recordset = Nothing

        Try

            RS = CreateKintaiList()

            ' The cursor returns to normal before the export, which ends in message boxes.
            Me.Cursor = Cursors.Default

            If RS.EOF = False Then

                CsvOutKintaiList(RS, fileName)

            Else

                MessageBox.Show(Me, "CSV作成するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Finally

            If RS IsNot Nothing Then RS.Close()
            Me.Cursor = Cursors.Default

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Prints the report for the chosen year and item. The year and month list are set first, then
    ''' the mode and item, and printing starts only once a list entry is selected.
    ''' </summary>
    Private Sub ButtonOk_Click(sender As Object, e As EventArgs) Handles ButtonOk.Click

        If ComboBoxYear.SelectedIndex < 0 Then Exit Sub

        Dim DateProcess As Date

        SyoriNendo = CType(ComboBoxYear.Items.Item(ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem).Data

        PrintMonthList.Clear()
        ' The months start at February of the chosen year, and 14 steps from there reach March of
        ' the next year.
        DateProcess = Date.Parse(SyoriNendo.ToString & "/2/1")

        For n As Integer = 0 To 13
            ' Each month is stored as year * 100 + month, e.g. February 2024 becomes 202402.
            PrintMonthList.Add(DateProcess.Year * 100 + DateProcess.Month)
            DateProcess = DateProcess.AddMonths(1)
        Next

        If RadioButtonKintai_1.Checked = True Then
            PrintMode = enumPrintMode.Kintai_1
            ' Without a selected item the handler stops here, with the mode and month list already
            ' set but nothing printed.
            If ComboBoxKintai_1.SelectedIndex < 0 Then
                MessageBox.Show(Me, "勤怠項目①を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ComboBoxKintai_1.Focus()
                Exit Sub

            End If

            PrintKintai.No = CType(ComboBoxKintai_1.Items.Item(ComboBoxKintai_1.SelectedIndex), ModuleComboListBox.ComboItem).Data
            PrintKintai.Name = ComboBoxKintai_1.Items(ComboBoxKintai_1.SelectedIndex).ToString
            ' Keta comes from the option text that the Load handler stored with each fixed item.
            PrintKintai.Keta = CType(ComboBoxKintai_1.Items.Item(ComboBoxKintai_1.SelectedIndex), ModuleComboListBox.ComboItem).OptionText

            PrintOutKintaiList()

        ElseIf RadioButtonKintai_2.Checked = True Then
            PrintMode = enumPrintMode.Kintai_2
            If ComboBoxKintai_2.SelectedIndex < 0 Then
                MessageBox.Show(Me, "勤怠項目②を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ComboBoxKintai_2.Focus()
                Exit Sub
            End If

            PrintKintai.No = CType(ComboBoxKintai_2.Items.Item(ComboBoxKintai_2.SelectedIndex), ModuleComboListBox.ComboItem).Data
            PrintKintai.Name = ComboBoxKintai_2.Items(ComboBoxKintai_2.SelectedIndex).ToString
            ' Variable items have no stored Keta, so "0" keeps the value numeric for the
            ' formatting code.
            PrintKintai.Keta = "0"

            PrintOutKintaiList()
        Else
            MessageBox.Show(Me, "勤怠項目を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as ButtonOk_Click but ends in the CSV export; a change to the month range or the
    ''' selection checks in one handler needs the same change in the other for both outputs to cover
    ''' the same data.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        If ComboBoxYear.SelectedIndex < 0 Then Exit Sub

        Dim DateProcess As Date

        SyoriNendo = CType(ComboBoxYear.Items.Item(ComboBoxYear.SelectedIndex), ModuleComboListBox.ComboItem).Data

        PrintMonthList.Clear()
        DateProcess = Date.Parse(SyoriNendo.ToString & "/2/1")

        ' The same 14 months as the printed report, so 2024 gives 202402 through 202503.
        For n As Integer = 0 To 13
            PrintMonthList.Add(DateProcess.Year * 100 + DateProcess.Month)
            DateProcess = DateProcess.AddMonths(1)
        Next

        If RadioButtonKintai_1.Checked = True Then
            PrintMode = enumPrintMode.Kintai_1
            If ComboBoxKintai_1.SelectedIndex < 0 Then
                MessageBox.Show(Me, "勤怠項目①を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ComboBoxKintai_1.Focus()
                Exit Sub
            End If

            PrintKintai.No = CType(ComboBoxKintai_1.Items.Item(ComboBoxKintai_1.SelectedIndex), ModuleComboListBox.ComboItem).Data
            PrintKintai.Name = ComboBoxKintai_1.Items(ComboBoxKintai_1.SelectedIndex).ToString
            PrintKintai.Keta = CType(ComboBoxKintai_1.Items.Item(ComboBoxKintai_1.SelectedIndex), ModuleComboListBox.ComboItem).OptionText

            CsvOutKintaiList()

        ElseIf RadioButtonKintai_2.Checked = True Then
            PrintMode = enumPrintMode.Kintai_2
            If ComboBoxKintai_2.SelectedIndex < 0 Then
                MessageBox.Show(Me, "勤怠項目②を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ComboBoxKintai_2.Focus()
                Exit Sub
            End If

            PrintKintai.No = CType(ComboBoxKintai_2.Items.Item(ComboBoxKintai_2.SelectedIndex), ModuleComboListBox.ComboItem).Data
            PrintKintai.Name = ComboBoxKintai_2.Items(ComboBoxKintai_2.SelectedIndex).ToString
            PrintKintai.Keta = "0"

            CsvOutKintaiList()

        Else
            MessageBox.Show(Me, "勤怠項目を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Focus is set in Shown rather than Load, because controls on a form that is not yet visible
    ''' cannot take focus.
    ''' </summary>
    Private Sub FormOther_KintaiSyukei_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

        RadioButtonKintai_1.Focus()

    End Sub
End Class
