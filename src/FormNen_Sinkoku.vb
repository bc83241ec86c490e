' Prints year-end deduction declaration forms from the Excel template 源泉徴収.XLT through VBReport
' and shows them in a preview dialog. A print click first loads printer offsets from the NENCHO
' ini section into PrintMargin and the payer's name and address into Jigyousyo, and every page
' builder reads both of these shared fields. With the payer-only box unchecked, employees matching
' the selected 所属 are queried and each record becomes one page. With the box checked, the number
' typed in TextBoxPages gives that many copies carrying only the payer fields. Radio buttons
' choose between the 扶養控除等申告書 and 保険料控除 sheets, a test button prints one page of fixed sample
' data, and two PrintDocument handlers draw .rpr layouts with fixed strings.
Imports System.Text

Public Class FormNen_Sinkoku

    ''' <summary>
    ''' Offset pair added to the page margin of every sheet: Left goes to the first Margin argument
    ''' and Top to the third.
    ''' </summary>
    Private Structure stMargin

        Public Left As Integer

        Public Top As Integer

        Public Sub New(ByVal _left As Integer, ByVal _top As Integer)
            Left = _left
            Top = _top
        End Sub

    End Structure

    ''' <summary>
    ''' Payer block written on every page; Addr may hold two lines joined by a newline.
    ''' </summary>
    Private Structure stJigyousyo
        Public Name As String
        Public Addr As String
    End Structure

    ''' <summary>
    ''' Filled by GetJigyousyo at the start of each print run; if the 事業所データ table has no rows it
    ''' keeps whatever it held before.
    ''' </summary>
    Private Jigyousyo As stJigyousyo

    ''' <summary>
    ''' Offsets read from the ini file by GetPrintMargin; a missing or non-numeric value becomes 0.
    ''' </summary>
    Private PrintMargin As stMargin

    ''' <summary>
    ''' Added to PrintMargin on each page, so the margin applied is the sum of both offsets.
    ''' </summary>
    Private XlsMargin As stMargin

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Returns an open recordset of employees to print; the caller owns it and must close it.
    ''' </summary>
    Private Function CreateSinkokuSQL(ByVal Syozoku As ModuleComboListBox.ComboItem) As ADODB.Recordset

        'レコードセットの初期化
        Dim RS As New ADODB.Recordset

        Dim strSQL As New System.Text.StringBuilder

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  (LINK_職員マスター.名字 + ' ' + LINK_職員マスター.名前) AS 職員氏名,")
        strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ,")
        strSQL.AppendLine("  LINK_職員マスター.生年月日,")
        strSQL.AppendLine("  LINK_職員マスター.郵便番号,")
        strSQL.AppendLine("  LINK_職員マスター.住所１,")
        strSQL.AppendLine("  LINK_職員マスター.住所２")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  ((LINK_職員マスター")
        strSQL.AppendLine("  LEFT JOIN LINK_計算区分 ON LINK_職員マスター.職員ID = LINK_計算区分.職員ID)")
        strSQL.AppendLine("  LEFT JOIN LINK_所属マスター ON LINK_職員マスター.所属名 = LINK_所属マスター.所属名)")
        strSQL.AppendLine("  LEFT JOIN LINK_配属マスター ON LINK_職員マスター.配属名 = LINK_配属マスター.配属名")
        strSQL.AppendLine("WHERE")
        ' These conditions test columns of the LEFT JOINed LINK_計算区分, so an employee with no
        ' matching row is dropped because its null columns fail both comparisons; only rows with
        ' 在職状況 0 and 税金欄 1 remain.
        strSQL.AppendLine("  LINK_計算区分.在職状況 = " & 0)
        strSQL.AppendLine("  AND LINK_計算区分.税金欄 = " & 1)
        ' The "all" combo item carries Data -1, so no 所属 filter is added; picking a 所属 whose ID is
        ' 3 appends "AND LINK_所属マスター.所属ID = 3". An ID of 0 would also be treated as "all".
        If Syozoku.Data > 0 Then
            strSQL.AppendLine("AND LINK_所属マスター.所属ID = " & Syozoku.Data.ToString)
        End If
        ' This sort order (所属, then 配属, then ﾌﾘｶﾞﾅ) sets the page order of the per-employee
        ' printouts.
        strSQL.AppendLine("ORDER BY")
        strSQL.AppendLine("  LINK_所属マスター.所属ID,")
        strSQL.AppendLine("  LINK_配属マスター.配属ID,")
        strSQL.AppendLine("  LINK_職員マスター.ﾌﾘｶﾞﾅ")

        'DBからのデータ取得
        RS.Open(strSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        ' The cursor is forward-only and read-only, so the printers can walk it only once;
        ' ButtonPrint_Click closes it in a Finally block.
        Return RS

    End Function

    ''' <summary>保険料控除申告書を印刷する</summary>
    ''' <param name="RS">対象となる個人のレコードセット</param>
    ''' <remarks></remarks>
    Private Sub PrintOutHokenKojo(ByVal RS As ADODB.Recordset)

        'エクセルレポート
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        'エクセルファイル名称
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビューコントロールのクリア
        _viewerControl.ViewerControl1.Clear()

        'ビューワコントロールのタイトル設定
        _viewerControl.DocumentTitle = "保険料控除申告書印刷"

        '帳票の開始
        XlsReport.Report.Start()

        XlsReport.Report.File()

        ' Emits one page per record from the current position; the caller has already checked EOF,
        ' so at least one page is produced.
        Do While RS.EOF = False

            ' Each Start opens a new page from the 保険料控除 sheet, and the cells set below belong to
            ' that page until Page.End.
            XlsReport.Page.Start("保険料控除", "1")

            With PrintMargin

                ' The margin is the template offset plus the user's ini offset; only left and top
                ' are shifted.
                XlsReport.Page.Attr.Margin((XlsMargin.Left + .Left), 0, (XlsMargin.Top + .Top), 0, 0, 0)

            End With

            XlsReport.Cell("**支払者名称").Value = Jigyousyo.Name
            XlsReport.Cell("**支払者住所").Value = Jigyousyo.Addr

            ' StrConv Wide converts the half-width ﾌﾘｶﾞﾅ to full-width and puts it on the line
            ' above the name.
            XlsReport.Cell("**氏名").Value = StrConv(RS.Fields("ﾌﾘｶﾞﾅ").Value.ToString, VbStrConv.Wide) & ControlChars.NewLine _
                                            & RS.Fields("職員氏名").Value.ToString

            '2007/01/15 住所１と２を分割してしまい、「４丁目８－２７」など１段目に住所２
            '           の値が入っていると、その下にすき間が空いてしまう不具合があった！

            Dim strAddr As String = RS.Fields("住所１").Value.ToString
            ' A blank 住所２ adds no newline, so "X" with "  " gives just "X" instead of a trailing
            ' empty line.
            If RS.Fields("住所２").Value.ToString.Trim <> "" Then
                strAddr = strAddr & ControlChars.NewLine & RS.Fields("住所２").Value.ToString
            End If
            XlsReport.Cell("**住所").Value = strAddr

            XlsReport.Page.End()
            ' Without MoveNext the loop would never reach EOF.
            RS.MoveNext()

        Loop

        XlsReport.Page.End()
        XlsReport.Report.End()

        ' ShowDialog blocks until the preview is closed; the viewer and report are then disposed,
        ' so each run creates new ones.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>保険料控除申告書を印刷する</summary>
    ''' <param name="Pages">印刷枚数</param>
    ''' <remarks></remarks>
    Private Sub PrintOutHokenKojo(ByVal Pages As Integer)

        'エクセルレポート
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        'エクセルファイル名称
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビューコントロールのクリア
        _viewerControl.ViewerControl1.Clear()

        'ビューワコントロールのタイトル設定
        _viewerControl.DocumentTitle = "保険料控除申告書印刷"

        '帳票の開始
        XlsReport.Report.Start()

        XlsReport.Report.File()

        Dim I As Integer

        ' Pages comes from TextBoxPages; 0 or a negative count runs no iterations and produces no
        ' pages.
        For I = 1 To Pages

            XlsReport.Page.Start("保険料控除", "1")

            With PrintMargin

                XlsReport.Page.Attr.Margin((XlsMargin.Left + .Left), 0, (XlsMargin.Top + .Top), 0, 0, 0)

            End With

            ' Only the payer fields are written; the personal cells stay as they are in the
            ' template.
            XlsReport.Cell("**支払者名称").Value = Jigyousyo.Name
            XlsReport.Cell("**支払者住所").Value = Jigyousyo.Addr

            XlsReport.Page.End()

        Next

        XlsReport.Page.End()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>印刷ボタンを押して、実際に印刷する</summary>
    ''' <param name="sender">印刷ボタン・クリックイベント</param>
    ''' <param name="e">イベントハンドル</param>
    ''' <remarks></remarks>
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

        '印刷位置補正のクラス定数に印刷データをセットする
        Call GetPrintMargin()

        ' The two radio buttons pick which form family is printed; neither checked falls through
        ' to a prompt.
        If RadioButtonFuyoKoujo.Checked = True Then

            Me.Cursor = Cursors.WaitCursor

            Try

                ' Payer data is reloaded on every click, so changes to 事業所データ appear without
                ' reopening the form.
                Call GetJigyousyo()

                If CheckBoxJigyousyoPrint.Checked = False Then

                    Dim Syozoku As ModuleComboListBox.ComboItem
                    Dim RS As ADODB.Recordset
                    ' Needs a selection; SetComboSyozoku selects index 0 when the form loads.
                    Syozoku = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)

                    RS = CreateSinkokuSQL(Syozoku)

                    Try
                        ' An empty result shows a message instead of opening an empty preview.
                        If RS.EOF = False Then

                            Call PrintOutFuyoKojo(RS)

                        Else

                            ' The cursor is reset before the message box so the box does not
                            ' appear under the wait cursor; the outer Finally resets it again.
                            Me.Cursor = Cursors.Default
                            MessageBox.Show(Me, "印刷するデータがありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End If
                    Finally
                        ' Closes the recordset even if building or previewing the report throws.
                        RS.Close()
                    End Try

                Else

                    ' KeyPress filters only typed keys, so the text can still be empty and
                    ' IsNumeric rejects that before CInt. A number beyond Integer range passes
                    ' IsNumeric, but CInt then throws.
                    If IsNumeric(TextBoxPages.Text) = True Then

                        Dim intPages As Integer = CInt(TextBoxPages.Text)
                        Call PrintOutFuyoKojo(intPages)

                    Else

                        MessageBox.Show(Me, "印刷枚数を設定してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                End If

            Finally
                Me.Cursor = Cursors.Default
            End Try

        ElseIf RadioButtonHokenKoujo.Checked = True Then

            ' Same flow as the 扶養控除 branch above, but it calls the 保険料控除 builders.
            Me.Cursor = Cursors.WaitCursor

            Try

                Call Me.GetJigyousyo()

                If CheckBoxJigyousyoPrint.Checked = False Then

                    Dim Syozoku As ModuleComboListBox.ComboItem
                    Dim RS As ADODB.Recordset

                    Syozoku = ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex)
                    RS = CreateSinkokuSQL(Syozoku)

                    Try
                        If RS.EOF = False Then

                            Call PrintOutHokenKojo(RS)

                        Else

                            Me.Cursor = Cursors.Default
                            MessageBox.Show(Me, "印刷するデータがありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End If
                    Finally
                        RS.Close()
                    End Try

                Else

                    If IsNumeric(TextBoxPages.Text) = True Then

                        Dim intPages As Integer = CInt(TextBoxPages.Text)
                        Call PrintOutHokenKojo(intPages)

                    Else

                        MessageBox.Show(Me, "印刷枚数を設定してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If

                End If

            Finally
                Me.Cursor = Cursors.Default
            End Try

        Else
            ' Reached only when neither form type is selected.
            MessageBox.Show(Me, "申告書の種類を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>
    ''' Draws one page from the Hokenkoujo.rpr layout with fixed literal strings rather than
    ''' database values. HasMorePages is left false, so each print job ends after this page.
    ''' </summary>
    Private Sub PrtDocHokenryoKoujo_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrtDocHokenryoKoujo.PrintPage

        Try

            Dim gr As System.Drawing.Graphics       '印刷位置

            ' A missing layout file shows an error with the path, and nothing is drawn for the
            ' page.
            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\P_XLT\Hokenkoujo.rpr") = True Then

                PrtCtrl.OpenFile(My.Application.Info.DirectoryPath & "\\P_XLT\Hokenkoujo.rpr")

                PrtCtrl.SetText("KyuyoShimei", "プログラムから設定した文字列")

                PrtCtrl.SetText("KyuyoJusho", "東京都新宿区西新宿９９丁目９９－９９ＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸ９９９９９号室")

                PrtCtrl.SetText("AnataFurigana", "アイウエオ" & "　" & "カキクケコ")

                PrtCtrl.SetText("AnataShimei", "プログラムから設定した文字列")

                PrtCtrl.SetText("AnataJusho", "東京都新宿区西新宿９９丁目９９－９９ＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸ９９９９９号室")

                gr = e.Graphics

                PrtCtrl.PrintPage(gr)

            Else

                MessageBox.Show(Me, "印刷ファイルが見つかりませんでした。" & ControlChars.NewLine _
                                & My.Application.Info.DirectoryPath & "\P_XLT\Hokenkoujo.rpr", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch exc As Exception

            ' Any failure while loading or drawing is shown as a message and not passed back into
            ' the print loop.
            MessageBox.Show(exc.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Raised before each page is printed; it forces landscape for every page of this document.
    ''' </summary>
    Private Sub PrtDocHokenryoKoujo_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrtDocHokenryoKoujo.QueryPageSettings

        e.PageSettings.Landscape = True

    End Sub

    ''' <summary>
    ''' Draws one page from the Huyokoujo.rpr layout with fixed strings, including era and postal
    ''' fields; like the 保険料 handler, it prints a single page per job.
    ''' </summary>
    Private Sub PrtDocHuyoKoujo_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrtDocHuyoKoujo.PrintPage

        Try

            Dim gr As System.Drawing.Graphics       '印刷位置

            If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\P_XLT\Huyokoujo.rpr") = True Then

                PrtCtrl.OpenFile(My.Application.Info.DirectoryPath & "\P_XLT\Huyokoujo.rpr")

                PrtCtrl.SetText("KyuyoShimei", "ＸＸＸＸＸＸＸＸＸＸＸＸＸＸ")

                PrtCtrl.SetText("KyuyoJusho", "東京都新宿区西新宿９９丁目９９－９９ＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸ９９９９９号室")

                PrtCtrl.SetText("AnataFurigana", "アイウエオ" & "　" & "カキクケコ")

                PrtCtrl.SetText("AnataShimei", "プログラムから設定した文字列")

                ' The era text comes from SeirekiToWareki on a fixed date that Date.Parse reads
                ' with the current culture.
                PrtCtrl.SetText("Wareki", SeirekiToWareki(Date.Parse("1980/07/18")))

                PrtCtrl.SetText("SeiNen", "99")

                PrtCtrl.SetText("SeiGetu", "99")

                PrtCtrl.SetText("SeiHi", "99")

                PrtCtrl.SetText("PostalLeft", "9999")

                PrtCtrl.SetText("PostalRight", "9999")

                PrtCtrl.SetText("AnataJusho", "東京都新宿区西新宿９９丁目９９－９９ＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸＸ９９９９９号室")

                gr = e.Graphics

                PrtCtrl.PrintPage(gr)

            Else

                MessageBox.Show(Me, "印刷ファイルが見つかりませんでした。" & ControlChars.NewLine _
                                & My.Application.Info.DirectoryPath & "\P_XLT\Huyokoujo.rpr", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        Catch exc As Exception

            MessageBox.Show(exc.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Forces landscape for every page of the 扶養控除 document.
    ''' </summary>
    Private Sub PrtDocHuyoKoujo_QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs) Handles PrtDocHuyoKoujo.QueryPageSettings

        e.PageSettings.Landscape = True

    End Sub

    ''' <summary>
    ''' Reads 事業所データ over the DB_KYUYO(0).KYUYO connection, not the ClassDatabase.DB connection used
    ''' for employees, and uses only the first row.
    ''' </summary>
    Private Sub GetJigyousyo()

        Dim RS As ADODB.Recordset
        Dim strSQL As New System.Text.StringBuilder

        strSQL.AppendLine("SELECT")
        strSQL.AppendLine("  *")
        strSQL.AppendLine("FROM")
        strSQL.AppendLine("  事業所データ")

        RS = New ADODB.Recordset
        RS.Open(strSQL.ToString, ClassDatabase.DB_KYUYO(0).KYUYO, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        Try
            ' With no rows the Jigyousyo fields are not touched.
            If RS.EOF = False Then

                Jigyousyo.Name = RS.Fields("事業所名").Value.ToString
                Jigyousyo.Addr = RS.Fields("住所１").Value.ToString

                ' Same two-line address rule as the employee address in PrintOutHokenKojo.
                If RS.Fields("住所２").Value.ToString.Trim <> "" Then
                    Jigyousyo.Addr = Jigyousyo.Addr & ControlChars.NewLine & RS.Fields("住所２").Value.ToString
                End If

            End If
        Finally
            RS.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds Pages copies of the 扶養控除 form carrying only the payer fields.
    ''' </summary>
    Private Sub PrintOutFuyoKojo(ByVal Pages As Integer)

        'エクセルレポート
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        'エクセルファイル名称
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビューコントロールのクリア
        _viewerControl.ViewerControl1.Clear()

        'ビューワコントロールのタイトル設定
        _viewerControl.DocumentTitle = "扶養控除申告書印刷"

        '帳票の開始
        XlsReport.Report.Start()

        XlsReport.Report.File()

        Dim I As Integer

        For I = 1 To Pages

            ' This builder passes "1-10" as the second Start argument, where every other builder
            ' passes "1".
            XlsReport.Page.Start("扶養控除等申告書", "1-10")

            With PrintMargin

                XlsReport.Page.Attr.Margin((XlsMargin.Left + .Left), 0, (XlsMargin.Top + .Top), 0, 0, 0)

            End With

            XlsReport.Cell("**支払者名称").Value = Jigyousyo.Name
            XlsReport.Cell("**支払者住所").Value = Jigyousyo.Addr

            XlsReport.Page.End()

        Next

        XlsReport.Page.End()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>
    ''' Builds one 扶養控除 page per employee record, adding birth date in era form, postal code halves
    ''' and address.
    ''' </summary>
    Private Sub PrintOutFuyoKojo(ByVal RS As ADODB.Recordset)

        'エクセルレポート
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        'エクセルファイル名称
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビューコントロールのクリア
        _viewerControl.ViewerControl1.Clear()

        'ビューワコントロールのタイトル設定
        _viewerControl.DocumentTitle = "扶養控除申告書印刷"

        '帳票の開始
        XlsReport.Report.Start()

        XlsReport.Report.File()

        ' Reused for each record and read only when the birth date passes IsDate.
        Dim dtmKyuyobi As Date

        Do While RS.EOF = False

            XlsReport.Page.Start("扶養控除等申告書", "1")

            With PrintMargin

                XlsReport.Page.Attr.Margin((XlsMargin.Left + .Left), 0, (XlsMargin.Top + .Top), 0, 0, 0)

            End With

            XlsReport.Cell("**支払者名称").Value = Jigyousyo.Name
            XlsReport.Cell("**支払者住所").Value = Jigyousyo.Addr

            '2007/02/02 事業所情報のみを印刷するか判断して、個人情報を印刷しないようにする！

            If CheckBoxJigyousyoPrint.Checked = False Then

                ' ButtonPrint_Click calls this overload only when the box is unchecked, so on that
                ' path the personal fields are always filled.
                XlsReport.Cell("**氏名").Value = StrConv(RS.Fields("ﾌﾘｶﾞﾅ").Value.ToString, VbStrConv.Wide) & ControlChars.NewLine _
                                                & RS.Fields("職員氏名").Value.ToString

                '2007/01/29 生年月日から和暦の年月日を取得して記入する！
                If IsDate(RS.Fields("生年月日").Value) = True Then
                    ' Runs only when IsDate passes; a null or non-date birth date leaves the era
                    ' cells as they are in the template.
                    dtmKyuyobi = CDate(RS.Fields("生年月日").Value)

                    ' The date is packed as yyyymmdd (1980-07-18 becomes 19800718), and that
                    ' integer is what SeirekiToWarekiStructure receives.
                    With SeirekiToWarekiStructure((dtmKyuyobi.Year * 10000) + (dtmKyuyobi.Month * 100) + dtmKyuyobi.Day)
                        ' .yymmdd is read as year*10000 + month*100 + day: 550718 / 10000 =
                        ' 55.0718, which CInt rounds to 55. The month-and-day fraction stays below
                        ' 0.13, so rounding never carries. PadLeft(2) turns "7" into " 7".
                        XlsReport.Cell("**年").Value = .Kigou & " " & CInt(.yymmdd / 10000).ToString.PadLeft(2)
                        ' CInt(550718 / 100) = 5507, since the day fraction is at most 0.31, and
                        ' Mod 100 gives month 7.
                        XlsReport.Cell("**月").Value = (CInt(.yymmdd / 100) Mod 100).ToString.PadLeft(2)
                        ' 550718 Mod 100 gives day 18.
                        XlsReport.Cell("**日").Value = (.yymmdd Mod 100).ToString.PadLeft(2)
                    End With

                End If

                Dim strYubin As String = RS.Fields("郵便番号").Value.ToString
                ' "735-0015" splits into "735" and "0015". A code without a hyphen goes whole into
                ' the upper cell and leaves the lower cell unset; an empty field writes an empty
                ' upper cell.
                Dim strYs() As String = strYubin.Split("-"c)    '郵便番号を上位と下位に分割

                If strYs.Length >= 1 Then
                    XlsReport.Cell("**郵便番号_上位").Value = strYs(0)
                End If

                If strYs.Length >= 2 Then
                    XlsReport.Cell("**郵便番号_下位").Value = strYs(1)
                End If

                '2007/02/02 住所は全部を１つのセルに入れる！
                XlsReport.Cell("**住所").Value = RS.Fields("住所１").Value.ToString _
                                                & RS.Fields("住所２").Value.ToString

            End If

            XlsReport.Page.End()
            ' Without MoveNext the loop would never reach EOF.
            RS.MoveNext()

        Loop

        XlsReport.Page.End()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>
    ''' Builds Pages sample pages with hard-coded personal data; when the payer-only box is checked,
    ''' even the sample personal part is left out.
    ''' </summary>
    Private Sub PrintOutTestFuyoKojo(ByVal Pages As Integer)

        'エクセルレポート
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        'エクセルファイル名称
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビューコントロールのクリア
        _viewerControl.ViewerControl1.Clear()

        'ビューワコントロールのタイトル設定
        _viewerControl.DocumentTitle = "扶養控除申告書テスト印刷"

        '帳票の開始
        XlsReport.Report.Start()

        XlsReport.Report.File()

        Dim I As Integer

        For I = 1 To Pages

            XlsReport.Page.Start("扶養控除等申告書", "1")

            With PrintMargin

                XlsReport.Page.Attr.Margin((XlsMargin.Left + .Left), 0, (XlsMargin.Top + .Top), 0, 0, 0)

            End With

            XlsReport.Cell("**支払者名称").Value = Jigyousyo.Name
            XlsReport.Cell("**支払者住所").Value = Jigyousyo.Addr

            If CheckBoxJigyousyoPrint.Checked = False Then

                XlsReport.Cell("**氏名").Value = "テストフリガナ" & ControlChars.NewLine _
                                            & "テスト氏名"

                ' A fixed birth date runs the same packing and era conversion as the real builder.
                Dim dtmKyuyobi As Date = Date.Parse("1957/11/15")

                With SeirekiToWarekiStructure((dtmKyuyobi.Year * 10000) + (dtmKyuyobi.Month * 100) + dtmKyuyobi.Day)

                    ' The era code decides where the ○ sits inside the 和暦 cell. Codes 1 and 5
                    ' align it right and 3 and 7 center it; 1 and 3 put it at the top and 5 and 7
                    ' center it vertically. Any other code keeps the template alignment.
                    Select Case .Code
                        Case 1
                            XlsReport.Cell("**和暦").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Far
                            XlsReport.Cell("**和暦").Attr.VerticalAlignment = AdvanceSoftware.VBReport7.VerticalAlignment.Top
                        Case 3
                            XlsReport.Cell("**和暦").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
                            XlsReport.Cell("**和暦").Attr.VerticalAlignment = AdvanceSoftware.VBReport7.VerticalAlignment.Top
                        Case 5
                            XlsReport.Cell("**和暦").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Far
                            XlsReport.Cell("**和暦").Attr.VerticalAlignment = AdvanceSoftware.VBReport7.VerticalAlignment.Center
                        Case 7
                            XlsReport.Cell("**和暦").Attr.HorizontalAlignment = AdvanceSoftware.VBReport7.HorizontalAlignment.Center
                            XlsReport.Cell("**和暦").Attr.VerticalAlignment = AdvanceSoftware.VBReport7.VerticalAlignment.Center
                    End Select

                    XlsReport.Cell("**和暦").Value = "○"
                    ' Unlike PrintOutFuyoKojo(RS), the year cell leaves out .Kigou, and the era is
                    ' shown only by the ○ mark.
                    XlsReport.Cell("**年").Value = CInt(.yymmdd / 10000).ToString.PadLeft(2)
                    XlsReport.Cell("**月").Value = (CInt(.yymmdd / 100) Mod 100).ToString.PadLeft(2)
                    XlsReport.Cell("**日").Value = (.yymmdd Mod 100).ToString.PadLeft(2)

                End With

                ' The fixed value splits into "735" and "0015" for the two postal cells.
                Dim strYubin As String = "735-0015"
                Dim strYs() As String = strYubin.Split("-"c)    '郵便番号を上位と下位に分割

                If strYs.Length >= 1 Then
                    XlsReport.Cell("**郵便番号_上位").Value = strYs(0)
                End If

                If strYs.Length >= 2 Then
                    XlsReport.Cell("**郵便番号_下位").Value = strYs(1)
                End If

                XlsReport.Cell("**住所").Value = "テスト住所"

            End If

            XlsReport.Page.End()

        Next

        XlsReport.Page.End()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>
    ''' Builds Pages sample 保険料控除 pages; the checkbox suppresses the sample name and address just as
    ''' in the 扶養 test.
    ''' </summary>
    Private Sub PrintOutTestHokenKojo(ByVal Pages As Integer)

        'エクセルレポート
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport()

        'エクセルファイル名称
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\源泉徴収.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized

        'プレビューコントロールのクリア
        _viewerControl.ViewerControl1.Clear()

        'ビューワコントロールのタイトル設定
        _viewerControl.DocumentTitle = "保険料控除申告書テスト印刷"

        '帳票の開始
        XlsReport.Report.Start()

        XlsReport.Report.File()

        Dim I As Integer

        For I = 1 To Pages

            XlsReport.Page.Start("保険料控除", "1")

            With PrintMargin

                XlsReport.Page.Attr.Margin((XlsMargin.Left + .Left), 0, (XlsMargin.Top + .Top), 0, 0, 0)

            End With

            XlsReport.Cell("**支払者名称").Value = Jigyousyo.Name
            XlsReport.Cell("**支払者住所").Value = Jigyousyo.Addr

            If CheckBoxJigyousyoPrint.Checked = False Then

                XlsReport.Cell("**氏名").Value = "テストフリガナ" & ControlChars.NewLine _
                                                & "テスト氏名"

                ' Two fixed lines match the two-line address the real builder writes when 住所２ is
                ' not blank.
                XlsReport.Cell("**住所").Value = "テスト住所１行目" & ControlChars.NewLine _
                                                & "テスト住所２行目"
            End If

            XlsReport.Page.End()

        Next

        XlsReport.Page.End()
        XlsReport.Report.End()

        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()
        XlsReport.Dispose()

    End Sub

    ''' <summary>テスト印刷を行う</summary>
    ''' <param name="sender">テスト印刷ボタン・クリックイベント</param>
    ''' <param name="e">イベントハンドル</param>
    ''' <remarks></remarks>
    Private Sub ButtonPrintTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrintTest.Click

        ' Offsets and payer data are reloaded as in a normal print, so the test page reflects the
        ' current settings.
        Call GetPrintMargin()

        If RadioButtonFuyoKoujo.Checked = True Then

            Me.Cursor = Cursors.WaitCursor

            Try

                Call GetJigyousyo()

                ' Always one page; TextBoxPages is not read on this path.
                Call PrintOutTestFuyoKojo(1)

            Finally
                Me.Cursor = Cursors.Default
            End Try

        ElseIf RadioButtonHokenKoujo.Checked = True Then

            Me.Cursor = Cursors.WaitCursor

            Try

                Call GetJigyousyo()

                Call PrintOutTestHokenKojo(1)

            Finally
                Me.Cursor = Cursors.Default
            End Try

        Else
            MessageBox.Show(Me, "申告書の種類を選択してください。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    ''' <summary>印刷位置補正ボタンをクリックする</summary>
    ''' <param name="sender">印刷位置補正ボタン・クリックイベント</param>
    ''' <param name="e">イベントハンドル</param>
    ''' <remarks></remarks>
    Private Sub ButtonPrintMargin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrintMargin.Click

        ' The margin dialog is modal and owned by this form.
        Dim FormPrintMargin As New FormPrint_Margin
        Dim dlgResult As DialogResult

        FormPrintMargin.Owner = Me

        dlgResult = FormPrintMargin.ShowDialog(Me)

        ' Only an OK result rereads the ini offsets; Cancel leaves PrintMargin as it was.
        If dlgResult = Windows.Forms.DialogResult.OK Then
            Call GetPrintMargin()
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        FormPrintMargin.Dispose()

    End Sub

    ''' <summary>
    ''' Reads MARGIN_LEFT and MARGIN_TOP from the NENCHO ini section. Missing or non-numeric text
    ''' gives 0, and CInt rounds decimals to even, so "12.5" gives 12 and "13.5" gives 14.
    ''' </summary>
    Private Sub GetPrintMargin()

        Dim strData As String = ""

        strData = GetiniFile("NENCHO", "MARGIN_LEFT", "")
        PrintMargin.Left = If(IsNumeric(strData) = True, CInt(strData), 0)

        strData = GetiniFile("NENCHO", "MARGIN_TOP", "")
        PrintMargin.Top = If(IsNumeric(strData) = True, CInt(strData), 0)

    End Sub

    ''' <summary>
    ''' Fixes the window size controls, resets the payer-only option, and loads margins and the 所属
    ''' list before the form is shown.
    ''' </summary>
    Private Sub FormNen_Sinkoku_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.WindowState = FormWindowState.Normal
        Me.MinimizeBox = False
        Me.MaximizeBox = False

        Me.Cursor = Cursors.WaitCursor

        Try

            'チェックボックス「事業所のみ」の初期化
            Me.CheckBoxJigyousyoPrint.Checked = False
            ' CheckedChanged does not fire when Checked is already False, so the page field is
            ' disabled directly here.
            Me.TextBoxPages.Enabled = False

            'プリンタ印刷位置取得
            Call GetPrintMargin()

            'コンボボックスへの所属データのセット
            Call SetComboSyozoku()

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>コンボボックスに所属名をセットする</summary>
    ''' <remarks></remarks>
    Private Sub SetComboSyozoku()

        ' SetRedraw with 0 stops repainting while items are added; the Finally block restores it
        ' with 1 even if the query fails.
        SetRedraw(ComboBoxSyozoku.Handle, 0)

        Try

            Dim RS As ADODB.Recordset
            Dim strSQL As New System.Text.StringBuilder
            Dim Combo As ModuleComboListBox.ComboItem

            ComboBoxSyozoku.Items.Clear()

            'すべての所属
            Combo = New ModuleComboListBox.ComboItem("すべての所属", -1, "")
            ' The first item carries -1, so choosing it makes CreateSinkokuSQL add no 所属 filter.
            ComboBoxSyozoku.Items.Add(Combo)

            With strSQL
                .AppendLine("SELECT")
                .AppendLine("  *")
                .AppendLine("FROM")
                .AppendLine("  LINK_所属マスター")
                .AppendLine("ORDER BY")
                .AppendLine("  所属ID")
            End With

            RS = New ADODB.Recordset
            RS.Open(strSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            Try
                Do Until RS.EOF = True
                    ' Item text is 所属名 and Data is 所属ID; a null 所属ID would make CInt throw and
                    ' stop the fill.
                    Combo = New ModuleComboListBox.ComboItem(RS.Fields("所属名").Value.ToString, CInt(RS.Fields("所属ID").Value), "")
                    ComboBoxSyozoku.Items.Add(Combo)
                    RS.MoveNext()
                Loop
            Finally
                RS.Close()
            End Try

        Finally
            SetRedraw(ComboBoxSyozoku.Handle, 1)
            ComboBoxSyozoku.Refresh()
        End Try

        If ComboBoxSyozoku.Items.Count > 0 Then
            ' WinForms accepts MaxDropDownItems only from 1 to 100, so the count is capped at 100.
            ComboBoxSyozoku.MaxDropDownItems = Math.Min(ComboBoxSyozoku.Items.Count, 100)
            ' Index 0 is the "all" item, so by default ButtonPrint_Click has a selection to read.
            ComboBoxSyozoku.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Checking the box switches both print paths to payer-only copies and enables the page-count
    ''' field.
    ''' </summary>
    Private Sub CheckBoxJigyousyoPrint_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxJigyousyoPrint.CheckedChanged

        If CheckBoxJigyousyoPrint.Checked = True Then
            TextBoxPages.Enabled = True
            TextBoxPages.Focus()
        Else
            TextBoxPages.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Only typed keys are filtered; the text is still checked with IsNumeric before it is used.
    ''' </summary>
    Private Sub TextBoxPages_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxPages.KeyPress

        '数値以外を入力できないようにする！
        If ClassShare.IsKeyNumeric(e.KeyChar) = False Then e.Handled = True

    End Sub

    Private Sub TextBoxPages_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPages.Enter
        ' Paired with SetLostColor on Leave to mark the field that has focus.
        SetFocusColor(sender)
    End Sub

    Private Sub TextBoxPages_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPages.Leave
        SetLostColor(sender)
    End Sub

End Class
