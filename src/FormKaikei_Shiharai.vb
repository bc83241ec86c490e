Imports System.Text
Imports AldaZo.ClassApplication
Imports AldaZo.ModuleControlColor
Imports AldaZo.ModuleMessages

''' <summary>
''' 支払証拠書類。処理月の社会保険料（R_給与月次_社会保険）の支払証拠を、支払区分（健康保険・厚生年金）
''' ごとにM_支払証拠の支出科目・支払先・伝票番号・備考を付けて印刷する。
''' </summary>
Public Class FormKaikei_Shiharai

    ''' <summary>
    ''' The processing month as one integer, year times 100 plus month, so month 5 gives a value
    ''' ending in 05. GetHokenRyo filters R_給与月次_社会保険.処理年月 by it. It is worked out once, when the
    ''' form is created.
    ''' </summary>
    Private SYORI_NENGETU As Integer = SyoriYear * 100 + SyoriMonth

    ' 支払区分と、その保険料の列の頭（健保_全額など）
    Private ShiharaiKubun(,) As String = {{"健康保険", "健保"}, {"厚生年金", "厚年"}}

    ' M_支払証拠の列（グリッドの列の順）
    Private Fields() As String = {"証拠ID", "支払区分", "支出科目1", "支出科目2", "支出科目3", "支払先1", "支払先2", "支払先3", "伝票番号", "備考1", "備考2"}

    Private Sub FormKaikei_Shiharai_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Try
            LabelSyoriMonth.Text = SyoriYear.ToString & "年" & SyoriMonth.ToString & "月処理"
            Call SetGridShiharai()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Each entry of Fields gets one column, so a cell's index is also its field's index in Fields;
    ''' CellValidating, SaveShiharai and the print loop all rely on this. Each 支払区分 gets one row.
    ''' Stored M_支払証拠 records are then matched to rows by their 支払区分 text and fill columns 2 onward.
    ''' 証拠ID keeps the row's own number.
    ''' </summary>
    Private Sub SetGridShiharai()
        Call SetRedraw(gridShiharai.Handle, 0)
        Try
            gridShiharai.Columns.Clear()
            For i As Integer = 0 To Fields.Length - 1
                Dim textCol As New DataGridViewTextBoxColumn
                textCol.HeaderText = Fields(i)
                textCol.Width = If(i = 0, 60, 90)
                textCol.SortMode = DataGridViewColumnSortMode.NotSortable
                ' Nine digits at most keep any 伝票番号 within Integer range (999,999,999 is below
                ' 2,147,483,647), which SaveShiharai's CInt and adInteger parameter need.
                textCol.MaxInputLength = If(Fields(i) = "伝票番号", 9, 50)
                ' 証拠ID and 支払区分 are fixed by the row, so neither can be edited.
                If i <= 1 Then
                    textCol.ReadOnly = True
                    textCol.DefaultCellStyle.BackColor = CellDisableColor
                End If
                gridShiharai.Columns.Add(textCol)
            Next
            ' 支払区分ごとに1行。登録済みの設定があれば表示する
            For k As Integer = 0 To ShiharaiKubun.GetLength(0) - 1
                ' Row k gets 証拠ID k+1 and the name ShiharaiKubun(k, 0), so at print time the row
                ' index also picks the column prefix ShiharaiKubun(k, 1).
                gridShiharai.Rows.Add(k + 1, ShiharaiKubun(k, 0))
            Next
            Dim Rs As New ADODB.Recordset
            Rs.Open("SELECT * FROM M_支払証拠 ORDER BY 証拠ID", ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
            Try
                Do Until Rs.EOF
                    For Each r As DataGridViewRow In gridShiharai.Rows
                        ' A record whose 支払区分 matches no row is ignored. When two records share
                        ' one, the record with the higher 証拠ID is read last and its values stay.
                        ' NULL fields show as blank.
                        If r.Cells(1).Value.ToString = Rs.Fields("支払区分").Value.ToString Then
                            For i As Integer = 2 To Fields.Length - 1
                                r.Cells(i).Value = If(IsDBNull(Rs.Fields(Fields(i)).Value), "", Rs.Fields(Fields(i)).Value.ToString)
                            Next
                        End If
                    Next
                    Rs.MoveNext()
                Loop
            Finally
                Rs.Close()
            End Try
        Finally
            ' This sits in Finally, so redraw is switched back on even when the query throws.
            Call SetRedraw(gridShiharai.Handle, 1)
            gridShiharai.Refresh()
        End Try
    End Sub

    Private Sub gridShiharai_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles gridShiharai.CellValidating
        ' A blank 伝票番号 passes and is later saved as NULL. Any other text must be numeric, or the
        ' edit is held in the cell until corrected.
        If Fields(e.ColumnIndex) = "伝票番号" AndAlso e.FormattedValue.ToString <> "" AndAlso Not IsNumeric(e.FormattedValue) Then
            MessageBox.Show(Me, "伝票番号は数字で入力してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' 一覧の設定でM_支払証拠を入れ替える。
    ''' </summary>
    Private Function SaveShiharai() As Boolean
        ' The whole of M_支払証拠 is deleted and rewritten from the grid in one transaction. A failing
        ' insert therefore rolls back the delete too, and the table keeps its previous rows.
        ' Records for a 支払区分 not in the grid do not survive the rewrite.
        ClassDatabase.DB.BeginTrans()
        Try
            ClassDatabase.DB.Execute("DELETE FROM M_支払証拠")
            Dim cmd As New ADODB.Command
            cmd.ActiveConnection = ClassDatabase.DB
            ' With Fields as written, this builds INSERT INTO M_支払証拠 (証拠ID, 支払区分, …) VALUES
            ' (@証拠ID, @支払区分, …), with one placeholder per column in the same order as the
            ' parameters appended below.
            cmd.CommandText = "INSERT INTO M_支払証拠 (" & String.Join(", ", Fields) & ") VALUES (@" & String.Join(", @", Fields) & ")"
            For Each Name As String In Fields
                If Name = "証拠ID" OrElse Name = "伝票番号" Then
                    ' The two numeric columns get adInteger. The text columns get size 50,
                    ' matching the grid's MaxInputLength.
                    cmd.Parameters.Append(cmd.CreateParameter("@" & Name, ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput))
                Else
                    cmd.Parameters.Append(cmd.CreateParameter("@" & Name, ADODB.DataTypeEnum.adVarChar, ADODB.ParameterDirectionEnum.adParamInput, 50))
                End If
            Next
            For Each r As DataGridViewRow In gridShiharai.Rows
                For i As Integer = 0 To Fields.Length - 1
                    Dim Value As String = Convert.ToString(r.Cells(i).Value).Trim
                    If Fields(i) = "伝票番号" Then
                        ' A blank becomes NULL; CellValidating has already made any other value
                        ' numeric.
                        cmd.Parameters("@" & Fields(i)).Value = If(Value = "", DBNull.Value, CObj(CInt(Value)))
                    Else
                        cmd.Parameters("@" & Fields(i)).Value = Value
                    End If
                Next
                ' The parameters are created once, and only their values change from row to row.
                cmd.Execute()
            Next
            ClassDatabase.DB.CommitTrans()
            Return True
        Catch ex As Exception
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "登録に失敗しました。" & vbCrLf & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 処理月の保険料の合計（全額の円未満切捨て、個人負担、事業主負担は全額から個人負担を引いたもの）。
    ''' </summary>
    Private Function GetHokenRyo(ByVal Head As String, ByRef Zengaku As Double, ByRef Kojin As Double) As Integer
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        ' Head is a prefix taken from ShiharaiKubun(k, 1), so 健保 sums 健保_全額 and 健保_個人.
        cmd.CommandText = "SELECT COUNT(*) AS 人数, SUM(" & Head & "_全額) AS 全額, SUM(" & Head & "_個人) AS 個人 FROM R_給与月次_社会保険 WHERE 処理年月 = @処理年月"
        cmd.Parameters.Append(cmd.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SYORI_NENGETU))
        Dim Rs As ADODB.Recordset = cmd.Execute()
        Try
            ' Example: sums of 12345.6 for 全額 and 6000 for 個人 give Zengaku 12345 and Kojin 6000,
            ' and the print shows 事業主負担 6345. A month with no rows yields NULL sums, which are
            ' read as 0.
            Zengaku = If(IsDBNull(Rs.Fields("全額").Value), 0, Fix(CDbl(Rs.Fields("全額").Value)))
            Kojin = If(IsDBNull(Rs.Fields("個人").Value), 0, CDbl(Rs.Fields("個人").Value))
            ' This is the month's row count. ButtonPrint_Click treats 0 as "not yet calculated".
            Return CInt(Rs.Fields("人数").Value)
        Finally
            Rs.Close()
        End Try
    End Function

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' EndEdit commits the cell being edited so that its value is saved and printed. If
        ' validation refuses it, printing stops.
        If Not gridShiharai.EndEdit() Then Exit Sub
        Dim Zengaku As Double
        Dim Kojin As Double
        ' Only the 健康保険 count is checked, as the sign that the month's social insurance has been
        ' calculated.
        If GetHokenRyo("健保", Zengaku, Kojin) = 0 Then
            MessageBox.Show(Me, SyoriMonth.ToString & "月の社会保険料が計算されていません。" & vbNewLine & "月次処理の社会保険で計算してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The grid is written to M_支払証拠 before printing, so a failed save prints nothing.
        If Not SaveShiharai() Then Exit Sub

        Me.Cursor = Cursors.WaitCursor
        Try
            XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
            XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"
            _viewerControl = New PPLib.frmPreview
            _viewerControl.WindowState = FormWindowState.Maximized
            _viewerControl.ViewerControl1.Clear()
            _viewerControl.DocumentTitle = "支払証拠書類"
            XlsReport.Report.Start()
            XlsReport.Report.File()
            For Each r As DataGridViewRow In gridShiharai.Rows
                ' Rows are in ShiharaiKubun order, so r.Index picks this row's column prefix. The
                ' returned count is not used here.
                Call GetHokenRyo(ShiharaiKubun(r.Index, 1), Zengaku, Kojin)
                XlsReport.Page.Start("支払証拠", "1")
                XlsReport.Cell("**タイトル").Value = _viewerControl.DocumentTitle
                XlsReport.Cell("**処理年月").Value = SyoriYear.ToString & "年" & SyoriMonth.ToString & "月分"
                XlsReport.Cell("**摘要").Value = r.Cells(1).Value.ToString & "料"
                XlsReport.Cell("**金額").Value = Zengaku
                XlsReport.Cell("**事業主負担").Value = Zengaku - Kojin
                XlsReport.Cell("**個人負担").Value = Kojin
                ' The loop starts at 1, which leaves out 証拠ID. Each other field fills the template
                ' cell named ** plus the field name.
                For i As Integer = 1 To Fields.Length - 1
                    XlsReport.Cell("**" & Fields(i)).Value = r.Cells(i).Value
                Next
                XlsReport.Page.End()
            Next
            XlsReport.Report.End()

            _viewerControl.TotalPage = XlsReport.Page.TotalCount
            _viewerControl.ViewerControl1.Document = XlsReport.Document
            ' The preview is modal, so disposal waits until the user closes it.
            _viewerControl.ShowDialog(Me)
            _viewerControl.Dispose()
            XlsReport.Dispose()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
