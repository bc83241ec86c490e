Imports System.Text

''' <summary>
''' 給与改善支給台帳。処理年の給与（月次）の本俸・給与改善手当（M_明細項目設定の2001・2010）を
''' ClassKyuyoKaizenでR_給与改善手当に取り込み、S_給与改善所属で除外した所属を除いて、職員ごとに
''' 月別の支給額を一覧・印刷し、FormOther_kyuyoKaizenCsvで選んだ形式でCSVに出力する。
''' </summary>
Public Class FormOther_KyuyoKaizenSikyuDaicho

    ''' <summary>
    ''' FormOther_kyuyoKaizenCsvが書くCSVの出力先
    ''' </summary>
    Public _csvPath As String = ""

    ''' <summary>
    ''' Rows from the latest GetKyuyoKaizen call, one per person and month. GetDaicho, the print and
    ''' the CSV export all rebuild from these rows without querying again, so they show the data as
    ''' of the last reload.
    ''' </summary>
    Private Kaizen As New DataTable

    Private Sub FormOther_KyuyoKaizenSikyuDaicho_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelSyoriYear.Text = ClassApplication.SyoriYear.ToString & "年分"
        Call SetGridDaicho()
    End Sub

    ''' <summary>
    ''' 処理年の給与改善手当を取り込み、除外する所属を除いた行（職員・処理年月順）を返す。
    ''' 項目が設定されていなければメッセージを出して空の表を返す。
    ''' </summary>
    Friend Shared Function GetKyuyoKaizen(ByVal Owner As Form) As DataTable
        ' The columns are added before the settings check, so even the early return gives callers
        ' a typed, empty table. Print and CSV then see a Rows.Count of 0.
        Dim Result As New DataTable
        For Each Name As String In New String() {"職員ID", "処理年月", "本俸", "給与改善手当", "俸給表_級", "俸給表_号"}
            Result.Columns.Add(Name, GetType(Integer))
        Next
        Result.Columns.Add("氏名", GetType(String))
        Result.Columns.Add("所属名", GetType(String))

        Dim FieldName As New ClassShare.stKaizenKyuyoField
        If Not ClassKyuyoKaizen.GetKyuyoKaizenField(FieldName) Then
            MessageBox.Show(Owner, "給与改善の本俸・給与改善手当の項目が設定されていません。", Owner.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return Result
        End If
        Owner.Cursor = Cursors.WaitCursor
        Try
            Dim Import As New ClassKyuyoKaizen(ClassApplication.SyoriYear, FieldName)
            ' A failed import is reported but does not stop the method. The query below still
            ' reads whatever R_給与改善手当 holds for the year.
            If Import.ImportError Then
                MessageBox.Show(Owner, "給与改善手当の取り込みに失敗しました。", Owner.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' This call fills SyozokuJogaiList, so it must run before the loop reads the list.
            ' Names are trimmed to match the trimmed 所属名 test below.
            ClassKyuyoKaizen.GetSyozokuJogai()
            Dim Jogai As New List(Of String)
            Dim JogaiSonota As Boolean = False
            For Each f As ClassKyuyoKaizen.stSyozokuJogai In ClassKyuyoKaizen.SyozokuJogaiList
                If f.ID = 9999 Then JogaiSonota = True Else Jogai.Add(f.Name.Trim)
            Next

            Dim Sql As New StringBuilder
            Sql.AppendLine("SELECT")
            Sql.AppendLine("  R_給与改善手当.*,")
            Sql.AppendLine("  LINK_所属マスター.所属ID")
            Sql.AppendLine("FROM")
            Sql.AppendLine("  R_給与改善手当")
            ' The LEFT JOIN keeps rows whose 所属名 is missing from the master and leaves their 所属ID
            ' null. The ID 9999 flag tests for that null.
            Sql.AppendLine("  LEFT JOIN LINK_所属マスター ON R_給与改善手当.所属名 = LINK_所属マスター.所属名")
            Sql.AppendLine("WHERE")
            Sql.AppendLine("  R_給与改善手当.処理年月 >= @開始年月 AND R_給与改善手当.処理年月 <= @終了年月")
            Sql.AppendLine("ORDER BY")
            Sql.AppendLine("  LINK_所属マスター.所属ID, R_給与改善手当.職員ID, R_給与改善手当.処理年月")
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = ClassDatabase.DB
            cmd.CommandText = Sql.ToString
            ' The range covers January to December of the processing year as yyyymm integers; for
            ' example, 2023 gives 202301 to 202312. The parameters are appended in the same order
            ' as their placeholders appear in the text.
            cmd.Parameters.Append(cmd.CreateParameter("@開始年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , ClassApplication.SyoriYear * 100 + 1))
            cmd.Parameters.Append(cmd.CreateParameter("@終了年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , ClassApplication.SyoriYear * 100 + 12))
            Dim rs As ADODB.Recordset = cmd.Execute()
            Try
                Do Until rs.EOF
                    ' A row is kept only if its trimmed 所属名 is not excluded by name, and it is not
                    ' an unmatched 所属 while the 9999 flag is on.
                    Dim Syozoku As String = rs.Fields("所属名").Value.ToString
                    ' 所属マスターにない所属は「上記以外の所属」(9999)の設定に従う
                    If Not Jogai.Contains(Syozoku.Trim) AndAlso Not (JogaiSonota AndAlso IsDBNull(rs.Fields("所属ID").Value)) Then
                        Dim Row As DataRow = Result.NewRow
                        For Each Name As String In New String() {"職員ID", "処理年月", "本俸", "給与改善手当", "俸給表_級", "俸給表_号"}
                            ' Null or non-numeric fields become 0, so the later CInt calls in
                            ' GetDaicho never see DBNull.
                            Row(Name) = If(IsNumeric(rs.Fields(Name).Value), CInt(rs.Fields(Name).Value), 0)
                        Next
                        Row("氏名") = rs.Fields("氏名").Value.ToString
                        Row("所属名") = Syozoku
                        Result.Rows.Add(Row)
                    End If
                    rs.MoveNext()
                Loop
            Finally
                rs.Close()
            End Try
        Finally
            Owner.Cursor = Cursors.Default
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' 号級の表示（級をローマ数字で、例：Ⅱ-4）
    ''' </summary>
    Private Shared Function GoukyuText(ByVal Kyu As Integer, ByVal Go As Integer) As String
        ' The result is empty only when both parts are 0 or less. A Kyu of 0 with a Go of 3 passes
        ' this test and falls through to digits, giving "0-3".
        If Kyu <= 0 AndAlso Go <= 0 Then Return ""
        ' Kyu is used as an index into RomaNumeric only while it lies between 1 and the array's
        ' last index. Any other value prints as plain digits.
        Return If(Kyu > 0 AndAlso Kyu < ClassKyuyoKaizen.RomaNumeric.Length, ClassKyuyoKaizen.RomaNumeric(Kyu), Kyu.ToString) & "-" & Go.ToString
    End Function

    ''' <summary>
    ''' 職員ごと（所属・職員ID順）の月別支給額。Month1～12（本俸）、Teate1～12（給与改善手当）。
    ''' </summary>
    Private Function GetDaicho() As DataTable
        Dim Daicho As New DataTable
        Daicho.Columns.Add("職員ID", GetType(Integer))
        Daicho.Columns.Add("所属名", GetType(String))
        Daicho.Columns.Add("氏名", GetType(String))
        Daicho.Columns.Add("号級", GetType(String))
        For m As Integer = 1 To 12
            Daicho.Columns.Add("本俸" & m.ToString, GetType(Integer))
        Next
        Daicho.Columns.Add("本俸計", GetType(Integer))
        For m As Integer = 1 To 12
            Daicho.Columns.Add("手当" & m.ToString, GetType(Integer))
        Next
        Daicho.Columns.Add("手当計", GetType(Integer))
        Dim Row As DataRow = Nothing
        ' A person's rows are merged only while they arrive one after another, which depends on
        ' GetKyuyoKaizen ordering by 職員ID within each 所属ID.
        For Each r As DataRow In Kaizen.Rows
            If Row Is Nothing OrElse CInt(Row("職員ID")) <> CInt(r("職員ID")) Then
                Row = Daicho.NewRow
                Row("職員ID") = r("職員ID")
                Row("所属名") = r("所属名")
                Row("氏名") = r("氏名")
                ' Every month and total starts at 0, so the additions below work even for months
                ' that have no row.
                For m As Integer = 1 To 12
                    Row("本俸" & m.ToString) = 0
                    Row("手当" & m.ToString) = 0
                Next
                Row("本俸計") = 0
                Row("手当計") = 0
                Daicho.Rows.Add(Row)
            End If
            ' 号級はその年の最後の月のもの
            Row("号級") = GoukyuText(CInt(r("俸給表_級")), CInt(r("俸給表_号")))
            ' The month is the last two digits of 処理年月: 202304 Mod 100 gives 4, so the amounts go
            ' into 本俸4 and 手当4. Adding rather than assigning keeps the sum correct when two rows
            ' share a month.
            Dim Month As String = (CInt(r("処理年月")) Mod 100).ToString
            Row("本俸" & Month) = CInt(Row("本俸" & Month)) + CInt(r("本俸"))
            Row("手当" & Month) = CInt(Row("手当" & Month)) + CInt(r("給与改善手当"))
            Row("本俸計") = CInt(Row("本俸計")) + CInt(r("本俸"))
            Row("手当計") = CInt(Row("手当計")) + CInt(r("給与改善手当"))
        Next
        Return Daicho
    End Function

    Private Sub SetGridDaicho()
        ' Kaizen is reloaded from the database only here, so print and CSV pick up new data only
        ' after this method runs.
        Kaizen = GetKyuyoKaizen(Me)
        Dim Daicho As DataTable = GetDaicho()
        SetRedraw(gridDaicho.Handle, 0)
        Try
            gridDaicho.Rows.Clear()
            For Each Row As DataRow In Daicho.Rows
                ' The six values must follow the grid's column order. The monthly amounts stay in
                ' Daicho and appear only in the print and the CSV.
                gridDaicho.Rows.Add(Row("職員ID"), Row("所属名"), Row("氏名"), Row("号級"), Row("本俸計"), Row("手当計"))
            Next
        Finally
            SetRedraw(gridDaicho.Handle, 1)
            gridDaicho.Refresh()
        End Try
    End Sub

    Private Sub ButtonSyozoku_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSyozoku.Click
        Using frm As New FormOther_KyuyoKaizenSyozoku
            ' Cancel leaves the grid as it was; only OK reloads it, because the exclusions may
            ' have changed.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        Call SetGridDaicho()
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Dim Daicho As DataTable = GetDaicho()
        ' The empty check also ensures at least one page is started, which the final Page.End
        ' after the loop needs.
        If Daicho.Rows.Count = 0 Then
            MessageBox.Show(Me, "印刷するデータがありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\その他台帳.XLT"
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized
            _viewerControl.ViewerControl1.Clear()
            _viewerControl.DocumentTitle = "給与改善支給台帳"
            XlsReport.Report.Start()
            XlsReport.Report.File()
            Dim Line As Integer = 0
            Dim Page As Integer = 0
            Dim Syozoku As String = Nothing
            For Each Row As DataRow In Daicho.Rows
                ' 所属ごと、20人ごとに改ページ
                If Line >= 20 OrElse Syozoku <> Row("所属名").ToString Then
                    ' The previous page is closed only after one has been started.
                    If Page > 0 Then XlsReport.Page.End()
                    Syozoku = Row("所属名").ToString
                    Page += 1
                    ' Line restarts on each page, so 45 people in one 所属 print as pages of 20, 20
                    ' and 5 rows.
                    Line = 0
                    XlsReport.Page.Start("給与改善支給台帳", "1")
                    XlsReport.Cell("**タイトル").Value = ClassApplication.SyoriYear.ToString & "年 給与改善支給台帳"
                    XlsReport.Cell("**所属名").Value = Syozoku
                    ' PadLeft(3) right-aligns the number; for example, page 7 becomes two spaces
                    ' followed by 7.
                    XlsReport.Cell("**ページ番号").Value = "ページ：" & Page.ToString.PadLeft(3)
                End If
                XlsReport.Cell("**氏名", 0, Line).Value = Row("氏名")
                XlsReport.Cell("**号級", 0, Line).Value = Row("号級")
                For m As Integer = 1 To 12
                    ' Month m fills column offset m-1, so January lands at offset 0 of the 本俸 and
                    ' 給与改善手当 cells, with Line as the row offset.
                    XlsReport.Cell("**本俸", m - 1, Line).Value = Row("本俸" & m.ToString)
                    XlsReport.Cell("**給与改善手当", m - 1, Line).Value = Row("手当" & m.ToString)
                Next
                XlsReport.Cell("**本俸計", 0, Line).Value = Row("本俸計")
                XlsReport.Cell("**給与改善手当計", 0, Line).Value = Row("手当計")
                Line += 1
            Next
            XlsReport.Page.End()
            XlsReport.Report.End()

            ' The page count and document are handed to the preview only after Report.End. Both
            ' are disposed once the modal preview closes.
            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            _viewerControl.ShowDialog(Me)
            _viewerControl.Dispose()
            XlsReport.Dispose()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' CSV出力。形式1は俸給・手当を1行に、形式2は2行に。合計の指定があれば所属ごとに合計行を付ける。
    ''' </summary>
    Private Sub ButtonCsv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCsv.Click
        Dim Daicho As DataTable = GetDaicho()
        If Daicho.Rows.Count = 0 Then
            MessageBox.Show(Me, "CSV出力するデータはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim CsvType As Integer
        Dim SumOutput As Boolean
        Using frm As New FormOther_kyuyoKaizenCsv
            frm.KaizenType = FormOther_kyuyoKaizenCsv.enumKaizenType.Kyuyo
            ' Closing the options dialog without OK writes nothing. CsvType and SumOutput are
            ' copied out before the dialog is disposed.
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            CsvType = frm.CsvType
            SumOutput = frm.SumOutput
        End Using

        Me.Cursor = Cursors.WaitCursor
        Try
            Dim formName As String = "KyuyoKaizen"
            Dim clsCsv As New ClassCsvXslt(formName & ".xslt", formName & ".xml", _csvPath)
            Dim ds As New DataSet(formName & ".xslt")
            With ds.Tables.Add("PersonalData")
                Dim Names As New List(Of String)(New String() {"所属名", "氏名", "号級"})
                ' Format 1 has a column per month for each amount. Any other value uses shared 月1
                ' to 月12 and 計 columns across two rows, told apart by 区分.
                If CsvType = 1 Then
                    For m As Integer = 1 To 12 : Names.Add("本俸" & m.ToString) : Next
                    Names.Add("本俸計")
                    For m As Integer = 1 To 12 : Names.Add("手当" & m.ToString) : Next
                    Names.Add("手当計")
                Else
                    Names.Add("区分")
                    For m As Integer = 1 To 12 : Names.Add("月" & m.ToString) : Next
                    Names.Add("計")
                End If
                For Each Name As String In Names
                    .Columns.Add(Name)
                Next
                ' 見出し行
                Dim rw As DataRow = .NewRow
                For Each Name As String In Names
                    ' Headings come from the column names with 手当 widened, so 手当3 becomes 給与改善手当3.
                    ' For format 2, the month and total headings are then replaced by 1月 to 12月
                    ' and 合計.
                    rw(Name) = Name.Replace("手当", "給与改善手当")
                Next
                If CsvType <> 1 Then
                    For m As Integer = 1 To 12 : rw("月" & m.ToString) = m.ToString & "月" : Next
                    rw("計") = "合計"
                End If
                .Rows.Add(rw)

                ' Goukei is a detached Daicho row that only carries running totals for the current
                ' 所属; it is never added to Daicho.
                Dim Goukei As DataRow = Nothing
                For i As Integer = 0 To Daicho.Rows.Count - 1
                    Dim Row As DataRow = Daicho.Rows(i)
                    Call AddCsvRows(ds.Tables(0), Row, CsvType)
                    If SumOutput Then
                        If Goukei Is Nothing Then
                            Goukei = Daicho.NewRow
                            Goukei("所属名") = Row("所属名")
                            Goukei("氏名") = "合計"
                            Goukei("号級") = ""
                            ' Columns from index 4 on are 本俸1 through 本俸計 and 手当1 through 手当計
                            ' (indices 4 to 29). All amounts are summed, while 職員ID, 所属名, 氏名 and
                            ' 号級 are left out.
                            For c As Integer = 4 To Daicho.Columns.Count - 1
                                Goukei(c) = 0
                            Next
                        End If
                        For c As Integer = 4 To Daicho.Columns.Count - 1
                            Goukei(c) = CInt(Goukei(c)) + CInt(Row(c))
                        Next
                        ' The total is written after a 所属's last person, detected when the next
                        ' row's 所属名 differs or there is no next row. This requires each 所属 to be
                        ' contiguous in Daicho.
                        If i = Daicho.Rows.Count - 1 OrElse Daicho.Rows(i + 1)("所属名").ToString <> Row("所属名").ToString Then
                            Call AddCsvRows(ds.Tables(0), Goukei, CsvType)
                            Goukei = Nothing
                        End If
                    End If
                Next
            End With

            ' The XML goes to a folder under the temp path named after the assembly, created if
            ' missing, using the same formName & ".xml" name given to ClassCsvXslt. CsvExport runs
            ' only after this write.
            Dim tempPath As String = System.IO.Path.GetTempPath & My.Application.Info.AssemblyName
            If System.IO.Directory.Exists(tempPath) = False Then System.IO.Directory.CreateDirectory(tempPath)
            ds.WriteXml(tempPath & "\" & formName & ".xml")
            Try
                clsCsv.CsvExport()
                Me.Cursor = Cursors.Default
                MessageBox.Show(Me, "ＣＳＶデータを作成しました。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show(Me, "ＣＳＶデータの作成に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Format 1 copies by column name, so every column of Table must also exist in Row; Daicho rows
    ''' and the Goukei row both have them.
    ''' </summary>
    Private Shared Sub AddCsvRows(ByVal Table As DataTable, ByVal Row As DataRow, ByVal CsvType As Integer)
        If CsvType = 1 Then
            Dim rw As DataRow = Table.NewRow
            For Each c As DataColumn In Table.Columns
                rw(c.ColumnName) = Row(c.ColumnName)
            Next
            Table.Rows.Add(rw)
            Exit Sub
        End If
        ' Other formats emit two rows per source row, 本俸 first and then 手当. Each reads 本俸m or 手当m
        ' into 月m, and 本俸計 or 手当計 into 計.
        For Each Kubun As String In New String() {"本俸", "手当"}
            Dim rw As DataRow = Table.NewRow
            rw("所属名") = Row("所属名")
            rw("氏名") = Row("氏名")
            rw("号級") = Row("号級")
            rw("区分") = If(Kubun = "本俸", "本俸", "給与改善手当")
            For m As Integer = 1 To 12
                rw("月" & m.ToString) = Row(Kubun & m.ToString)
            Next
            rw("計") = Row(Kubun & "計")
            Table.Rows.Add(rw)
        Next
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
