Imports System.Reflection

''' <summary>
''' 勤怠入力①, ② and ①② and 任意勤怠 on the sample data, each as an MDI child of a plain container.
''' </summary>
Public Class KintaiFormTests

    ''' <summary>
    ''' Shows f inside a 1024x768 MDI container and runs DoEvents, so the child's load work has
    ''' filled its grid before a test reads it. The caller disposes the container along with f. What
    ''' the grids were given is found in the database once each Using block ends.
    ''' </summary>
    Private Shared Function ShowChild(ByVal f As Form) As Form
        Dim main As New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1024, 768)}
        main.Show()
        f.MdiParent = main
        f.Show()
        Application.DoEvents()
        Return main
    End Function

    ''' <summary>
    ''' Passes the processing month as yyyymm, e.g. year 2024 and month 7 give 202407. The same
    ''' conversion, applied once more to this result, gives the month the copy test reads as the one
    ''' before.
    ''' </summary>
    Private Shared Function KintaiMonth() As Integer
        Return ModuleDateTime.GetKintaiSyoriMonth(ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth)
    End Function

    ' ① and ② typed for two staff members are saved for the attendance month (出勤日数 also in its own
    ' field), with one history row per kind; a 有給休暇 off its 0.25 step is refused; ①② shows both
    ' again, without the column hidden through ①'s item choice.
    <Fact>
    Public Sub AttendanceIsSavedForTheMonthAndShownAgain()
        TestData.OpenSample()
        ' One ② item makes the ② grid and ①② show a 変動勤怠1 column.
        ClassDatabase.DB.Execute("INSERT INTO M_勤怠項目② (項目No, 項目名, 短縮名, 順番) VALUES (1, '夜勤回数', '夜勤', 1)")
        Dim ids(1) As Integer
        Using f As New FormKyuyo_Kintai_1, main As Form = ShowChild(f)
            Dim g As DataGridView = f.gridKintai
            ' The month shows in full-width digits, e.g. 7 as ７.
            Assert.Equal("≪勤怠処理" & StrConv((KintaiMonth() Mod 100).ToString, VbStrConv.Wide) & "月≫", f.LabelKintaiMonth.Text)
            ' The staff IDs in column 0 are kept so the ①② grid and the database queries can be
            ' matched to the same people.
            ids(0) = CInt(g.Rows(0).Cells(0).Value)
            ids(1) = CInt(g.Rows(1).Cells(0).Value)
            g.Rows(0).Cells("固定勤怠2").Value = "1.5"
            g.Rows(1).Cells("固定勤怠2").Value = "0.75"
            g.Rows(1).Cells("固定勤怠16").Value = "20"
            ' 1.3 is not a multiple of 0.25, so the message appears and the cell keeps 1.5.
            Assert.Equal({"有給休暇は0.25単位で入力してください。"}, FileFormTests.Answering(DialogResult.OK, Sub() g.Rows(0).Cells("固定勤怠2").Value = "1.3"))
            Assert.Equal(1.5, g.Rows(0).Cells("固定勤怠2").Value)
            ' The last row holds the totals: 1.5 + 0.75 = 2.25.
            Assert.Equal(2.25, g.Rows(g.Rows.Count - 1).Cells("固定勤怠2").Value)
            ' Unchecking item 0 in the item dialog hides 固定勤怠1, which the ①② screen also honours
            ' below, while ②'s column stays visible.
            MenuDialogTests.WhenOpen(Of FormKyuyo_Kintai_1_ItemSet)(Sub(d)
                                                                     d.CheckedListBoxItem.SetItemChecked(0, False)
                                                                     d.Button1.PerformClick()
                                                                 End Sub, Sub() f.ButtonItemSet.PerformClick())
        End Using
        Using f As New FormKyuyo_Kintai_2, main As Form = ShowChild(f)
            f.gridKintai.Rows(1).Cells("変動勤怠1").Value = "3"
        End Using
        Using f As New FormKyuyo_Kintai_12, main As Form = ShowChild(f)
            Dim row As DataGridViewRow = f.gridKintai.Rows(1)
            Assert.Equal(ids(1), CInt(row.Cells(0).Value))
            Assert.Equal({0.75, 20.0, 3.0}, {row.Cells("固定勤怠2").Value, row.Cells("固定勤怠16").Value, row.Cells("変動勤怠1").Value})
            Assert.False(f.gridKintai.Columns("固定勤怠1").Visible)
            Assert.True(f.gridKintai.Columns("変動勤怠1").Visible)
            ' A non-number typed over a number and entered is refused with the screen's message.
            f.gridKintai.CurrentCell = row.Cells("固定勤怠2")
            ' Enter is sent through DataGridView's non-public key routine, the same path a real
            ' key takes to commit the edit. The refused text leaves the old 0.75 and ends editing.
            f.gridKintai.EditingControl.Text = "abc"
            Dim enter As New KeyEventArgs(Keys.Enter)
            Assert.Equal({"数値を入力してください。"}, FileFormTests.Answering(DialogResult.OK, Sub() GetType(DataGridView).GetMethod("ProcessDataGridViewKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.gridKintai, {enter})))
            Assert.Equal(0.75, row.Cells("固定勤怠2").Value)
            Assert.False(row.Cells("固定勤怠2").IsInEditMode)
        End Using
        Dim where As String = " WHERE 処理年月 = " & KintaiMonth() & " AND 職員ID = "
        Assert.Equal(1.5, CDbl(TestData.Scalar("SELECT 固定勤怠2 FROM R_勤怠①" & where & ids(0))))
        Assert.Equal(20.0, CDbl(TestData.Scalar("SELECT 出勤日数 FROM R_勤怠①" & where & ids(1))))
        Assert.Equal(3.0, CDbl(TestData.Scalar("SELECT 変動勤怠1 FROM R_勤怠②" & where & ids(1))))
        ' R_勤怠 keeps one row per kind for the month: 1 for ① and 2 for ②. Opening ①② adds none.
        Assert.Equal("1," & KintaiMonth() & ",1;2," & KintaiMonth() & ",2", _
                     CStr(TestData.Scalar("SELECT GROUP_CONCAT(ID || ',' || 処理年月 || ',' || 勤怠種別, ';') FROM R_勤怠")))
    End Sub

    ' 任意勤怠 送迎 (回数, 単価, 金額 = [回数]*[単価]) for two staff chosen through 職員選択: the formula
    ' column follows what is typed, the rows are saved for the attendance month, and the sheet prints
    ' and exports them with their totals.
    <Fact>
    Public Sub OptionalItemWithAFormulaIsSavedPrintedAndExported()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO M_勤怠項目③ (項目No, 項目名, 短縮名, 列数) VALUES (1, '送迎', '送迎', 3)")
        ClassDatabase.DB.Execute("INSERT INTO M_勤怠項目③_SUB (項目No, 列No, 列名, 計算式, 金額形式) VALUES (1, 1, '回数', NULL, 0), (1, 2, '単価', NULL, 1), (1, 3, '金額', '[回数]*[単価]', 1)")
        ' Picks item 1 as the 任意勤怠 that FormKyuyo_Kintai_3 opens with.
        ClassApplication.SelectNiniKintai = New ClassApplication.stNiniKintai(1, "送迎", "送迎")
        Dim page As AdvanceSoftware.VBReport7.Xls.XlsDocumentPage = Nothing
        Dim csv As String = Path.GetTempFileName()
        Using f As New FormKyuyo_Kintai_3(ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth), main As Form = ShowChild(f)
            ' Selects staff 101 and 102, adds them for the month, and answers Yes to the
            ' confirmation.
            MenuDialogTests.WhenOpen(Of FormKyuyo_Kintai_Syokuin)(Sub(d)
                                                                   For Each r As DataGridViewRow In d.gridSource.Rows
                                                                       r.Selected = {"101", "102"}.Contains(CStr(r.Cells(0).Value))
                                                                   Next
                                                                   d.ButtonMonthAdd.PerformClick()
                                                                   FileFormTests.Answering(DialogResult.Yes, Sub() d.ButtonOk.PerformClick())
                                                               End Sub, Sub() f.ButtonSyokuin.PerformClick())
            Dim g As DataGridView = f.gridKintai
            Assert.Equal({101, 102}, g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells(0).Value)).ToArray())
            ' Columns 4 to 6 are 回数, 単価 and 金額. The formula column cannot be typed into.
            Assert.True(g.Columns(6).ReadOnly)
            g.Rows(0).Cells(4).Value = "3"
            g.Rows(0).Cells(5).Value = "500"
            g.Rows(1).Cells(4).Value = "2"
            g.Rows(1).Cells(5).Value = "500"
            ' 3 × 500 = 1500, worked out as soon as the cells are set.
            Assert.Equal(1500.0, g.Rows(0).Cells(6).Value)
            MenuDialogTests.WhenOpen(Of PPLib.frmPreview)(Sub(v)
                                                              page = v.ViewerControl1.Document.Pages(0)
                                                              v.Close()
                                                          End Sub, Sub() f.ButtonPrint.PerformClick())
            ' CsvOut is called by reflection with the file name, so no save dialog is shown.
            Assert.Equal({"ＣＳＶデータを作成しました。"}, FileFormTests.Answering(DialogResult.OK, Sub() GetType(FormKyuyo_Kintai_3).GetMethod("CsvOut", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, New Object() {csv})))
        End Using
        ' Staff 102's 2 × 500 = 1000 is saved in the third column.
        Assert.Equal(1000.0, CDbl(TestData.Scalar("SELECT 任意勤怠3 FROM R_勤怠③ WHERE 職員ID = 102 AND 任意勤怠ID = 1 AND 処理年月 = " & KintaiMonth())))
        Assert.Equal("任意勤怠", page.SheetName)
        Assert.Equal("山田 太郎", page.Find("**氏名", 0, 0).Value)
        Assert.Equal(1500D, page.Find("**列3", 0, 0).Value)
        ' Row 2 is the total, 1500 + 1000.
        Assert.Equal(2500D, page.Find("**列3", 0, 2).Value)
        Dim lines As String() = File.ReadAllLines(csv, Text.Encoding.GetEncoding("shift-jis"))
        File.Delete(csv)
        ' Columns with 金額形式 1 get thousands separators and so are quoted. 回数 does not. The totals
        ' row sums each column: 5, 1,000 and 2,500.
        Assert.Equal({"所属名,配属名,氏名,回数,単価,金額", "本部,事務,山田 太郎,3,500,""1,500""", "第一事業所,介護,佐藤 花子,2,500,""1,000""", ",,合計,5,""1,000"",""2,500"""}, lines.Skip(1).ToArray())
    End Sub

    ' 任意入力's dialog offers the month before an empty attendance month and copies it into the
    ' attendance month, where 任意勤怠入力 finds it.
    <Fact>
    Public Sub PreviousMonthIsCopiedIntoTheAttendanceMonth()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO M_勤怠項目③ (項目No, 項目名, 短縮名, 列数) VALUES (1, '送迎', '送迎', 1)")
        ClassDatabase.DB.Execute("INSERT INTO M_勤怠項目③_SUB (項目No, 列No, 列名, 計算式, 金額形式) VALUES (1, 1, '回数', NULL, 0)")
        Dim before As Integer = ModuleDateTime.GetKintaiSyoriMonth(KintaiMonth())
        ' Gives the month before the attendance month a row, while the attendance month itself has
        ' none.
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠③ (職員ID, 氏名, 処理年月, 任意勤怠ID, 任意勤怠1) VALUES (101, '山田 太郎', " & before & ", 1, 4)")
        Dim s As New FormKyuyo_Kintai_Select
        Dim texts As List(Of String) = Nothing
        ' The dialog asks whether to copy and is answered Yes. The dialog still closes with OK.
        Assert.Equal(DialogResult.OK, MenuDialogTests.ShowModal(s, Sub() texts = FileFormTests.Answering(DialogResult.Yes, Sub() s.ButtonOk.PerformClick())))
        Assert.Equal({"前月分（" & (before \ 100) & "年" & (before Mod 100) & "月分）をコピーしますか？"}, texts)
        ClassApplication.SelectNiniKintai = s.SelectKintaiNo
        ' The form opens on the month the dialog chose and finds the copied 4 in 回数.
        Using f As New FormKyuyo_Kintai_3(s.SyoriMonth), main As Form = ShowChild(f)
            Assert.Equal(4.0, f.gridKintai.Rows(0).Cells(4).Value)
        End Using
    End Sub

End Class
