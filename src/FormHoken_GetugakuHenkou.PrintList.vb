' Handles the monthly-change grid's cell behaviour and the monthly-change printing. It has a
' row-total helper, grid events that keep the caret off read-only columns, and a print button. The
' print button asks for a layout, runs the query built by CreateGetugakuHenkouSQL, and hands the
' forward-only recordset to one of two report writers. PrintSanteiListType fills the 社会保険.XLT
' template with two template rows per employee, starts a new page every 17 records, and then shows
' the finished document in a modal preview. The report routines assign XlsReport and
' _viewerControl, which are declared outside these methods, so each print replaces the previous
' report and viewer objects.
Option Strict On

Imports AldaZo.ModuleDateTime
Imports AldaZo.ModuleXlsReport
Imports AdvanceSoftware.VBReport7
Imports AdvanceSoftware.VBReport7.Xls
Imports AldaZo.ModuleComboListBox

Partial Public Class FormHoken_GetugakuHenkou
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the six amount columns 23, 24, 26, 27, 29 and 30 of the given row; columns 25 and 28
    ''' are not included. A blank or non-numeric cell counts as 0, so a row holding only 1000 in
    ''' column 23 and 2000 in column 30 returns 3000.
    ''' </summary>
    Private Function SoukeiCalc(ByVal dg As DataGridView, ByVal Row As Integer) As Integer
        Dim Soukei As Integer = 0
        'WMS1553:１日だけ対応 ADD START
        Soukei += If(IsNumeric(dg.Item(23, Row).Value), CInt(dg.Item(23, Row).Value), 0)
        Soukei += If(IsNumeric(dg.Item(24, Row).Value), CInt(dg.Item(24, Row).Value), 0)
        'WMS1553:１日だけ対応 E N D
        Soukei += If(IsNumeric(dg.Item(26, Row).Value), CInt(dg.Item(26, Row).Value), 0)
        Soukei += If(IsNumeric(dg.Item(27, Row).Value), CInt(dg.Item(27, Row).Value), 0)
        Soukei += If(IsNumeric(dg.Item(29, Row).Value), CInt(dg.Item(29, Row).Value), 0)
        Soukei += If(IsNumeric(dg.Item(30, Row).Value), CInt(dg.Item(30, Row).Value), 0)
        Return Soukei
    End Function


    Private Sub gridSantei_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles gridSantei.Scroll
        'スクロールしたときに、前の行の表示が残ってしまうので、
        'ここでRefreshしておく
        gridSantei.Refresh()
    End Sub

    ''' <summary>
    ''' When the caret lands on a visible read-only column other than column 0, moves it to the
    ''' nearest editable visible column. It searches leftwards first, down to and including column
    ''' 0, and only then rightwards. For example, from read-only column 5 with column 4 editable, it
    ''' jumps to column 4. Assigning CurrentCell raises SelectionChanged again, but the new cell is
    ''' editable, so the second call does nothing. Hidden read-only columns, and rows with no
    ''' editable visible column, are left as they are.
    ''' </summary>
    Private Sub gridSantei_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles gridSantei.SelectionChanged
        Dim dg As DataGridView = DirectCast(sender, DataGridView)

        If Not dg.CurrentCell Is Nothing AndAlso Not dg.CurrentCell.ColumnIndex = 0 Then
            If dg.Columns(dg.CurrentCell.ColumnIndex).ReadOnly AndAlso dg.Columns(dg.CurrentCell.ColumnIndex).Visible Then
                Dim col As Integer
                For col = dg.CurrentCell.ColumnIndex To 0 Step -1
                    If dg.Columns(col).ReadOnly = False AndAlso dg.Columns(col).Visible Then
                        dg.CurrentCell = dg.Rows(dg.CurrentCell.RowIndex).Cells(col)
                        Exit Sub
                    End If
                Next col
                ' Reached only when nothing editable exists at or left of the start; CurrentCell
                ' is unchanged, so the rightward search begins from the same column.
                For col = dg.CurrentCell.ColumnIndex To dg.ColumnCount - 1
                    If dg.Columns(col).ReadOnly = False AndAlso dg.Columns(col).Visible Then
                        dg.CurrentCell = dg.Rows(dg.CurrentCell.RowIndex).Cells(col)
                        Exit Sub
                    End If
                Next
            End If
        End If
    End Sub


    '-----------
    '月額変更
    '-----------
    Private Sub CheckBoxGetugakuHenkou_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CheckBox As CheckBox = DirectCast(sender, CheckBox)
        ' Rebuilds the grid only when checkComboBox returns True. It passes the three selected
        ' ComboItems and the checkbox state, with an empty string as the last argument.
        If checkComboBox() Then
            Dim Syozoku As ComboItem = DirectCast(ComboBoxSyozoku.Items(ComboBoxSyozoku.SelectedIndex), ComboItem)
            Dim ComboBoxHaizokuItem As ComboItem = DirectCast(ComboBoxHaizoku.Items(ComboBoxHaizoku.SelectedIndex), ComboItem)
            Dim KinmuSyubetu As ComboItem = DirectCast(ComboBoxKinmuSyubetu.Items(ComboBoxKinmuSyubetu.SelectedIndex), ComboItem)
            '月額変更
            SetGridGetugakuHenkou(Syozoku, ComboBoxHaizokuItem, KinmuSyubetu, CheckBox.Checked, "")
        End If
    End Sub

    '-----------
    '印刷
    '-----------
    Private Sub ButtonPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPrint.Click
        ' Reuses the 算定基礎 print-selection dialog, retitling it and its first radio button for this
        ' screen; the outer Finally disposes it whatever the user chose.
        Dim dlg As New FormHoken_SanteiKiso_PrintSelect
        dlg.Text = "月額変更の印刷"
        dlg.RadioButtonSanteiKiso.Text = "月額変更届形式で印刷"
        Dim ret As DialogResult = dlg.ShowDialog(Me)
        Try
            If ret = Windows.Forms.DialogResult.OK Then
                ' Runs only after OK, before either layout is printed.
                Call Load_Nenkin_Hoken_Jigyousyo()
                If dlg.RadioButtonSanteiKiso.Checked Then
                    Cursor = Cursors.WaitCursor
                    Try
                        Dim SQL As New System.Text.StringBuilder
                        ' The form-style layout always builds its SQL with False, whatever the
                        ' checkbox shows.
                        Call CreateGetugakuHenkouSQL(SQL, False)

                        Dim RS As New ADODB.Recordset
                        RS.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If RS.EOF = False Then
                                Call PrintGetugakuHenkouType(RS)
                            Else
                                ' SanteiMonth holds year*100+month, so 202409 shows 2024年9月. For
                                ' months 1 to 12 the fraction after dividing by 100 is at most
                                ' .12, so CInt rounds it down to the year.
                                MessageBox.Show(Me, CStr(CInt(SanteiMonth / 100)) & _
                                                "年" & CStr(SanteiMonth Mod 100) & "月の算定データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Finally
                            ' Closes the recordset even if printing throws; the enclosing Finally
                            ' then restores the cursor.
                            RS.Close()
                        End Try
                    Finally
                        Cursor = System.Windows.Forms.Cursors.Default
                    End Try

                ElseIf dlg.RadioButtonList.Checked Then
                    Cursor = Cursors.WaitCursor
                    Try
                        Dim SQL As New System.Text.StringBuilder
                        ' The flag is the inverse of the checkbox: checked passes False, unchecked
                        ' passes True.
                        Dim GetugakuHenkou As Boolean = If(CheckBoxGetugakuHenkou.Checked = True, False, True)
                        Call CreateGetugakuHenkouSQL(SQL, GetugakuHenkou)

                        Dim RS As New ADODB.Recordset
                        RS.Open(SQL.ToString, ClassDatabase.DB, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)
                        Try
                            If RS.EOF = False Then
                                Call PrintSanteiListType(RS)
                            Else
                                MessageBox.Show(Me, CStr(CInt(SanteiMonth / 100)) & _
                                                "年" & CStr(SanteiMonth Mod 100) & "月の算定データはありませんでした。", Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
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
            dlg.Dispose()
        End Try

    End Sub


    Private Sub PrintSanteiListType(ByVal RS As ADODB.Recordset)

        'XLS帳票価格
        '変数宣言
        XlsReport = New XlsReport
        ' The template is read from the P_XLT folder beside the executable.
        XlsReport.FileName = My.Application.Info.DirectoryPath & "\\P_XLT\社会保険.XLT"
        'プレビュー
        _viewerControl = New PPLib.frmPreview
        DirectCast(_viewerControl, Form).WindowState = System.Windows.Forms.FormWindowState.Maximized
        _viewerControl.ViewerControl1.Clear()
        '文書名
        _viewerControl.DocumentTitle = "月額変更一覧表"
        'レポートのスタート処理
        XlsReport.Report.Start()
        XlsReport.Report.File()

        ' i is the row offset within the template page. Each record uses two template rows, so i
        ' steps 0, 2, … 32, and a page holds 17 records before the reset below.
        Dim i As Integer = 0
        Dim page As Integer = 1
        ' Declared outside the loop so that, in one pass, the three i = 0 blocks can step the same
        ' date month by month for the page headers.
        Dim TmpDate As DateTime
        While Not RS.EOF
            If i = 0 Then
                ' Opens every page, the first included, before any of its cells are written.
                Call GetugakuHenkouList_NextPage(page)
            End If
            ' A 改定 value of zero leaves the cell blank; any other value prints a circle.
            XlsReport.Cell("**改定", 0, i).Value = If(CInt(RS.Fields("改定").Value) = 0, "", "○") '20181211 ADD

            'A列
            XlsReport.Cell("**職員番号", 0, i).Value = RS.Fields("職員ID").Value.ToString

            'B列
            XlsReport.Cell("**整理番号", 0, i).Value = RS.Fields("被保険者整理番号").Value.ToString
            'E列
            XlsReport.Cell("**氏名", 0, i).Value = RS.Fields("職員氏名").Value.ToString
            Dim Kingaku1 As Integer
            Dim Genbutu1 As Integer
            Dim Kingaku2 As Integer
            Dim Genbutu2 As Integer
            Dim Kingaku3 As Integer
            Dim Genbutu3 As Integer
            Dim Ruikei As Integer
            Dim Hei As Integer
            Dim Syuusei As Integer
            Dim Soukyu As Integer

            'I列
            If IsDate(RS.Fields("生年月日").Value) Then
                Dim Seinenbi As Date = CDate(RS.Fields("生年月日").Value)
                ' The birth date is packed as yyyymmdd and converted to an era symbol plus yymmdd.
                ' For an era yymmdd of 60315, the pieces print as 06.03.15 after the symbol.
                Dim SeinenStruct As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(Seinenbi.Year * 10000 + Seinenbi.Month * 100 + Seinenbi.Day)
                XlsReport.Cell("**生年月日", 0, i).Value = SeinenStruct.Kigou & _
                       CInt(SeinenStruct.yymmdd / 10000).ToString.PadLeft(2, "0"c) & _
                       "." & _
                      CInt(SeinenStruct.yymmdd / 100 Mod 100).ToString.PadLeft(2, "0"c) & _
                      "." & _
                      (SeinenStruct.yymmdd Mod 100).ToString.PadLeft(2, "0"c)
            Else
                XlsReport.Cell("**生年月日", 0, i).Value = ""
            End If
            'ここからは、先頭（0の時）のたびに実行
            If i = 0 Then
                Dim Ym As Integer = CInt(RS.Fields("算定処理年月").Value)
                ' The month headers come from the 算定処理年月 of the first record on each page. For
                ' 202409 the date is 2024/9/1; two months back is July, printed in full-width
                ' digits as ７月. The two later blocks each add one month, giving ８月 and ９月.
                TmpDate = DateTime.Parse(CInt(Ym / 100).ToString & "/" & (Ym Mod 100).ToString & "/1")
                TmpDate = TmpDate.AddMonths(-2)
                XlsReport.Cell("**月1").Value = StrConv(TmpDate.Month.ToString, VbStrConv.Wide, 0) & "月"
            End If

            '日数1
            XlsReport.Cell("**日数1", 0, i).Value = RS.Fields("変更届月_1").Value.ToString


            ' A missing amount prints as 0. {0:#,0} adds thousands separators, so 250000 prints as
            ' 250,000.
            Kingaku1 = If(IsDBNull(RS.Fields("変更届額_1").Value), 0, CInt(RS.Fields("変更届額_1").Value))
            XlsReport.Cell("**現金1", 0, i).Value = String.Format("{0:#,0}", Kingaku1)
            Genbutu1 = If(IsDBNull(RS.Fields("変更届現物_1").Value), 0, CInt(RS.Fields("変更届現物_1").Value))
            XlsReport.Cell("**現物1", 0, i).Value = String.Format("{0:#,0}", Genbutu1)

            'ここからは、先頭（0の時）のたびに実行
            If i = 0 Then
                '変更届月の算定処理月_1の翌月.
                TmpDate = TmpDate.AddMonths(1)
                XlsReport.Cell("**月2").Value = StrConv(TmpDate.Month.ToString, VbStrConv.Wide, 0) & "月"
            End If

            '日数2
            XlsReport.Cell("**日数2", 0, i).Value = RS.Fields("変更届月_2").Value.ToString
            Kingaku2 = If(IsDBNull(RS.Fields("変更届額_2").Value), 0, CInt(RS.Fields("変更届額_2").Value))
            XlsReport.Cell("**現金2", 0, i).Value = String.Format("{0:#,0}", Kingaku2)
            Genbutu2 = If(IsDBNull(RS.Fields("変更届現物_2").Value), 0, CInt(RS.Fields("変更届現物_2").Value))
            XlsReport.Cell("**現物2", 0, i).Value = String.Format("{0:#,0}", Genbutu2)


            'ここからは、先頭（0の時）のたびに実行
            If i = 0 Then
                '変更届月の算定処理月_2の翌月.
                TmpDate = TmpDate.AddMonths(1)
                XlsReport.Cell("**月3").Value = StrConv(TmpDate.Month.ToString, VbStrConv.Wide, 0) & "月"
            End If
            '日数3
            XlsReport.Cell("**日数3", 0, i).Value = RS.Fields("変更届月_3").Value.ToString
            Kingaku3 = If(IsDBNull(RS.Fields("変更届額_3").Value), 0, CInt(RS.Fields("変更届額_3").Value))
            XlsReport.Cell("**現金3", 0, i).Value = String.Format("{0:#,0}", Kingaku3)
            Genbutu3 = If(IsDBNull(RS.Fields("変更届現物_3").Value), 0, CInt(RS.Fields("変更届現物_3").Value))
            XlsReport.Cell("**現物3", 0, i).Value = String.Format("{0:#,0}", Genbutu3)

            ' Totals and averages are taken as the query returns them and are not recomputed here;
            ' nulls print as 0.
            Ruikei = If(IsDBNull(RS.Fields("総計").Value), 0, CInt(RS.Fields("総計").Value))
            XlsReport.Cell("**総計", 0, i).Value = String.Format("{0:#,0}", Ruikei)
            Hei = If(IsDBNull(RS.Fields("３月平均").Value), 0, CInt(RS.Fields("３月平均").Value))
            XlsReport.Cell("**３月平均", 0, i).Value = String.Format("{0:#,0}", Hei)
            Syuusei = If(IsDBNull(RS.Fields("修正平均").Value), 0, CInt(RS.Fields("修正平均").Value))
            XlsReport.Cell("**修正平均", 0, i).Value = String.Format("{0:#,0}", Syuusei)
            Soukyu = If(IsDBNull(RS.Fields("遡及支払額").Value), 0, CInt(RS.Fields("遡及支払額").Value))
            XlsReport.Cell("**遡及支払額", 0, i).Value = String.Format("{0:#,0}", Soukyu)

            '従前健保標準月額
            XlsReport.Cell("**従前健保標準月額", 0, i).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("従前報酬月額（健保）").Value), RS.Fields("従前報酬月額（健保）").Value, 0)) / 1000)) & " 千円"

            '従前厚年標準月額
            XlsReport.Cell("**従前厚年標準月額", 0, i).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("従前報酬月額（厚年）").Value), RS.Fields("従前報酬月額（厚年）").Value, 0)) / 1000)) & " 千円"

            '従前健保等級
            XlsReport.Cell("**従前健保等級", 0, i).Value = RS.Fields("従前等級（健保）").Value.ToString
            '従前厚年等級
            XlsReport.Cell("**従前厚年等級", 0, i).Value = RS.Fields("従前等級（厚年）").Value.ToString

            '従前改定年月
            Dim TmpYMD As Integer = If(IsDBNull(RS.Fields("従前改定年月").Value), 0, CInt(RS.Fields("従前改定年月").Value)) * 100 + 1
            ' A null 従前改定年月 makes TmpYMD 1. That yields 0/0/1, which fails IsDate and leaves the
            ' cell blank. A value of 202404 gives 20240401, read back as 2024/4/1, and only the
            ' era year and month are printed.
            Dim TmpDateDate As String = CInt(TmpYMD / 10000).ToString & _
                                           "/" & _
                                           CInt((TmpYMD / 100) Mod 100).ToString & _
                                           "/" & _
                                           CInt(TmpYMD Mod 100).ToString
            If IsDate(TmpDateDate) = True Then
                Dim SeinenStruct As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(TmpYMD)
                XlsReport.Cell("**従前改定年月", 0, i).Value = SeinenStruct.Kigou & _
                           CInt(SeinenStruct.yymmdd / 10000).ToString.PadLeft(2, "0"c) & _
                           "." & _
                           CInt((SeinenStruct.yymmdd / 100) Mod 100).ToString.PadLeft(2, "0"c)
            Else
                XlsReport.Cell("**従前改定年月", 0, i).Value = ""
            End If

            '決定健保標準月額
            XlsReport.Cell("**決定健保標準月額", 0, i).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("決定報酬月額（健保）").Value), RS.Fields("決定報酬月額（健保）").Value, 0)) / 1000)) & " 千円"

            '決定厚年標準月額
            XlsReport.Cell("**決定厚年標準月額", 0, i).Value = String.Format("{0:#,0}", CInt(CInt(If(IsNumeric(RS.Fields("決定報酬月額（厚年）").Value), RS.Fields("決定報酬月額（厚年）").Value, 0)) / 1000)) & " 千円"
            '決定健保等級
            XlsReport.Cell("**決定健保等級", 0, i).Value = RS.Fields("決定等級（健保）").Value.ToString
            '決定厚年等級
            XlsReport.Cell("**決定厚年等級", 0, i).Value = RS.Fields("決定等級（厚年）").Value.ToString
            '適用改定年月
            TmpYMD = If(IsDBNull(RS.Fields("適用年月").Value), 0, CInt(RS.Fields("適用年月").Value)) * 100 + 1
            ' Same year-month check and era conversion as for 従前改定年月, applied here to 適用年月.
            TmpDateDate = CInt(TmpYMD / 10000).ToString & _
                                           "/" & _
                                           CInt((TmpYMD / 100) Mod 100).ToString & _
                                           "/" & _
                                           CInt(TmpYMD Mod 100).ToString
            If IsDate(TmpDateDate) = True Then
                Dim SeinenStruct As stReturnWareki = ModuleDateTime.SeirekiToWarekiStructure(TmpYMD)
                XlsReport.Cell("**適用年月", 0, i).Value = SeinenStruct.Kigou & _
                           CInt(SeinenStruct.yymmdd / 10000).ToString.PadLeft(2, "0"c) & _
                           "." & _
                           CInt((SeinenStruct.yymmdd / 100) Mod 100).ToString.PadLeft(2, "0"c)
            Else
                XlsReport.Cell("**適用年月", 0, i).Value = ""
            End If

            '変更無理由
            XlsReport.Cell("**備考" & i.ToString).Value = RS.Fields("備考").Value.ToString

            ' Advances two template rows per record. At 34 the page is closed, and the next pass
            ' opens a new one through GetugakuHenkouList_NextPage.
            i += 2
            If i >= 34 Then
                XlsReport.Page.End()
                i = 0
                page += 1
            End If

            RS.MoveNext()

        End While
        '最終行でEndする
        If i > 0 Then
            ' Only a partly filled page still needs closing; when the record count ends exactly on
            ' a 17-record boundary, that page was already ended inside the loop.
            XlsReport.Page.End()
        End If
        'レポート処理終わり
        XlsReport.Report.End()
        'プレビューフォームの読み込み '帳票処理終わりに行う　順不同
        _viewerControl.TotalPage = XlsReport.Page.TotalCount
        _viewerControl.ViewerControl1.Document = XlsReport.Document
        DirectCast(_viewerControl, Form).ShowDialog(Me)


    End Sub


End Class
