' Reads one month's values for one NiniKintai definition from R_勤怠③, joined to staff data, and
' turns them into either a CSV file or a paged printed report with a preview. The constructor
' finds the matching definition, whose KintaiSub list sets the column order, and opens a
' forward-only, read-only recordset. XmlExport and Print each walk that recordset once. They match
' fields 任意勤怠1, 任意勤怠2, … to KintaiSub items by position. Since the cursor cannot rewind, one
' instance can feed only one of CsvOut or Print. Both paths leave zero values blank and end with a
' totals row.
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports ADODB
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls
Imports System.Text

Public Class ClassPrintKintai

    Class ClassPrintKintai_3
        ''' <summary>
        ''' Used only for the wait cursor and as the owner of message boxes and the preview dialog.
        ''' The constructor replaces this placeholder with the caller's form.
        ''' </summary>
        Dim OwnerForm As New Form
        Dim Kintai As New ClassKintai
        Dim RS As New Recordset
        ''' <summary>
        ''' Processing month as yyyymm, e.g. 202404. GetTitle builds its date from it.
        ''' </summary>
        Dim SyoriMonth As Integer
        ''' <summary>
        ''' Stays at its default value if no definition matches KintaiID.
        ''' </summary>
        Dim NiniKintai As ClassKintai.stNiniKintai
        ''' <summary>
        ''' Per-column running totals for Print only, indexed like KintaiSub. It stays Nothing when
        ''' the definition has no items, and both SetGokeiArry and SetGokeiRow check for that.
        ''' </summary>
        Dim Goukei() As Decimal

        ''' <summary>
        ''' Runs the database query before returning. The wait cursor is restored in Finally even if
        ''' loading or the query throws, and the exception still reaches the caller.
        ''' </summary>
        Sub New(ByRef frm As Form, ByVal KintaiID As Integer, ByVal PrintMonth As Integer, _
                ByVal SyozokuName As String, ByVal HaizokuName As String)
            OwnerForm = frm
            SyoriMonth = PrintMonth

            OwnerForm.Cursor = Cursors.WaitCursor
            Try
                Kintai.LoadKintai_3()
                For Each Nini As ClassKintai.stNiniKintai In Kintai.NiniKintai
                    If Nini.KintaiNo = KintaiID Then
                        NiniKintai = Nini
                        ' Sized here once, so the totals start at zero for each new instance.
                        If NiniKintai.KintaiSub.Count > 0 Then ReDim Goukei(NiniKintai.KintaiSub.Count - 1)

                        Exit For
                    End If
                Next

                Dim SB As New StringBuilder

                With SB
                    .AppendLine("SELECT")
                    .AppendLine("  R_勤怠③.*,")
                    .AppendLine("  LINK_職員マスター.所属名,")
                    .AppendLine("  LINK_職員マスター.配属名,")
                    .AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
                    .AppendLine("  LINK_職員マスター.勤務形態")
                    .AppendLine("FROM")
                    .AppendLine("  ((R_勤怠③ LEFT JOIN LINK_職員マスター ON R_勤怠③.職員ID = LINK_職員マスター.職員ID)")
                    .AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
                    .AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")

                    .AppendLine("WHERE")
                    ' The numeric parameters are appended directly. The two text filters below
                    ' double any single quote, so a name containing an apostrophe stays one SQL
                    ' literal.
                    .AppendLine("  R_勤怠③.処理年月 = " + PrintMonth.ToString)
                    .AppendLine("  AND R_勤怠③.任意勤怠ID = " + KintaiID.ToString)

                    ' An empty string means no filter on that column.
                    If Not SyozokuName = "" Then
                        .AppendLine("  AND LINK_職員マスター.所属名 = '" + SyozokuName.Replace("'", "''") + "'")
                    End If

                    If Not HaizokuName = "" Then
                        .AppendLine("  AND LINK_職員マスター.配属名 = '" + HaizokuName.Replace("'", "''") + "'")
                    End If

                    ' Sorts by the master IDs and then by the reading, so rows group by
                    ' affiliation and assignment. The two master LEFT JOINs exist to supply these
                    ' IDs.
                    .AppendLine("ORDER BY")
                    .AppendLine("  LINK_所属マスター.所属ID,")
                    .AppendLine("  LINK_配属マスター.配属ID,")
                    .AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")
                End With

                ' A forward-only cursor lets the rows be read once. That is why XmlExport and
                ' Print cannot both use the same instance.
                RS.Open(SB.ToString, ClassDatabase.DB, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            Finally
                OwnerForm.Cursor = Cursors.Default
            End Try
        End Sub

        ''' <summary>
        ''' True right after construction means the query returned no rows, so callers can check
        ''' before exporting or printing.
        ''' </summary>
        ReadOnly Property Eof() As Boolean
            Get
                Return RS.EOF
            End Get
        End Property

        ''' <summary>
        ''' Returns True only when both the XML write and the CSV transform finish. Any exception is
        ''' swallowed and reported as False.
        ''' </summary>
        Public Function CsvOut(ByVal fileName As String, ByVal xmlFileName As String, ByVal yyyymm As Integer) As Boolean
            Dim ret As Boolean = False
            ' xmlFileName is a base name that gets the .xslt and .xml extensions. XmlExport must
            ' run first so the XML exists when CsvExport runs.
            With New ClassCsvXslt(xmlFileName & ".xslt", xmlFileName & ".xml", fileName)
                Try
                    XmlExport(xmlFileName, yyyymm)
                    .CsvExport()
                    ret = True
                Catch ex As Exception
                    Return ret
                End Try
            End With

            Return ret
        End Function

        ''' <summary>
        ''' Builds a one-table DataSet and writes it as XML for the CSV step. Its rows are, in
        ''' order: a title row, a header row, one row per staff record, and a totals row.
        ''' </summary>
        Private Sub XmlExport(ByVal xmlFileName As String, ByVal yyyymm As Integer)
            Dim DataSet As New DataSet(xmlFileName & ".xslt")
            Dim Table As System.Data.DataTable
            Dim i As Integer
            Dim rw As DataRow
            Dim rwTitle As DataRow
            Dim rwGokei As DataRow
            Dim SigenWareki As stReturnWareki
            Dim Kintai As ClassKintai.stNiniKintaiDetail
            Dim kintai2 As ClassKintai.stNiniKintaiDetail
            Dim KintaiValue As Integer
            Dim Kintai3 As ClassKintai.stNiniKintaiDetail
            ' An upper bound of Count - 1 gives one slot per item. Zero items gives an empty
            ' array.
            Dim GokeiValue(NiniKintai.KintaiSub.Count - 1) As Integer
            Dim KintaiGoukei As ClassKintai.stNiniKintaiDetail

            Table = DataSet.Tables.Add("PersonalData")
            Table.Columns.Clear()
            Table.Columns.Add("所属名")
            Table.Columns.Add("配属名")
            Table.Columns.Add("氏名")
            For Each Kintai In NiniKintai.KintaiSub
                Table.Columns.Add(Kintai.KoumokuName)
            Next


            rwTitle = Table.NewRow
            ' Passes day 1 of the month, e.g. 202404 becomes 20240401. The code reads yymmdd as
            ' year, month and day digits. For 60401, 60401 / 10000 = 6.0401 and (60401 / 100) Mod
            ' 100 = 4.01. CInt rounds both down because day 1 keeps the fractions far below .5.
            SigenWareki = SeirekiToWarekiStructure(yyyymm * 100 + 1)
            rwTitle.Item("所属名") = SigenWareki.Kanji _
                        & CInt(SigenWareki.yymmdd / 10000).ToString & "年" _
                        & CInt((SigenWareki.yymmdd / 100) Mod 100).ToString _
                        & "月分" & NiniKintai.KintaiName
            Table.Rows.Add(rwTitle)

            ' The header row stores the column names as cell values, so the headings appear as a
            ' row of the table itself.
            rwTitle = Table.NewRow
            rwTitle.Item("所属名") = "所属名"
            rwTitle.Item("配属名") = "配属名"
            rwTitle.Item("氏名") = "氏名"
            For Each kintai2 In NiniKintai.KintaiSub
                rwTitle.Item(kintai2.KoumokuName) = kintai2.KoumokuName
            Next
            Table.Rows.Add(rwTitle)

            With RS
                Do Until .EOF
                    rw = Table.NewRow
                    rw.Item("所属名") = .Fields("所属名").Value.ToString
                    rw.Item("配属名") = .Fields("配属名").Value.ToString
                    rw.Item("氏名") = .Fields("氏名").Value.ToString
                    i = 0
                    For Each Kintai3 In NiniKintai.KintaiSub
                        ' Fields 任意勤怠1, 2, … line up with KintaiSub by position, so i must advance
                        ' exactly once per item. Null counts as 0, as in Print.
                        KintaiValue = If(IsDBNull(.Fields("任意勤怠" & (i + 1).ToString).Value), 0, CInt(.Fields("任意勤怠" & (i + 1).ToString).Value))
                        ' KingakuFormat 0 stores the plain number. Any other value stores text
                        ' with thousands separators, e.g. 12345 becomes "12,345". Zero gives an
                        ' empty cell but is still added to the total.
                        If Not KintaiValue = 0 Then
                            If Kintai3.KingakuFormat = 0 Then
                                rw.Item(Kintai3.KoumokuName) = KintaiValue
                            Else
                                rw.Item(Kintai3.KoumokuName) = String.Format("{0:#,0}", KintaiValue)
                            End If
                        Else
                            rw.Item(Kintai3.KoumokuName) = ""
                        End If
                        GokeiValue(i) += KintaiValue
                        i += 1
                    Next
                    Table.Rows.Add(rw)

                    .MoveNext()

                Loop
            End With

            rwGokei = Table.NewRow
            rwGokei.Item("所属名") = ""
            rwGokei.Item("配属名") = ""
            rwGokei.Item("氏名") = "合計"
            i = 0
            For Each KintaiGoukei In NiniKintai.KintaiSub
                ' Totals follow the same formatting rule as the data cells, so a column that sums
                ' to zero is blank.
                If GokeiValue(i) <> 0 Then
                    If KintaiGoukei.KingakuFormat = 0 Then
                        rwGokei.Item(KintaiGoukei.KoumokuName) = GokeiValue(i)
                    Else
                        rwGokei.Item(KintaiGoukei.KoumokuName) = String.Format("{0:#,0}", GokeiValue(i))
                    End If
                Else
                    rwGokei.Item(KintaiGoukei.KoumokuName) = ""
                End If
                i += 1
            Next
            Table.Rows.Add(rwGokei)

            Dim strDirectory As String
            ' Writes into a subfolder named after the assembly under the temp folder, creating it
            ' on first use. WriteXml replaces any existing file of that name.
            strDirectory = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName
            If System.IO.Directory.Exists(strDirectory) = False Then
                System.IO.Directory.CreateDirectory(strDirectory)
            End If
            DataSet.WriteXml(strDirectory & "\" & xmlFileName & ".xml")
        End Sub

        ''' <summary>
        ''' Fills the 勤怠.XLT template page by page with 53 rows (y 0 to 52) per page, draws borders
        ''' on each finished page, adds a totals row, and shows the result modally in the preview
        ''' form. If NextPage reports a template error, a message appears and the method returns
        ''' without the preview. Finally resets the cursor in both cases.
        ''' </summary>
        Sub Print()
            Dim i As Integer
            ' Starting above 52 forces the page-break branch on the first record, which opens the
            ' first page. With no records, the check after the loop runs that branch instead, so
            ' the report gets one page holding only the totals row.
            Dim StartY As Integer = 53
            Dim PageCount As Integer = 0

            OwnerForm.Cursor = Cursors.WaitCursor
            Try
                XlsReport = New XlsReport
                XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\勤怠.XLT"

                _viewerControl = New PPLib.frmPreview
                _viewerControl.WindowState = FormWindowState.Maximized
                _viewerControl.ViewerControl1.Clear()
                _viewerControl.DocumentTitle = "任意勤怠"

                XlsReport.Report.Start()
                XlsReport.Report.File()

                Dim KintaiValue As Decimal
                Dim Kintai As ClassKintai.stNiniKintaiDetail
                Do Until RS.EOF
                    ' Before a new page starts, borders are drawn for the rows already placed (y =
                    ' StartY, e.g. 53 for a full page) and the current page is closed.
                    If StartY > 52 Then
                        Call KobetuSheetFormatHasNxtPage(StartY, 3)
                        PageCount += 1
                        StartY = 0

                        XlsReport.Page.End()

                        ' 2ページ目のヘッダー印字
                        If NextPage(PageCount) <> ErrorNo.OK Then
                            ' エラーが発生した場合
                            MessageBox.Show(OwnerForm, XlsReport.ErrorMessage, _
                                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return
                        End If
                    End If

                    XlsReport.Cell("**氏名", 0, StartY).Value = RS.Fields("職員氏名").Value.ToString
                    i = 0
                    For Each Kintai In NiniKintai.KintaiSub
                        ' Null counts as 0. Zero cells are left unwritten and are not added to
                        ' Goukei.
                        If Not IsDBNull(RS.Fields("任意勤怠" & (i + 1).ToString).Value) Then
                            KintaiValue = CDec(RS.Fields("任意勤怠" & (i + 1).ToString).Value)
                        Else
                            KintaiValue = 0
                        End If
                        If KintaiValue <> 0 Then
                            XlsReport.Cell("**列" & (i + 1).ToString, 0, StartY).Attr.Format = "#,##0"
                            XlsReport.Cell("**列" & (i + 1).ToString, 0, StartY).Value = KintaiValue

                            SetGokeiArry(i, CDec(KintaiValue))
                        End If
                        i += 1
                    Next

                    StartY += 1
                    RS.MoveNext()
                Loop
                If StartY > 0 Then
                    ' A page filled to row 52 has no room for totals, so they move to a fresh page
                    ' at row 0.
                    If StartY > 52 Then
                        Call KobetuSheetFormatHasNxtPage(StartY, 3)
                        StartY = 0

                        XlsReport.Page.End()

                        ' 2ページ目のヘッダー印字
                        If NextPage(PageCount) <> ErrorNo.OK Then
                            ' エラーが発生した場合
                            MessageBox.Show(OwnerForm, XlsReport.ErrorMessage, _
                                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Return
                        End If
                    End If

                    SetGokeiRow(StartY, Me.Goukei, "合　　計")

                    StartY += 1
                    ' The borders now cover the totals row. The thin bottom line spans
                    ' B(StartY+2):AM(StartY+3), e.g. StartY 5 gives B7:AM8.
                    Call KobetuSheetFormatHasNxtPage(StartY, 3)
                    Call WriteLineBottomThin(0, (3 + StartY - 1), "B", "AM")
                End If

                XlsReport.Page.End()
                XlsReport.Report.End()

                _viewerControl.TotalPage = XlsReport.Page.TotalCount
                _viewerControl.ViewerControl1.Document = XlsReport.Document
                _viewerControl.ShowDialog(OwnerForm)

            Finally
                OwnerForm.Cursor = Cursors.Default
            End Try

        End Sub

        ''' <summary>
        ''' Opens a page from the template sheet, then fills the title and the headings **項目タイトル1,
        ''' 2, … in KintaiSub order, which match the **列n columns that Print fills. Print compares
        ''' the returned ErrorNo with OK.
        ''' </summary>
        Private Function NextPage(ByVal PageCount As Integer) As ErrorNo
            XlsReport.Page.Start("任意勤怠", "1")
            XlsReport.Cell("**タイトル").Value = GetTitle(ClassApplication.SelectNiniKintai.ID)
            Dim i As Integer = 1
            Dim Kintai As ClassKintai.stNiniKintaiDetail
            For Each Kintai In NiniKintai.KintaiSub
                XlsReport.Cell("**項目タイトル" & i.ToString).Value = Kintai.KoumokuName
                i += 1
            Next
            Return XlsReport.ErrorNo
        End Function

        ''' <summary>
        ''' Writes the label centred in the name column, then each nonzero total into **列1, **列2, …
        ''' by array position. A Nothing array writes the label only.
        ''' </summary>
        Private Sub SetGokeiRow(ByVal y As Integer, ByVal rwKei() As Decimal, ByVal GokeiStr As String)
            XlsReport.Cell("**氏名", 0, y).Value = GokeiStr
            XlsReport.Cell("**氏名", 0, y).Attr.HorizontalAlignment = HorizontalAlignment.Center
            Dim iCols As Integer = 1
            If Not rwKei Is Nothing Then
                For Each i As Decimal In rwKei
                    If i <> 0 Then
                        XlsReport.Cell("**列" & iCols.ToString, 0, y).Attr.Format = "#,##0"
                        XlsReport.Cell("**列" & iCols.ToString, 0, y).Value = i
                    End If
                    iCols += 1
                Next
            End If
        End Sub

        ''' <summary>
        ''' Titles the page with the month after SyoriMonth. For 202412, Date(2024, 12, 1) plus one
        ''' month is 2025-01-01, passed as 20250101. CInt(SyoriMonth / 100) gives the year because
        ''' the month fraction, at most .12, rounds down. PadLeft(2) pads one-digit numbers, e.g.
        ''' "7" becomes " 7".
        ''' </summary>
        Private Function GetTitle(ByVal id As Integer) As String
            Dim d As New Date(CInt(SyoriMonth / 100), SyoriMonth Mod 100, 1)
            d = d.AddMonths(1)
            GetTitle = ""
            Dim SigenWareki As stReturnWareki = SeirekiToWarekiStructure(d.Year * 10000 + d.Month * 100 + d.Day)

            GetTitle = SigenWareki.Kanji _
                     & CInt(SigenWareki.yymmdd / 10000).ToString.PadLeft(2) & "年" _
                     & CInt((SigenWareki.yymmdd / 100) Mod 100).ToString.PadLeft(2) & "月分給与計算表　" _
                     & NiniKintai.KintaiName
        End Function

        ''' <summary>
        ''' Adds one value to column idxCol's running total. The call does nothing when there are no
        ''' totals or the index is past the end of the array.
        ''' </summary>
        Private Sub SetGokeiArry(ByVal idxCol As Integer, ByVal KobetuRsValue As Decimal)
            If Not Goukei Is Nothing Then
                If idxCol < Goukei.Length Then
                    Goukei(idxCol) += If(VB.IsNumeric(KobetuRsValue), KobetuRsValue, 0D)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Draws a page frame whose ranges begin at row StartLine - 1 or StartLine and end at y +
        ''' StartLine. It adds a double bottom line over B:AM, a thin bottom line from B2 to AM3, a
        ''' double left edge over B:AL, thin left lines in columns B and H, and a thin right line in
        ''' AM. With y 53 and StartLine 3, the ranges reach row 56.
        ''' </summary>
        Private Sub KobetuSheetFormatHasNxtPage(ByVal y As Integer, ByVal StartLine As Integer)
            WriteLineBottom(y, StartLine - 1, "B", "AM")
            Call WriteLineBottomThin(0, StartLine - 1, "B", "AM")
            WriteLineLeft(y, StartLine, "B", "AL")
            WriteLineLeftThin(y, StartLine, "B")
            WriteLineLeftThin(y, StartLine, "H")
            WriteLineRightThin(y, StartLine, "AM")
        End Sub

        Private Sub WriteLineTopThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
            Dim LineName As String = ""
            LineName = StartColLine & Line + StartLine & ":" & EndColLine & Line + StartLine
            XlsReport.Cell(LineName).Attr.LineTop(BorderStyle.Thin, xlColor.xlColor16)
        End Sub

        ''' <summary>
        ''' The range runs from row StartLine down to Line + StartLine + 1, one row lower than the
        ''' left and right helpers reach.
        ''' </summary>
        Private Sub WriteLineBottomThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
            Dim LineName As String = ""
            LineName = StartColLine & StartLine & ":" & EndColLine & Line + StartLine + 1
            XlsReport.Cell(LineName).Attr.LineBottom(BorderStyle.Thin, xlColor.xlColor16)
        End Sub

        Private Sub WriteLineBottom(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
            Dim LineName As String = ""
            LineName = StartColLine & StartLine & ":" & EndColLine & Line + StartLine + 1
            XlsReport.Cell(LineName).Attr.LineBottom(BorderStyle.xlDouble, xlColor.xlColor16)
        End Sub

        Private Sub WriteLineLeft(ByRef Line As Integer, ByVal StartLine As Integer, ByVal StartColLine As String, ByVal EndColLine As String)
            Dim LineName As String = ""
            LineName = StartColLine & StartLine & ":" & EndColLine & Line + StartLine
            XlsReport.Cell(LineName).Attr.LineLeft(BorderStyle.xlDouble, xlColor.xlColor16)
        End Sub

        Private Sub WriteLineLeftThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
            Dim LineName As String = ""
            LineName = Cl & StartLine & ":" & Cl & Line + StartLine
            XlsReport.Cell(LineName).Attr.LineLeft(BorderStyle.Thin, xlColor.xlColor16)
        End Sub

        Private Sub WriteLineRightThin(ByRef Line As Integer, ByVal StartLine As Integer, ByVal Cl As String)
            Dim LineName As String = ""
            LineName = Cl & StartLine & ":" & Cl & Line + StartLine
            XlsReport.Cell(LineName).Attr.LineRight(BorderStyle.Thin, xlColor.xlColor16)
        End Sub

    End Class
End Class
