Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' 有給管理 and the pay-improvement ledger and summary on the sample data (processing month 2024/07).
''' </summary>
Public Class OtherFormTests

    ''' <summary>
    ''' Same container as in the other test classes. It is returned so the caller's Using disposes
    ''' it.
    ''' </summary>
    Private Shared Function ShowChild(f As Form) As Form
        Dim main As New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1024, 768)}
        main.Show()
        f.MdiParent = main
        f.Show()
        Application.DoEvents()
        Return main
    End Function

    ' The document of the preview that run ends in.
    Friend Shared Function Preview(run As Action) As XlsDocument
        ' There is no null check here: if run shows no preview, the caller receives Nothing and
        ' fails when it reads the document.
        Dim doc As XlsDocument = Nothing
        ' The handler reads the document before closing the preview, while the preview still holds
        ' it.
        MenuDialogTests.WhenOpen(Of PPLib.frmPreview)(Sub(p)
                                                          doc = p.ViewerControl1.Document
                                                          p.Close()
                                                      End Sub, run)
        Return doc
    End Function

    ' 山田 (101) has 3.5 days carried over and 10 granted for 2024 (13.5); he takes 1 day in 2024/04
    ' and 1.5 in 2024/06, so 11 remain: in the list, in 有給管理表 and, month by month,
    ' in the ledger printed from 勤怠編集 (出勤日数 its 12th item), with his reasons.
    <Fact>
    Public Sub PaidLeaveRemainingDaysAreShownAndPrinted()
        TestData.OpenSample()
        ' 13.5 = 10 granted + 3.5 carried over.
        ClassDatabase.DB.Execute("INSERT INTO R_有給管理 (職員ID, 処理年度, 付与年月日, 付与日数, 繰越日数, 合計日数) VALUES (101, 2024, 20240401, 10, 3.5, 13.5)")
        ' 固定勤怠2 holds the leave days taken each month: 1 + 1.5 = 2.5 used, which leaves 13.5 − 2.5
        ' = 11.
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠2) VALUES (101, 202404, 1)")
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠2) VALUES (101, 202406, 1.5)")
        ClassDatabase.DB.Execute("INSERT INTO R_有給事由 (職員ID, 処理年度, 番号, 年月日, 有給コメント) VALUES (101, 2024, 1, 20240610, '通院')")
        Using f As New FormOther_YukyuKanri, main As Form = ShowChild(f)
            ' Single fails the test if 101 is missing from the list or appears twice.
            Dim row As DataGridViewRow = f.gridYukyu.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = 101)
            Assert.Equal({13.5, 2.5, 11.0}, {row.Cells("ColumnGoukei").Value, row.Cells("ColumnSyouka").Value, row.Cells("ColumnZan").Value})
            Dim doc As XlsDocument = Nothing
            ' The print-select dialog is answered with the list layout. The preview it leads to is
            ' caught by the inner Preview call.
            MenuDialogTests.WhenOpen(Of FormOther_YukyuKanriPrintSelect)(Sub(d)
                                                                              d.RadioButtonList.Checked = True
                                                                              d.ButtonOk.PerformClick()
                                                                          End Sub, Sub() doc = Preview(Sub() f.ButtonPrint.PerformClick()))
            ' The print has one page per department. 本部 holds two staff (101 and 105), hence the
            ' range of two lines below.
            Dim page As XlsDocumentPage = doc.Pages.Single(Function(p) CStr(p.Find("**所属名").Value) = "本部")
            Dim line As Integer = Enumerable.Range(0, 2).Single(Function(i) CStr(page.Find("**氏名", 0, i).Value) = "山田 太郎")
            Assert.Equal(11.0, page.Find("**残日数", 0, line).Value)

            ' Making a cell of 101's row current is how ButtonEdit knows whose record to open.
            f.gridYukyu.CurrentCell = row.Cells(1)
            ' The handlers are nested. While the editor is open, its ledger button raises the
            ' print dialog, which is answered, and then the preview, which is captured. Closing
            ' the editor afterwards lets ButtonEdit return.
            MenuDialogTests.WhenOpen(Of FormOther_YukyuKanriEdit)(Sub(ed)
                                                                       MenuDialogTests.WhenOpen(Of FormOther_YukyuEditPrint)(Sub(p) p.ButtonOk.PerformClick(),
                                                                                                                            Sub() doc = Preview(Sub() ed.ButtonDaichoPrint.PerformClick()))
                                                                       ed.ButtonClose.PerformClick()
                                                                   End Sub, Sub() f.ButtonEdit.PerformClick())
            page = doc.Pages.Single()
            Assert.Equal("有給管理台帳", page.SheetName)
            ' The months start in April: 12.5 after April's 1 day, still 12.5 in May, 11 after
            ' June's 1.5, and 11 in July.
            Assert.Equal({12.5, 12.5, 11.0, 11.0}, Enumerable.Range(0, 4).Select(Function(m) CDbl(page.Find("**有給残", 0, m).Value)).ToArray())
            ' Index 11 is March, the last month of the year, which still shows 11.
            Assert.Equal(11.0, page.Find("**有給残", 0, 11).Value)
            ' x = 1 is the second attendance item (固定勤怠2, the leave taken) and y = 2 is June.
            Assert.Equal(1.5, page.Find("**勤怠", 1, 2).Value)
            Assert.Equal("出勤日数", page.Find("**勤怠項目名", 11, 0).Value)
            Assert.Equal("通院", page.Find("**有給コメント").Value)
            ' 年月日の変換 for the staff member shown (山田) leaves the others' dates.
            ClassDatabase.DB.Execute("INSERT INTO R_有給事由 (職員ID, 処理年度, 番号, 年月日) VALUES (102, 2024, 1, 20240701)")
            f.gridYukyu.CurrentCell = f.gridYukyu.Rows.Cast(Of DataGridViewRow).Single(Function(r) CInt(r.Cells(0).Value) = 101).Cells(1)
            MenuDialogTests.WhenOpen(Of FormOther_YukyuKanriDateConvert)(Sub(d)
                                                                              ' The Yes answers the confirmation that the convert
                                                                              ' dialog's OK button raises.
                                                                              FileFormTests.Answering(DialogResult.Yes, Sub() d.ButtonOk.PerformClick())
                                                                              d.Close()
                                                                          End Sub, Sub() f.ButtonDateConvert.PerformClick())
            ' 101's date 20240610 becomes the comment text 6/10.
            Assert.Equal("6/10", TestData.Scalar("SELECT 年月日コメント FROM R_有給事由 WHERE 職員ID = 101"))
            Assert.Equal(20240701, CInt(TestData.Scalar("SELECT 年月日 FROM R_有給事由 WHERE 職員ID = 102")))
        End Using
    End Sub

    ' Saves to file in the save dialog that run opens (Mono's file dialog, through its own fields).
    Friend Shared Sub SaveAs(d As SaveFileDialog, file As String, run As Action)
        ' The timer polls for Mono's save dialog form, which is found by its type name.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               If Application.OpenForms.Cast(Of Form).Any(Function(f) f.GetType().Name = "DialogForm" AndAlso f.Visible) Then
                                   ' The timer stops on the first hit, so the file name is typed
                                   ' and saved only once.
                                   t.Stop()
                                   ' The fields are read by name through reflection. Where
                                   ' FileDialog has no field of that name, GetField returns
                                   ' Nothing and the GetValue call throws.
                                   Dim field = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
                                   CType(field("fileNameComboBox"), ComboBox).Text = file
                                   ' Pressing the dialog's own save button closes it as if the
                                   ' user had saved, which lets run carry on with the chosen path.
                                   CType(field("openSaveButton"), Button).PerformClick()
                               End If
                           End Sub
        ' The timer is started before run, since run blocks while the save dialog is open.
        t.Start()
        Try
            run()
        Finally
            t.Dispose()
        End Try
    End Sub

    ' Until its items are set nothing is read. 本俸 is then 支給1 (基本給) and 給与改善手当 支給2
    ' (処遇改善手当), paid January to July 2024: 本部 101 7 × 320,000 / 20,000, 105 7 × 120,000 / 0;
    ' 第一事業所 102 7 × 250,000 / 15,000, 103 7 × 280,000 / 18,000, 104 (from April) 4 × 210,000 /
    ' 10,000. With 第一事業所 excluded the ledger keeps 本部, and its CSV (one row each, totals by
    ' department) writes those lines.
    <Fact>
    Public Sub PayImprovementSummaryAndLedgerHoldTheYearsAmounts()
        TestData.OpenSample()
        ' Before the two items are linked in M_明細項目設定, opening the summary gives only this message
        ' and an empty grid.
        Assert.Equal({"給与改善の本俸・給与改善手当の項目が設定されていません。"}, FileFormTests.Answering(DialogResult.OK, Sub()
                                                                                      Using f As New FormOther_KyuyoKaizenSyukei
                                                                                          f.Show()
                                                                                          Assert.Equal(0, f.gridSyukei.Rows.Count)
                                                                                      End Using
                                                                                  End Sub).ToArray())
        ' Kind 1 links each pay-improvement item to a payroll detail ID: ID 1 is read as 支給1 and
        ' ID 2 as 支給2.
        ClassDatabase.DB.Execute("INSERT INTO M_明細項目設定 (明細項目種類, 項目ID, 項目名, 給与明細ID, 給与明細項目名) VALUES (1, 2001, '本俸', 1, '基本給')")
        ClassDatabase.DB.Execute("INSERT INTO M_明細項目設定 (明細項目種類, 項目ID, 項目名, 給与明細ID, 給与明細項目名) VALUES (1, 2010, '給与改善手当', 2, '処遇改善手当')")
        ' Each row's values are joined with commas. CStr(Nothing) gives an empty string, so an
        ' empty cell becomes an empty field.
        Dim cells = Function(g As DataGridView) g.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))).ToArray()
        Using f As New FormOther_KyuyoKaizenSyukei
            f.Show()
            ' 本部: 7 × 320,000 + 7 × 120,000 = 3,080,000, with an allowance of 7 × 20,000 =
            ' 140,000. 第一事業所: 1,750,000 + 1,960,000 + 840,000 = 4,550,000, with 105,000 + 126,000
            ' + 40,000 = 271,000.
            Assert.Equal({"本部,2,3080000,140000,3220000", "第一事業所,3,4550000,271000,4821000", "合計,5,7630000,411000,8041000"}, cells(f.gridSyukei))
            Dim page As XlsDocumentPage = Preview(Sub() f.ButtonPrint.PerformClick()).Pages.Single()
            Assert.Equal(411000, page.Find("**給与改善手当", 0, 2).Value)
        End Using
        ' Marking 所属ID 2 as 除外 = 1 drops 第一事業所 from the ledger.
        ClassDatabase.DB.Execute("INSERT INTO S_給与改善所属 (所属ID, 所属名, 除外) VALUES (2, '第一事業所', 1)")
        Using f As New FormOther_KyuyoKaizenSikyuDaicho
            f.Show()
            Assert.Equal({"101,本部,山田 太郎,Ⅱ-4,2240000,140000", "105,本部,田中 恵子,Ⅰ-8,840000,0"}, cells(f.gridDaicho))
            ' A GUID file name keeps runs from overwriting each other's files.
            Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
            ' The CSV dialog gets the totals box ticked. Its save dialog is filled by SaveAs
            ' before the dialog's OK runs, and only the completion message is shown.
            Assert.Equal({"ＣＳＶデータを作成しました。"}, FileFormTests.Answering(DialogResult.OK, Sub() MenuDialogTests.WhenOpen(Of FormOther_kyuyoKaizenCsv)(Sub(d)
                                                                                                                              d.CheckBoxSum.Checked = True
                                                                                                                              SaveAs(d.SaveFileDialog1, file, Sub() d.ButtonOk.PerformClick())
                                                                                                                          End Sub, Sub() f.ButtonCsv.PerformClick())).ToArray())
            ' Code page 932 is the Shift-JIS encoding that the CSV is written in.
            Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932))
            IO.File.Delete(file)
            Assert.Equal(4, lines.Length)
            ' One column per month from January: seven months of 320,000 and five of 0, then the
            ' year's 2,240,000. The allowance follows the same pattern with 20,000 and 140,000.
            Assert.Equal("本部,山田 太郎,Ⅱ-4,320000,320000,320000,320000,320000,320000,320000,0,0,0,0,0,2240000,20000,20000,20000,20000,20000,20000,20000,0,0,0,0,0,140000", lines(1))
            ' Each month of 本部's total is 320,000 + 120,000 = 440,000.
            Assert.Equal("本部,合計,,440000,440000,440000,440000,440000,440000,440000,0,0,0,0,0,3080000,20000,20000,20000,20000,20000,20000,20000,0,0,0,0,0,140000", lines(3))
        End Using
    End Sub

End Class
