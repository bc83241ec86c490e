Imports System.Text
Imports AldaZo.ClassApplication
Imports AldaZo.ModuleControlColor
Imports AldaZo.ModuleMessages

''' <summary>
''' 月次処理 - 社会保険。処理月の健康保険・厚生年金の保険料を、R_社会保険_確定の標準報酬月額と
''' M_健康保険・M_厚生年金の料率から職員ごとに計算してR_給与月次_社会保険に置き、一覧・印刷する。
''' </summary>
Public Class FormKyuyo_Syaho

    ''' <summary>
    ''' Worked out as year * 100 + month, so month 4 gives yyyy04. As a field initializer it is read
    ''' once when the form is created.
    ''' </summary>
    Private SYORI_NENGETU As Integer = SyoriYear * 100 + SyoriMonth

    ''' <summary>
    ''' The order matches the Headers array, the values passed to Rows.Add and the indexes into the
    ''' print cell names. KenpoGetugaku is the first numeric column.
    ''' </summary>
    Private Enum enumGrid As Integer
        SyokuinID
        Syozoku
        Name
        KenpoGetugaku
        KenpoZengaku
        KenpoJigyounushi
        KenpoKojin
        NenkinGetugaku
        NenkinZengaku
        NenkinJigyounushi
        NenkinKojin
    End Enum

    ''' <summary>
    ''' Results are calculated only when the month has no rows, so opening the form never overwrites
    ''' saved results; only ButtonReCalc recalculates.
    ''' </summary>
    Private Sub FormKyuyo_Syaho_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Cursor = Cursors.WaitCursor
        Me.MinimumSize = Me.Size
        Me.Size = ClassShare.MDIChientSize(Me)
        Try
            LabelSyoriMonth.Text = SyoriYear.ToString & "年" & SyoriMonth.ToString & "月処理"
            Call SetGridColumns()
            ' 処理月の保険料がまだなければ計算する
            If GetSyahoCount() = 0 Then
                Call CalcSyaho()
            End If
            Call SetGridSyaho()
        Finally
            Me.Cursor = Cursors.Default
        End Try
        ' The empty-grid message comes after the cursor is reset, so it also covers a failed
        ' calculation.
        If gridSyaho.Rows.Count = 0 Then
            MessageBox.Show(Me, "社会保険料を計算する職員がありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub SetGridColumns()
        Dim Headers() As String = {"職員ID", "所属", "氏名", "健保標準月額", "健保全額", "健保事業主", "健保個人", _
                                   "厚年標準月額", "厚年全額", "厚年事業主", "厚年個人"}
        Call SetRedraw(gridSyaho.Handle, 0)
        Try
            gridSyaho.Columns.Clear()
            For i As Integer = 0 To Headers.Length - 1
                Dim textCol As New DataGridViewTextBoxColumn
                textCol.HeaderText = Headers(i)
                textCol.ReadOnly = True
                textCol.SortMode = DataGridViewColumnSortMode.NotSortable
                textCol.DefaultCellStyle.BackColor = CellDisableColor
                ' The numeric columns use "#,##0.##" because 全額 and 事業主 can carry up to two
                ' decimals.
                If i >= enumGrid.KenpoGetugaku Then
                    textCol.Width = 85
                    textCol.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    textCol.DefaultCellStyle.Format = "#,##0.##"
                Else
                    textCol.Width = If(i = enumGrid.SyokuinID, 60, 110)
                End If
                gridSyaho.Columns.Add(textCol)
            Next
        Finally
            Call SetRedraw(gridSyaho.Handle, 1)
            gridSyaho.Refresh()
        End Try
    End Sub

    Private Function GetSyahoCount() As Integer
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "SELECT COUNT(*) AS 件数 FROM R_給与月次_社会保険 WHERE 処理年月 = @処理年月"
        cmd.Parameters.Append(cmd.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SYORI_NENGETU))
        Dim Rs As ADODB.Recordset = cmd.Execute()
        Try
            Return CInt(Rs.Fields("件数").Value)
        Finally
            Rs.Close()
        End Try
    End Function

    ''' <summary>
    ''' 処理月の保険料を計算し直す。標準報酬月額は、適用年月が処理月までなら決定、そうでなければ従前のもの。
    ''' </summary>
    Private Sub CalcSyaho()
        ' Selects staff who are not retired and are in 医療保険 or 年金. INNER JOINs leave out staff
        ' with no 計算区分 or no R_社会保険_確定 row.
        Dim Sql As New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  LINK_職員マスター.職員ID,")
        Sql.AppendLine("  LINK_計算区分.在職状況,")
        Sql.AppendLine("  LINK_計算区分.医療保険,")
        Sql.AppendLine("  LINK_計算区分.介護保険,")
        Sql.AppendLine("  LINK_計算区分.年金,")
        Sql.AppendLine("  LINK_計算区分.雇用保険,")
        Sql.AppendLine("  R_社会保険_確定.*")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (LINK_職員マスター")
        Sql.AppendLine("  INNER JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        Sql.AppendLine("  INNER JOIN R_社会保険_確定 ON LINK_職員マスター.職員ID = R_社会保険_確定.職員ID")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  LINK_計算区分.在職状況 <> @在職状況")
        Sql.AppendLine("  AND (LINK_計算区分.医療保険 <> 0 OR LINK_計算区分.年金 <> 0)")

        Dim Syaho As New ClassSyakaiHoken
        ' Rates for the month are read once, before the loop.
        Syaho.KenpoRitu = Syaho.GetKenpoRitu(SYORI_NENGETU)
        Syaho.NenkinRitu = Syaho.GetNenkinRitu(SYORI_NENGETU)

        ' The delete runs inside the same transaction as the inserts, so a recalculation replaces
        ' the month as a whole. A rollback keeps the earlier rows.
        Dim cmdDel As New ADODB.Command
        cmdDel.ActiveConnection = ClassDatabase.DB
        cmdDel.CommandText = "DELETE FROM R_給与月次_社会保険 WHERE 処理年月 = @処理年月"
        cmdDel.Parameters.Append(cmdDel.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SYORI_NENGETU))

        Dim Names() As String = {"職員ID", "処理年月", "在職状況", "健康保険", "厚生年金", "雇用保険", "介護保険", "介護保険_対象", _
                                 "健保_標準月額", "健保_全額", "健保_事業主", "健保_個人", "厚年_標準月額", "厚年_全額", "厚年_事業主", "厚年_個人"}
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "INSERT INTO R_給与月次_社会保険 (" & String.Join(", ", Names) & ") VALUES (@" & String.Join(", @", Names) & ")"
        For Each Name As String In Names
            ' The name suffix picks the type: 健保_全額, 健保_事業主 and 健保_個人 are Double, while 健保_標準月額
            ' and the flags are Integer.
            cmd.Parameters.Append(cmd.CreateParameter("@" & Name, If(Name.EndsWith("全額") OrElse Name.EndsWith("事業主") OrElse Name.EndsWith("個人"), ADODB.DataTypeEnum.adDouble, ADODB.DataTypeEnum.adInteger), ADODB.ParameterDirectionEnum.adParamInput))
        Next

        Dim cmdSel As New ADODB.Command
        cmdSel.ActiveConnection = ClassDatabase.DB
        cmdSel.CommandText = Sql.ToString
        cmdSel.Parameters.Append(cmdSel.CreateParameter("@在職状況", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , CInt(enumZaisyokuKubun.Taisyoku)))
        ' The select runs before BeginTrans. The Finally block closes the recordset however the
        ' loop ends.
        Dim Rs As ADODB.Recordset = cmdSel.Execute()
        ClassDatabase.DB.BeginTrans()
        Try
            cmdDel.Execute()
            Do Until Rs.EOF
                Dim Kenpo As Integer = CInt(Rs.Fields("医療保険").Value)
                Dim Kaigo As Integer = CInt(Rs.Fields("介護保険").Value)
                Dim Nenkin As Integer = CInt(Rs.Fields("年金").Value)
                ' The decided amount applies only when 適用年月 is set and not after the month. For
                ' example, 適用年月 yyyy09 with month yyyy04 falls back to 従前.
                Dim Kettei As Boolean = Not IsDBNull(Rs.Fields("適用年月").Value) AndAlso CInt(Rs.Fields("適用年月").Value) <= SYORI_NENGETU
                Dim KenpoGetugaku As Integer = GetGetugaku(Rs, If(Kettei, "決定報酬月額（健保）", "従前報酬月額（健保）"), Kenpo)
                Dim NenkinGetugaku As Integer = GetGetugaku(Rs, If(Kettei, "決定報酬月額（厚年）", "従前報酬月額（厚年）"), Nenkin)

                Dim Gaku As ClassSyakaiHoken.stSyakaiHokenGaku = Syaho.CalcKyuyoSyakaiHokenRyo(Syaho.KenpoRitu, Syaho.NenkinRitu, KenpoGetugaku, NenkinGetugaku, Kenpo, Kaigo, Nenkin)
                ' 全額は料率の合計から、事業主負担は全額から個人負担を引いたもの
                Dim KenpoRt As Single = Syaho.KenpoRitu.KenpoKyuyoJigyounushi + Syaho.KenpoRitu.KenpoKyuyoKojin
                If Kaigo = 1 Then
                    KenpoRt += Syaho.KenpoRitu.KaigoKyuyoJigyounusi + Syaho.KenpoRitu.KaigoKyuyoKojin
                End If
                Dim NenkinRt As Single = Syaho.NenkinRitu.KyuyoJigyounushi + Syaho.NenkinRitu.KyuyoKojin
                Dim KenpoZengaku As Double = Math.Round(KenpoGetugaku * CDbl(KenpoRt) / 1000, 2)
                Dim NenkinZengaku As Double = Math.Round(NenkinGetugaku * CDbl(NenkinRt) / 1000, 2)

                ' The order must match Names. 介護保険_対象 is 1 only when Kaigo is exactly 1.
                Dim Values() As Object = {Rs.Fields("職員ID").Value, SYORI_NENGETU, Rs.Fields("在職状況").Value, Kenpo, Nenkin, Rs.Fields("雇用保険").Value, Kaigo, If(Kaigo = 1, 1, 0), _
                                          KenpoGetugaku, KenpoZengaku, KenpoZengaku - Gaku.Kenpo, Gaku.Kenpo, _
                                          NenkinGetugaku, NenkinZengaku, NenkinZengaku - Gaku.Nenkin, Gaku.Nenkin}
                For i As Integer = 0 To Names.Length - 1
                    cmd.Parameters("@" & Names(i)).Value = Values(i)
                Next
                cmd.Execute()
                Rs.MoveNext()
            Loop
            ClassDatabase.DB.CommitTrans()
        Catch ex As Exception
            ' On any failure the message is shown and the month keeps its previous rows, which
            ' SetGridSyaho then lists.
            ClassDatabase.DB.RollbackTrans()
            MessageBox.Show(Me, "社会保険料の計算に失敗しました。" & vbNewLine & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Rs.Close()
        End Try
    End Sub

    ''' <summary>
    ''' 加入していない保険（計算区分が0）の標準報酬月額は0とする。
    ''' </summary>
    Private Function GetGetugaku(ByVal Rs As ADODB.Recordset, ByVal Field As String, ByVal Kanyu As Integer) As Integer
        ' A null amount also gives 0, just as non-membership does.
        If Kanyu = 0 OrElse IsDBNull(Rs.Fields(Field).Value) Then
            Return 0
        End If
        Return CInt(Rs.Fields(Field).Value)
    End Function

    ''' <summary>
    ''' The INNER JOIN hides rows whose staff is no longer in LINK_職員マスター. Values are added by
    ''' position in enumGrid order.
    ''' </summary>
    Private Sub SetGridSyaho()
        Dim Sql As New StringBuilder
        Sql.AppendLine("SELECT")
        Sql.AppendLine("  R_給与月次_社会保険.*,")
        Sql.AppendLine("  LINK_職員マスター.所属名,")
        Sql.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 氏名")
        Sql.AppendLine("FROM")
        Sql.AppendLine("  (R_給与月次_社会保険")
        Sql.AppendLine("  INNER JOIN LINK_職員マスター ON R_給与月次_社会保険.職員ID = LINK_職員マスター.職員ID)")
        Sql.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名")
        Sql.AppendLine("WHERE")
        Sql.AppendLine("  R_給与月次_社会保険.処理年月 = @処理年月")
        Sql.AppendLine("ORDER BY")
        Sql.AppendLine("  LINK_所属マスター.所属ID, R_給与月次_社会保険.職員ID")

        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = Sql.ToString
        cmd.Parameters.Append(cmd.CreateParameter("@処理年月", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, , SYORI_NENGETU))

        Call SetRedraw(gridSyaho.Handle, 0)
        gridSyaho.Rows.Clear()
        Dim Rs As ADODB.Recordset = cmd.Execute()
        Try
            Do Until Rs.EOF
                gridSyaho.Rows.Add(Rs.Fields("職員ID").Value, Rs.Fields("所属名").Value.ToString, Rs.Fields("氏名").Value.ToString, _
                                   Rs.Fields("健保_標準月額").Value, Rs.Fields("健保_全額").Value, Rs.Fields("健保_事業主").Value, Rs.Fields("健保_個人").Value, _
                                   Rs.Fields("厚年_標準月額").Value, Rs.Fields("厚年_全額").Value, Rs.Fields("厚年_事業主").Value, Rs.Fields("厚年_個人").Value)
                Rs.MoveNext()
            Loop
        Finally
            Rs.Close()
            Call SetRedraw(gridSyaho.Handle, 1)
            gridSyaho.Refresh()
        End Try
    End Sub

    Private Sub ButtonReCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReCalc.Click
        ' The default button is No, so pressing Enter does not recalculate.
        If MessageBox.Show(Me, SyoriMonth.ToString & "月の社会保険料を計算し直します。よろしいですか？", Me.Text, _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Yes Then
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            Call CalcSyaho()
            Call SetGridSyaho()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        If gridSyaho.Rows.Count = 0 Then
            MessageBox.Show(Me, "印刷するデータがありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        Try
            Call Syaho_XLSPrint()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' 社会保険料一覧表。1ページ40行、最後に合計行。
    ''' </summary>
    Private Sub Syaho_XLSPrint()
        ' Template cell names are indexed by enumGrid. Index 0 is empty because 職員ID is not
        ' printed. Goukei sums only the numeric columns.
        Dim Cells() As String = {"", "**所属", "**氏名", "**健保標準月額", "**健保全額", "**健保事業主", "**健保個人", _
                                 "**厚年標準月額", "**厚年全額", "**厚年事業主", "**厚年個人"}
        Dim Goukei(Cells.Length - 1) As Double
        Dim gridLine As Integer = 40
        Dim pageCount As Integer = 0

        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"
        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "社会保険料一覧表"
        XlsReport.Report.Start()
        XlsReport.Report.File()
        For Each r As DataGridViewRow In gridSyaho.Rows
            ' A new page starts every 40 rows, and each page is ended before the next one starts.
            If gridLine >= 40 Then
                If pageCount > 0 Then XlsReport.Page.End()
                Call Syaho_NextPage()
                pageCount += 1
                gridLine = 0
            End If
            For i As Integer = enumGrid.Syozoku To enumGrid.NenkinKojin
                XlsReport.Cell(Cells(i), 0, gridLine).Value = r.Cells(i).Value
                If i >= enumGrid.KenpoGetugaku Then
                    Goukei(i) += CDbl(r.Cells(i).Value)
                End If
            Next
            gridLine += 1
        Next
        ' For example, exactly 40 rows fill rows 0-39 of page one, so the total goes to row 0 of a
        ' new page. With 39 rows, the total sits on row 39 of the same page.
        If gridLine >= 40 Then
            XlsReport.Page.End()
            Call Syaho_NextPage()
            gridLine = 0
        End If
        ' The total row puts "合計" in the 所属 cell and the sums in the numeric cells.
        XlsReport.Cell("**所属", 0, gridLine).Value = "合計"
        For i As Integer = enumGrid.KenpoGetugaku To enumGrid.NenkinKojin
            XlsReport.Cell(Cells(i), 0, gridLine).Value = Goukei(i)
        Next
        XlsReport.Page.End()
        XlsReport.Report.End()

        ' The preview is modal, and both the viewer and the report are disposed once it closes.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()
    End Sub

    ''' <summary>
    ''' Each page is started from the template sheet "社会保険料一覧" and gets the title and the month
    ''' again.
    ''' </summary>
    Private Sub Syaho_NextPage()
        XlsReport.Page.Start("社会保険料一覧", "1")
        XlsReport.Cell("**タイトル").Value = _viewerControl.DocumentTitle
        XlsReport.Cell("**処理年月").Value = SyoriYear.ToString & "年" & SyoriMonth.ToString & "月分"
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

End Class
