Imports System.Text
Imports AldaZo.ClassApplication
Imports AldaZo.ClassDatabase
Imports AldaZo.ModuleControlColor
Imports AldaZo.ModuleMessages

''' <summary>
''' 給与計算集計表。処理月の給与（月次）を給与明細テーブルの支給・控除項目ごとに集計して一覧し、
''' 印刷する。FormPrint_Syozokuで所属毎の改ページを選ぶと所属毎の集計を印刷してから全体の合計を印刷する。
''' </summary>
Public Class FormKyuyo_Syukei

    ''' <summary>
    ''' Holds the payment items from the 給与明細テーブル item list, numbered 1 to the detail count.
    ''' KojoItem holds the items above that count, renumbered from 1. LoadMeisaiItem fills both
    ''' lists, and they then decide the SQL columns, the grid rows and the print rows.
    ''' </summary>
    Private SikyuItem As New List(Of ModuleItem.stKyuyoItem)
    Private KojoItem As New List(Of ModuleItem.stKyuyoItem)
    ' 所属毎の集計（所属名、人数、支給n、控除n、支給合計、控除合計、差引支給額）
    Private Syukei As New DataTable

    ''' <summary>
    ''' The order matters. The item lists must be loaded before SetSyukei, because GetSyukei builds
    ''' its column names from them, and SetGridSyukei reads the table that SetSyukei produces.
    ''' </summary>
    Private Sub FormKyuyo_Syukei_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            LabelSyoriMonth.Text = SyoriYear.ToString & "年" & SyoriMonth.ToString & "月処理"
            ' 給与明細テーブルの明細項目のうち、明細数（24または30）までが支給、それより後は控除（明細項目 - 明細数）
            Call LoadMeisaiItem(DB_KYUYO(0).KYUYO, "給与明細テーブル", ModuleMeisai.GetMeisaiCount(DB_KYUYO(0).KYUYO), SikyuItem, KojoItem)
            Call SetSyukei(SyoriMonth)
            Call SetGridSyukei(gridSyukei, Syukei, SikyuItem, KojoItem)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 明細テーブルの項目名を、支給と控除（列番号は明細項目 - KojoStart）に分けて読む。
    ''' </summary>
    Friend Shared Sub LoadMeisaiItem(ByVal KyuyoDB As ADODB.Connection, ByVal Table As String, ByVal KojoStart As Integer, _
                                     ByVal Sikyu As List(Of ModuleItem.stKyuyoItem), ByVal Kojo As List(Of ModuleItem.stKyuyoItem))
        ' Both lists are cleared first, so calling this again replaces the items instead of
        ' appending duplicates.
        Sikyu.Clear()
        Kojo.Clear()
        Dim Rs As New ADODB.Recordset
        ' Sorting by 明細項目 keeps each list in item-number order, which is the order the grid and
        ' the printed page list them.
        Rs.Open("SELECT * FROM " & Table & " ORDER BY 明細項目", KyuyoDB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
        Try
            Do Until Rs.EOF
                ' A null item number becomes 0, and a DBNull name becomes "" through ToString.
                ' Either one fails the test below, so that row gets no item and no column.
                Dim No As Integer = If(IsDBNull(Rs.Fields("明細項目").Value), 0, CInt(Rs.Fields("明細項目").Value))
                Dim Name As String = Rs.Fields("印刷明細項目名").Value.ToString
                If No > 0 AndAlso Name <> "" Then
                    ' For example, with KojoStart = 24, item 24 is payment 24, item 25 becomes
                    ' deduction 1 and item 30 becomes deduction 6.
                    If No <= KojoStart Then
                        Sikyu.Add(New ModuleItem.stKyuyoItem(No, Name))
                    Else
                        Kojo.Add(New ModuleItem.stKyuyoItem(No - KojoStart, Name))
                    End If
                End If
                Rs.MoveNext()
            Loop
        Finally
            ' Closing the recordset in Finally releases it even if a field read throws partway
            ' through.
            Rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 計算月の給与（月次）を所属毎に集計する。
    ''' </summary>
    Private Sub SetSyukei(ByVal Month As Integer)
        ' This replaces the whole Syukei table, so the previous month's rows are not kept.
        Syukei = GetSyukei("LINK_給与月次", Month, SikyuItem, KojoItem)
    End Sub

    ''' <summary>
    ''' Builds one grouped query over Table. Its column names are made from the item numbers, so
    ''' Table must have a column for each 支給n and 控除n plus the three totals. Each result row is one
    ''' 所属名 with its head count and sums, ordered by 所属ID from the master. With no rows for Month,
    ''' it returns an empty table that still has its columns.
    ''' </summary>
    Friend Shared Function GetSyukei(ByVal Table As String, ByVal Month As Integer, _
                                     ByVal Sikyu As List(Of ModuleItem.stKyuyoItem), ByVal Kojo As List(Of ModuleItem.stKyuyoItem)) As DataTable
        ' 集計する列：人数、各項目、合計
        Dim Names As New List(Of String)
        ' 人数 goes in at index 0 because the SQL computes it with COUNT(*). The SUM loop below
        ' therefore starts at index 1.
        Names.Add("人数")
        For Each Item As ModuleItem.stKyuyoItem In Sikyu
            Names.Add("支給" & Item.ItemNo.ToString)
        Next
        For Each Item As ModuleItem.stKyuyoItem In Kojo
            Names.Add("控除" & Item.ItemNo.ToString)
        Next
        Names.AddRange(New String() {"支給合計", "控除合計", "差引支給額"})

        Dim Sql As New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  " & Table & ".所属名,")
        Sql.AppendLine("  COUNT(*) AS 人数")
        ' For example, payment items 1 and 2 and deduction item 1 produce SUM(T.支給1), SUM(T.支給2),
        ' SUM(T.控除1), then the sums of 支給合計, 控除合計 and 差引支給額.
        For i As Integer = 1 To Names.Count - 1
            Sql.AppendLine("  ,SUM(" & Table & "." & Names(i) & ") AS " & Names(i))
        Next
        Sql.AppendLine("FROM")
        Sql.AppendLine("  " & Table)
        ' A LEFT JOIN keeps every department found in the monthly table, even one with no master
        ' row. Such a department still gets its own group because 所属名 is part of the GROUP BY.
        Sql.AppendLine("  LEFT JOIN LINK_所属マスター ON " & Table & ".所属名 = LINK_所属マスター.所属名")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  " & Table & ".計算月 = @計算月")
        Sql.AppendLine("GROUP BY")
        Sql.AppendLine("  LINK_所属マスター.所属ID, " & Table & ".所属名")
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  LINK_所属マスター.所属ID")

        Dim cmd As New ADODB.Command
        ' The sums are read through DB. The item names were read through the connection passed to
        ' LoadMeisaiItem.
        cmd.ActiveConnection = DB
        cmd.CommandText = Sql.ToString
        cmd.Parameters.Append(cmd.CreateParameter("@計算月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , Month))
        Dim Result As New DataTable
        Dim Rs As ADODB.Recordset = cmd.Execute()
        Try
            Result.Columns.Add("所属名", GetType(String))
            For Each Name As String In Names
                ' Every count and amount column is typed Double, so GetGoukei and the grid can sum
                ' and show them the same way.
                Result.Columns.Add(Name, GetType(Double))
            Next
            Do Until Rs.EOF
                Dim Row As DataRow = Result.NewRow
                Row("所属名") = Rs.Fields("所属名").Value.ToString
                For Each Name As String In Names
                    ' A SUM over only null values returns NULL, and that is stored as 0 here. The
                    ' later Compute totals therefore never meet a DBNull cell.
                    Row(Name) = If(IsDBNull(Rs.Fields(Name).Value), 0, Rs.Fields(Name).Value)
                Next
                Result.Rows.Add(Row)
                Rs.MoveNext()
            Loop
        Finally
            Rs.Close()
        End Try
        Return Result
    End Function

    ''' <summary>
    ''' 全所属の合計の行（表には加えない）。
    ''' </summary>
    Friend Shared Function GetGoukei(ByVal Table As DataTable) As DataRow
        ' NewRow gives a row with the table's schema but does not add it. The totals therefore
        ' never include themselves, and repeated calls leave the table unchanged. Column 0 holds
        ' the department name, so it gets the label 合計 instead of a sum.
        Dim Goukei As DataRow = Table.NewRow
        Goukei(0) = "合計"
        For i As Integer = 1 To Table.Columns.Count - 1
            ' For example, two departments with 人数 3 and 5 give 8 here. On an empty table Compute
            ' would give DBNull, so both callers check Rows.Count first.
            Goukei(i) = Table.Compute("SUM(" & Table.Columns(i).ColumnName & ")", "")
        Next
        Return Goukei
    End Function

    Friend Shared Sub SetGridSyukei(ByVal Grid As DataGridView, ByVal Table As DataTable, _
                                    ByVal Sikyu As List(Of ModuleItem.stKyuyoItem), ByVal Kojo As List(Of ModuleItem.stKyuyoItem))
        ' Drawing is turned off while rows are added. The Finally turns it back on, even after the
        ' early Exit Sub below.
        Call SetRedraw(Grid.Handle, 0)
        Try
            Grid.Rows.Clear()
            If Table.Rows.Count = 0 Then Exit Sub
            Dim Goukei As DataRow = GetGoukei(Table)
            ' The grid shows only the all-department totals, one row per figure. The order is head
            ' count, payment items, payment total, deduction items, deduction total, then the net
            ' amount. Each row has three cells: category, item name and amount.
            Grid.Rows.Add("", "人数", Goukei("人数"))
            For Each Item As ModuleItem.stKyuyoItem In Sikyu
                Grid.Rows.Add("支給", Item.ItemName, Goukei("支給" & Item.ItemNo.ToString))
            Next
            Grid.Rows.Add("支給", "支給合計", Goukei("支給合計"))
            For Each Item As ModuleItem.stKyuyoItem In Kojo
                Grid.Rows.Add("控除", Item.ItemName, Goukei("控除" & Item.ItemNo.ToString))
            Next
            Grid.Rows.Add("控除", "控除合計", Goukei("控除合計"))
            Grid.Rows.Add("", "差引支給額", Goukei("差引支給額"))
        Finally
            Call SetRedraw(Grid.Handle, 1)
            Grid.Refresh()
        End Try
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        Call PrintSyukei(Me, Syukei, SikyuItem, KojoItem, "その他台帳.XLT", "給与計算集計表", SyoriYear.ToString & "年" & SyoriMonth.ToString & "月分")
    End Sub

    ''' <summary>
    ''' 集計表の印刷。所属毎の改ページのときは所属毎の頁の後に合計の頁を付ける。
    ''' </summary>
    Friend Shared Sub PrintSyukei(ByVal Owner As Form, ByVal Table As DataTable, ByVal Sikyu As List(Of ModuleItem.stKyuyoItem), _
                                  ByVal Kojo As List(Of ModuleItem.stKyuyoItem), ByVal Xlt As String, ByVal Title As String, ByVal MonthText As String)
        ' With no data the method stops before the page-break dialog is shown.
        If Table.Rows.Count = 0 Then
            MessageBox.Show(Owner, "印刷するデータがありませんでした。", Owner.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim frm As New FormPrint_Syozoku
        ' Cancelling the dialog disposes it and prints nothing.
        If frm.ShowDialog(Owner) <> DialogResult.OK Then
            frm.Dispose()
            Exit Sub
        End If
        ' The choice is read before Dispose, because the dialog is not used after that.
        Dim SyozokuPage As Boolean = frm.SyozokuPage
        frm.Dispose()

        Owner.Cursor = Cursors.WaitCursor
        Try
            ' The report and the preview are kept in XlsReport and _viewerControl, which
            ' PrintSyukeiPage writes through. The template is loaded from the P_XLT folder under
            ' the application directory.
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\" & Xlt
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized
            _viewerControl.ViewerControl1.Clear()
            _viewerControl.DocumentTitle = Title
            ' The calls must follow this sequence: Report.Start and Report.File, then every page,
            ' then Report.End. Only after End are the page count and the document handed to the
            ' preview.
            XlsReport.Report.Start()
            XlsReport.Report.File()
            ' With page breaks, each department gets its own page in table order, that is by 所属ID,
            ' and the total page always comes last. For example, three departments give four
            ' pages, and without page breaks only the total page prints.
            If SyozokuPage Then
                For Each Row As DataRow In Table.Rows
                    Call PrintSyukeiPage(Row, Sikyu, Kojo, Title, MonthText)
                Next
            End If
            Call PrintSyukeiPage(GetGoukei(Table), Sikyu, Kojo, Title, MonthText)
            XlsReport.Report.End()

            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            _viewerControl.ShowDialog(Owner)
            ' The preview and the report are disposed after the modal preview closes.
            _viewerControl.Dispose()
            XlsReport.Dispose()
        Finally
            Owner.Cursor = Cursors.Default
        End Try
    End Sub

    Private Shared Sub PrintSyukeiPage(ByVal Row As DataRow, ByVal Sikyu As List(Of ModuleItem.stKyuyoItem), _
                                       ByVal Kojo As List(Of ModuleItem.stKyuyoItem), ByVal Title As String, ByVal MonthText As String)
        ' Each call writes one page from the 集計表 sheet. The ** names are template cells, and item
        ' i is placed at offset i from its marker.
        XlsReport.Page.Start("集計表", "1")
        XlsReport.Cell("**タイトル").Value = Title
        XlsReport.Cell("**処理年月").Value = MonthText
        ' Row(0) is either a department name or, for the total row, 合計.
        XlsReport.Cell("**所属名").Value = Row(0)
        XlsReport.Cell("**人数").Value = Row("人数")
        For i As Integer = 0 To Sikyu.Count - 1
            XlsReport.Cell("**支給項目名", 0, i).Value = Sikyu(i).ItemName
            XlsReport.Cell("**支給金額", 0, i).Value = Row("支給" & Sikyu(i).ItemNo.ToString)
        Next
        For i As Integer = 0 To Kojo.Count - 1
            XlsReport.Cell("**控除項目名", 0, i).Value = Kojo(i).ItemName
            XlsReport.Cell("**控除金額", 0, i).Value = Row("控除" & Kojo(i).ItemNo.ToString)
        Next
        XlsReport.Cell("**支給合計").Value = Row("支給合計")
        XlsReport.Cell("**控除合計").Value = Row("控除合計")
        XlsReport.Cell("**差引支給額").Value = Row("差引支給額")
        XlsReport.Page.End()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
