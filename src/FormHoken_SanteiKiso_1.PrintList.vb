' Prints 算定基礎 data in one of two layouts chosen in a selection dialog. CreateSanteiSQL builds the
' query for the chosen layout, and the matching print routine reads it through a forward-only,
' read-only recordset on ClassDatabase.DB. PrintSanteiListType fills an Excel template through
' XlsReport record by record, starting a new page every 17 records, and shows the result in a
' modal preview form. The recordset, the wait cursor and the dialog are released in Finally
' blocks, so an exception while printing still leaves the form usable. SetComboKinmuSyubetu
' separately refills the work-type combo box from KinmuSyubetuArray, with an all-types entry
' first.
Partial Public Class FormHoken_SanteiKiso_1
    Inherits System.Windows.Forms.Form

    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click

        Dim f As FormHoken_SanteiKiso_PrintSelect = New FormHoken_SanteiKiso_PrintSelect
        f.Text = "算定基礎の印刷"
        f.RadioButtonSanteiKiso.Text = "算定基礎届形式で印刷"

        ' The dialog is disposed in the outer Finally whatever it returns; on Cancel nothing is
        ' queried.
        Dim r As DialogResult = f.ShowDialog(Me)
        Try
            If r = Windows.Forms.DialogResult.OK Then
                Load_Nenkin_Hoken_Jigyousyo()

                Dim RS As ADODB.Recordset
                Dim sbSQL As System.Text.StringBuilder

                If f.RadioButtonSanteiKiso.Checked Then         '算定基礎形式
                    'SQL文
                    Cursor = Cursors.WaitCursor
                    Try
                        sbSQL = New System.Text.StringBuilder
                        ' The Boolean passed to CreateSanteiSQL is the only difference between the
                        ' two queries; the list layout passes True.
                        CreateSanteiSQL(sbSQL, False)
                        RS = New ADODB.Recordset
                        ' A forward-only cursor means the print routines must read each row once,
                        ' in order, with MoveNext.
                        RS.Open(sbSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If RS.EOF = False Then
                                PrintSanteiKisoType(RS)
                            Else
                                ' SanteiMonth is read as yyyymm. The month part is at most 12, so
                                ' SanteiMonth / 100 has a fraction under 0.5 and CInt rounds it
                                ' down to the year, while Mod 100 gives the month.
                                MessageBox.Show(Me, CInt(SanteiMonth / 100) & "年" & SanteiMonth Mod 100 & "月の算定データはありませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Finally
                            ' Closing in Finally releases the recordset even when printing throws.
                            RS.Close()
                        End Try
                    Finally
                        Cursor = Cursors.Default
                    End Try

                ElseIf f.RadioButtonList.Checked Then         'リスト形式
                    'SQL文
                    Cursor = Cursors.WaitCursor
                    Try
                        sbSQL = New System.Text.StringBuilder
                        CreateSanteiSQL(sbSQL, True)
                        RS = New ADODB.Recordset
                        RS.Open(sbSQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If RS.EOF = False Then
                                PrintSanteiListType(RS)
                            Else
                                MessageBox.Show(Me, CInt(SanteiMonth / 100) & "年" & SanteiMonth Mod 100 & "月の算定データはありませんでした。", Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Finally
                            RS.Close()
                        End Try
                    Finally
                        Cursor = Cursors.Default
                    End Try
                End If
            End If
        Finally
            f.Dispose()
        End Try
        ' Focus returns to the grid on every path, including Cancel.
        gridSantei.Focus()
    End Sub

    Private Sub PrintSanteiListType(ByVal RS As ADODB.Recordset)
        ' Each call replaces the form's XlsReport and _viewerControl with new instances; the
        ' preview is disposed at the end.
        XlsReport = New AdvanceSoftware.VBReport7.Xls.XlsReport
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"

        _viewerControl = New PPLib.frmPreview
        _viewerControl.WindowState = FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        _viewerControl.DocumentTitle = "算定基礎一覧表"

        Dim KetteiYM, TekiyouYM As ModuleDateTime.stReturnWareki


        ' Start and File must come before the first page, which SanteiKisoList_NextPage opens when
        ' RowNO is 0.
        XlsReport.Report.Start()

        XlsReport.Report.File()
        Dim PageNo As Integer = 0
        Dim RowNO As Integer = 0

        Dim CashAmount As Integer
        Dim NatureAmount As Integer
        Dim TotalAmount As Integer
        Dim d3ave As Integer
        Dim adjmentAmount As Integer
        Dim koukianAdjAmount As Integer
        Dim partKBN As Integer
        Dim TekiyouYMstr As String
        Dim TekiyouYMint As Integer

        Dim Month As Integer

        PageNo = 1
        While RS.EOF = False
            ' A page is opened whenever the row offset is 0, which includes the first record.
            If RowNO = 0 Then
                '改定後　最初の月
                SanteiKisoList_NextPage(PageNo)
            End If
            ' RowNO offsets each "**" cell from its template anchor. The 改定 flag prints ○ for any
            ' nonzero value.
            XlsReport.Cell("**改定", 0, RowNO).Value = If(CInt(RS("改定").Value) = 0, "", "○")
            XlsReport.Cell("**職員番号", 0, RowNO).Value = (RS("職員ID").Value).ToString
            XlsReport.Cell("**整理番号", 0, RowNO).Value = (RS("被保険者整理番号").Value).ToString
            XlsReport.Cell("**氏名", 0, RowNO).Value = (RS("職員氏名").Value).ToString
            If IsDate(RS("生年月日").Value) Then
                Dim d As DateTime = CDate(RS("生年月日").Value)
                ' The birth date is passed as a yyyymmdd integer. Each part of the wareki yymmdd
                ' is taken by floating division and CInt. The remaining digits (mmdd ≤ 1231, dd ≤
                ' 31) leave fractions under 0.5, so rounding matches truncation.
                Dim r As ModuleDateTime.stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(d.Year * 10000 + d.Month * 100 + d.Day)
                XlsReport.Cell("**生年月日", 0, RowNO).Value = r.Kigou & _
                                                     CInt(r.yymmdd / 10000).ToString.PadLeft(2, "0"c) & "." & _
                                                     CInt((r.yymmdd / 100) Mod 100).ToString.PadLeft(2, "0"c) & "." & _
                                                     CInt(r.yymmdd Mod 100).ToString.PadLeft(2, "0"c)
            Else
                XlsReport.Cell("**生年月日", 0, RowNO).Value = ""
            End If

            If RowNO = 0 Then
                ' Month headings are written only for the first record on a page, using that
                ' record's 算定処理年月. The next two headings add 1 each.
                Month = CInt(RS("算定処理年月").Value) Mod 100
                XlsReport.Cell("**月1").Value = StrConv(Month.ToString, VbStrConv.Wide) & "月"
            End If
            XlsReport.Cell("**日数1", 0, RowNO).Value = (RS("変更届月_1").Value).ToString
            ' A missing amount prints as 0; {0:#,0} adds thousands separators and no decimals.
            CashAmount = If(IsDBNull(RS("変更届額_1").Value), 0, CInt(RS("変更届額_1").Value))
            XlsReport.Cell("**現金1", 0, RowNO).Value = String.Format("{0:#,0}", CashAmount)
            NatureAmount = If(IsDBNull(RS("変更届現物_1").Value), 0, CInt(RS("変更届現物_1").Value))
            XlsReport.Cell("**現物1", 0, RowNO).Value = String.Format("{0:#,0}", NatureAmount)

            If RowNO = 0 Then
                Month += 1
                XlsReport.Cell("**月2").Value = StrConv(Month.ToString, VbStrConv.Wide) & "月"
            End If
            XlsReport.Cell("**日数2", 0, RowNO).Value = (RS("変更届月_2").Value).ToString
            CashAmount = If(IsDBNull(RS("変更届額_2").Value), 0, CInt(RS("変更届額_2").Value))
            XlsReport.Cell("**現金2", 0, RowNO).Value = String.Format("{0:#,0}", CashAmount)
            NatureAmount = If(IsDBNull(RS("変更届現物_2").Value), 0, CInt(RS("変更届現物_2").Value))
            XlsReport.Cell("**現物2", 0, RowNO).Value = String.Format("{0:#,0}", NatureAmount)

            If RowNO = 0 Then
                Month += 1
                XlsReport.Cell("**月3").Value = StrConv(Month.ToString, VbStrConv.Wide) & "月"
            End If
            XlsReport.Cell("**日数3", 0, RowNO).Value = (RS("変更届月_3").Value).ToString
            CashAmount = If(IsDBNull(RS("変更届額_3").Value), 0, CInt(RS("変更届額_3").Value))
            XlsReport.Cell("**現金3", 0, RowNO).Value = String.Format("{0:#,0}", CashAmount)
            NatureAmount = If(IsDBNull(RS("変更届現物_3").Value), 0, CInt(RS("変更届現物_3").Value))
            XlsReport.Cell("**現物3", 0, RowNO).Value = String.Format("{0:#,0}", NatureAmount)
            TotalAmount = If(IsDBNull(RS("総計").Value), 0, CInt(RS("総計").Value))
            XlsReport.Cell("**総計", 0, RowNO).Value = String.Format("{0:#,0}", TotalAmount)

            d3ave = If(IsDBNull(RS("３月平均").Value), 0, CInt(RS("３月平均").Value))
            XlsReport.Cell("**３月平均", 0, RowNO).Value = String.Format("{0:#,0}", d3ave)

            adjmentAmount = If(IsDBNull(RS("修正平均").Value), 0, CInt(RS("修正平均").Value))
            XlsReport.Cell("**修正平均", 0, RowNO).Value = String.Format("{0:#,0}", adjmentAmount)
            koukianAdjAmount = If(IsDBNull(RS("遡及支払額").Value), 0, CInt(RS("遡及支払額").Value))
            XlsReport.Cell("**遡及支払額", 0, RowNO).Value = String.Format("{0:#,0}", koukianAdjAmount)

            ' Standard monthly amounts are shown in thousands. Non-numeric values become 0, and
            ' CInt on the quotient rounds half to even: 280000 gives 280 and 2500 gives 2.
            XlsReport.Cell("**従前健保標準月額", 0, RowNO).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS("従前報酬月額（健保）").Value), RS("従前報酬月額（健保）").Value, 0)) / 1000)) & " 千円"
            XlsReport.Cell("**従前厚年標準月額", 0, RowNO).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS("従前報酬月額（厚年）").Value), RS("従前報酬月額（厚年）").Value, 0)) / 1000)) & " 千円"
            XlsReport.Cell("**従前健保等級", 0, RowNO).Value = (RS("従前等級（健保）").Value).ToString
            XlsReport.Cell("**従前厚年等級", 0, RowNO).Value = (RS("従前等級（厚年）").Value).ToString

            ' The yyyymm value becomes yyyymmdd for the 1st of the month (a null becomes 0, then
            ' 1). The slash-separated string is checked with IsDate so that an invalid year or
            ' month prints a blank instead of being converted.
            TekiyouYMint = (If(IsDBNull(RS("従前改定年月").Value), 0, CInt(RS("従前改定年月").Value)) * 100) + 1
            TekiyouYMstr = CInt(TekiyouYMint / 10000).ToString & "/" & CInt((TekiyouYMint / 100) Mod 100).ToString & "/" & (TekiyouYMint Mod 100).ToString

            If IsDate(TekiyouYMstr) Then
                KetteiYM = ModuleDateTime.SeirekiToWarekiStructure(TekiyouYMint)
                ' Only the era symbol, yy and mm are printed; the forced day 1 is dropped.
                XlsReport.Cell("**従前改定年月", 0, RowNO).Value = KetteiYM.Kigou & _
                                                      CInt(KetteiYM.yymmdd / 10000).ToString.PadLeft(2, "0"c) & "." & _
                                                      CInt((KetteiYM.yymmdd / 100) Mod 100).ToString.PadLeft(2, "0"c)

            Else
                XlsReport.Cell("**従前改定年月", 0, RowNO).Value = ""
            End If

            XlsReport.Cell("**決定健保標準月額", 0, RowNO).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS("決定報酬月額（健保）").Value), RS("決定報酬月額（健保）").Value, 0)) / 1000)) & " 千円"
            XlsReport.Cell("**決定厚年標準月額", 0, RowNO).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS("決定報酬月額（厚年）").Value), RS("決定報酬月額（厚年）").Value, 0)) / 1000)) & " 千円"
            XlsReport.Cell("**決定健保等級", 0, RowNO).Value = (RS("決定等級（健保）").Value).ToString
            XlsReport.Cell("**決定厚年等級", 0, RowNO).Value = (RS("決定等級（厚年）").Value).ToString

            ' This is the same conversion as for the prior revision month, applied to 適用年月.
            TekiyouYMint = (If(IsDBNull(RS("適用年月").Value), 0, CInt(RS("適用年月").Value)) * 100) + 1
            TekiyouYMstr = CInt(TekiyouYMint / 10000).ToString & "/" & CInt((TekiyouYMint / 100) Mod 100).ToString & "/" & (TekiyouYMint Mod 100).ToString

            If IsDate(TekiyouYMstr) Then
                TekiyouYM = ModuleDateTime.SeirekiToWarekiStructure(TekiyouYMint)
                XlsReport.Cell("**適用年月", 0, RowNO).Value = TekiyouYM.Kigou & _
                                                      CInt(TekiyouYM.yymmdd / 10000).ToString.PadLeft(2, "0"c) & "." & _
                                                      CInt((TekiyouYM.yymmdd / 100) Mod 100).ToString.PadLeft(2, "0"c)

            Else
                XlsReport.Cell("**適用年月", 0, RowNO).Value = ""
            End If
            XlsReport.Cell("**備考", 0, RowNO).Value = (RS("備考").Value).ToString

            partKBN = If(IsNumeric(RS("パート区分").Value), CInt(RS("パート区分").Value), 0)
            ' For zero or non-numeric パート区分 the cell is never written, so it keeps whatever the
            ' template holds.
            If partKBN > 0 Then
                XlsReport.Cell("**パート区分", 0, RowNO).Value = "パート"
            End If

            ' Each employee takes two template rows, so the offset steps by 2. When it reaches 34,
            ' the page holds 17 employees and is closed.
            RowNO += 2

            If RowNO >= 34 Then
                XlsReport.Page.End()
                RowNO = 0
                PageNo += 1
            End If

            RS.MoveNext()

        End While
        ' The last page is still open only if records were written after the final wrap. When the
        ' record count is a multiple of 17, the loop has already ended that page.
        If RowNO > 0 Then
            XlsReport.Page.End()
        End If

        XlsReport.Report.End()

        ' The page count and document go to the preview, which is shown modally and then disposed.
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document

        _viewerControl.ShowDialog(Me)
        _viewerControl.Dispose()

    End Sub

    Private Sub SetComboKinmuSyubetu()
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' SetRedraw suspends painting while the items are rebuilt. The Finally block restores it
        ' even if filling fails.
        SetRedraw(ComboBoxKinmuSyubetu.Handle, 0)
        Try
            ComboBoxKinmuSyubetu.Items.Clear()
            ' The first entry, with ID -1, stands for all types and is selected by default.
            ComboBoxKinmuSyubetu.Items.Add(New ComboItem("すべての種別", -1, ""))
            For Each sSyubetu As stSyubetu In KinmuSyubetuArray
                ComboBoxKinmuSyubetu.Items.Add(New ComboItem(sSyubetu.Name, sSyubetu.ID, ""))
            Next
            ComboBoxKinmuSyubetu.SelectedIndex = 0
            ' Items.Count is at least 1 here, and capping it at 100 keeps the value inside the
            ' range ComboBox.MaxDropDownItems accepts.
            ComboBoxKinmuSyubetu.MaxDropDownItems = Math.Min(ComboBoxKinmuSyubetu.Items.Count, 100)
        Finally
            SetRedraw(ComboBoxKinmuSyubetu.Handle, 1)
            ComboBoxKinmuSyubetu.Refresh()
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

End Class
