Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' Jobs as the program runs them: FormMain started on a fresh copy of the sample data (2024/07),
''' the screen opened from its menu; message boxes are answered Yes, other dialogs go to dialog.
''' </summary>
Public Class JobTestsA

    Private Shared Function Child(Of T As Form)(main As FormMain) As T
        Return main.MdiChildren.OfType(Of T).Single()
    End Function

    ' J05 メンテナンス: 1234 typed, then the status-bar icon; 初期化 answered Yes twice empties the
    ' linkage tables but keeps the grade table, the municipalities and the version.
    <Fact>
    Public Sub MaintenanceEmptiesTheLinkageTables()
        Dim counts As New List(Of Integer)
        Dim texts = MainFormTests.RunMain(True, Sub(main)
                                ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 給与改善) VALUES (101, 1)")
                                For Each c As Char In "1234"
                                    GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main, {New KeyPressEventArgs(c)})
                                Next
                                main.ToolStripStatusLabel3.PerformClick()
                                counts.Add(CInt(TestData.Scalar("SELECT COUNT(*) FROM M_職員")))
                                counts.Add(CInt(TestData.Scalar("SELECT COUNT(*) FROM M_社会保険料額")))
                                counts.Add(CInt(TestData.Scalar("SELECT COUNT(*) FROM M_市区町村")))
                            End Sub,
                            Sub(d)
                                If TypeOf d Is FormMentenance Then CType(d, FormMentenance).buttonDbInitialize.PerformClick()
                                d.Close()
                            End Sub)
        Assert.Equal({"データベースを初期化します。" & vbCrLf & "よろしいですか？", "データベースを初期化すると元には戻りません。" & vbCrLf & "本当に初期化しますか？", "システムを終了します。よろしいですか？"}, texts.ToArray())
        Assert.Equal(0, counts(0))
        Assert.True(counts(1) > 0 AndAlso counts(2) > 0)
    End Sub

    ' J10 職員情報‑給与改善: grades come from the payroll master (山田 1-2-004); a grade typed for
    ' 佐藤 and her 給与改善, ticked as 有, unticked are saved at once; the list prints them; 再取得 takes the
    ' master's grades again.
    <Fact>
    Public Sub KyuyoKaizenSavesGradeAndFlagAndPrintsThem()
        MainFormTests.RunMain(True, Sub(main)
                    main.給与改善KToolStripMenuItem1.PerformClick()
                    Dim f = Child(Of FormMas_SyokuinKyuyoKaizen)(main)
                    Dim row = f.GridSyokuin.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "102")
                    Assert.Equal("1-1-005", row.Cells(8).Value)
                    Assert.Equal(Of Object)(True, row.Cells(9).Value)
                    f.GridSyokuin.CurrentCell = row.Cells(8)
                    If f.GridSyokuin.EditingControl Is Nothing Then f.GridSyokuin.BeginEdit(False)
                    f.GridSyokuin.EditingControl.Text = "2-3-045"
                    Assert.True(f.GridSyokuin.EndEdit())
                    f.GridSyokuin.CurrentCell = row.Cells(9)
                    row.Cells(9).Value = 0
                    Assert.Equal("2|3|45", TestData.Scalar("SELECT 修正俸給表コード || '|' || 修正俸給表_級 || '|' || 修正俸給表_号 FROM R_給与等級 WHERE 職員ID = 102 AND 処理年 = 2024"))
                    Assert.Equal(1, CInt(TestData.Scalar("SELECT 給与改善 FROM M_職員 WHERE 職員ID = 102")))
                    Dim doc = OtherFormTests.Preview(Sub() f.ButtonPrint.PerformClick())
                    Dim page As XlsDocumentPage = doc.Pages(1)
                    Assert.Equal("第一事業所", page.Find("**所属名").Value)
                    Assert.Equal({"伊藤 健", "佐藤 花子", "高橋 美咲", "鈴木 一郎"}, Enumerable.Range(0, 4).Select(Function(y) page.Find("**氏名", 0, y).Value).ToArray())
                    Assert.Equal("Ⅱ-３-０４５", page.Find("**等級", 0, 1).Value)
                    Assert.Equal({"○", Nothing}, {page.Find("**給与改善", 0, 0).Value, page.Find("**給与改善", 0, 1).Value})
                    ' 再取得 (answered Yes) copies the year's grades from the payroll master again.
                    f.ButtonRefresh.PerformClick()
                    row = f.GridSyokuin.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = "102")
                    Assert.Equal("1-1-005", row.Cells(8).Value)
                End Sub)
    End Sub

    ' Types text into the grid's cell and leaves it, as a user does (the grid edits on enter).
    Private Shared Sub Type(grid As DataGridView, cell As DataGridViewCell, text As String, leaveTo As DataGridViewCell)
        grid.CurrentCell = cell
        If grid.EditingControl Is Nothing Then grid.BeginEdit(False)
        grid.EditingControl.Text = text
        grid.CurrentCell = leaveTo
    End Sub

    ' J11 職員情報‑住民税: a payee name typed that matches one municipality is saved at once and
    ' shown by name; a key that matches two opens the search, and the one chosen there is saved.
    <Fact>
    Public Sub JuminZeiSavesThePayeeTypedOrChosen()
        MainFormTests.RunMain(True, Sub(main)
                    ClassDatabase.DB.Execute("INSERT INTO M_住民税納付先 (自治体コード, 市区町村名, 検索キー) VALUES (131041, '新宿区', 'ｼﾝｼﾞｭｸ'), (131130, '渋谷区', 'ｼﾌﾞﾔ')")
                    main.住民税JToolStripMenuItem.PerformClick()
                    Dim f = Child(Of FormMas_SyokuinJuminZei)(main)
                    Dim rows = f.GridSyokuin.Rows.Cast(Of DataGridViewRow).ToList()
                    Assert.Equal({"105", "101", "106", "102", "104", "103"}, rows.Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                    Type(f.GridSyokuin, rows(3).Cells(7), "新宿区", rows(4).Cells(7))
                    Assert.Equal(131041, CInt(TestData.Scalar("SELECT 自治体コード FROM M_職員 WHERE 職員ID = 102")))
                    Type(f.GridSyokuin, rows(1).Cells(7), "ｼ", rows(2).Cells(7))
                    Assert.Equal(131130, CInt(TestData.Scalar("SELECT 自治体コード FROM M_職員 WHERE 職員ID = 101")))
                    Assert.Equal({"渋谷区", "新宿区"}, {rows(1).Cells(7).Value, rows(3).Cells(7).Value})
                End Sub,
                Sub(d)
                    Dim search = CType(d, FormMas_CitySearch2)
                    search.gridCity.CurrentCell = search.gridCity.Rows(1).Cells(0)
                    CType(search.Controls.Find("ButtonOk", True)(0), Button).PerformClick()
                End Sub)
    End Sub

    ' Saves to file in Mono's save dialog, the form d.
    Friend Shared Sub SaveTo(d As Form, file As String)
        Dim save As Object = d.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d)
        Dim field = Function(n As String) GetType(FileDialog).GetField(n, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(save)
        CType(field("fileNameComboBox"), ComboBox).Text = file
        CType(field("openSaveButton"), Button).PerformClick()
    End Sub

    ' J23 住民税支払表: 住民税 is 控除5, 基本給 / 25 a month. From 2023/04 (twelve months to 2024/03)
    ' 本部 has 田中 12 × 4,800 and 山田 12 × 12,800; 第一事業所 佐藤 (新宿区) 12 × 10,000, 伊藤 (to
    ' September) 6 × 9,200, 鈴木 12 × 11,200, 高橋 (from April 2024) none.
    <Fact>
    Public Sub ResidentTaxTablesListTheYearByStaffAndByPayee()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Dim lines As New List(Of String())
        Dim docs As New List(Of XlsDocument)
        MainFormTests.RunMain(True, Sub(main)
                    ClassDatabase.DB.Execute("INSERT INTO M_住民税納付先 (自治体コード, 市区町村名, 検索キー) VALUES (131041, '新宿区', 'ｼﾝｼﾞｭｸ')")
                    ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 自治体コード) VALUES (102, 131041)")
                    main.住民税支払表ToolStripMenuItem.PerformClick()
                    main.月別ToolStripMenuItem.PerformClick()
                End Sub,
                Sub(d)
                    If TypeOf d Is PPLib.frmPreview Then
                        docs.Add(CType(d, PPLib.frmPreview).ViewerControl1.Document)
                    ElseIf TypeOf d Is FormKyuyo_JuminzeiKobetu Then
                        Dim f = CType(d, FormKyuyo_JuminzeiKobetu)
                        f.ComboBoxYearMonth.SelectedItem = f.ComboBoxYearMonth.Items.Cast(Of ModuleComboListBox.ComboItem).Single(Function(i) i.Data = 202304)
                        f.RadioButtonSyokuin.Checked = True
                        f.ButtonPrint.PerformClick()
                        f.RadioButtonSyukei.Checked = True
                        f.ButtonCsv.PerformClick()
                        lines.Add(IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932)))
                    ElseIf TypeOf d Is FormKyuyo_JuminzeiTukibetu Then
                        Dim m = CType(d, FormKyuyo_JuminzeiTukibetu)
                        m.ComboBoxYearMonth.SelectedItem = m.ComboBoxYearMonth.Items.Cast(Of ModuleComboListBox.ComboItem).Single(Function(i) i.Data = 202304)
                        m.ButtonCsv.PerformClick()
                        lines.Add(IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932)))
                    Else
                        SaveTo(d, file)
                        Return
                    End If
                    d.Close()
                End Sub)
        ' By staff, a page a department with its subtotal.
        Dim pages = docs.Single().Pages
        Assert.Equal({"山田　太郎", "153600", "所 属 合 計", "211200"}, {pages(0).Find("**氏名", 0, 1).Value, CStr(pages(0).Find("**計", 0, 1).Value), pages(0).Find("**氏名", 0, 2).Value, CStr(pages(0).Find("**計", 0, 2).Value)})
        Assert.Equal({"新宿区", "55200", "309600"}, {pages(1).Find("**自治体名", 0, 0).Value, CStr(pages(1).Find("**計", 0, 1).Value), CStr(pages(1).Find("**計", 0, 4).Value)})
        ' By payee (個別's 自治体毎 and 月別 alike): 新宿区, those with none, the total.
        Dim months = Function(a As String, b As String) String.Join(",", Enumerable.Repeat(a, 6).Concat(Enumerable.Repeat(b, 6)))
        For Each l In lines
            Assert.Equal(4, l.Length)
            Assert.EndsWith(",新宿区," & months("10000", "10000") & ",120000", l(1))
            Assert.EndsWith("," & months("38000", "28800") & ",400800", l(2))
            Assert.EndsWith("," & months("48000", "38800") & ",520800", l(3))
        Next
    End Sub

    ' J41 有給付与 (2024年度): 付与日数 10 and 繰越日数 3.5 typed for 山田 are saved with 合計 13.5;
    ' a grant date typed for 佐藤 that is no date, or outside the year, is refused with its message;
    ' 有給付与日設定 gives 2024/04/01 to those granted days without a date; the list prints them, and
    ' its CSV.
    <Fact>
    Public Sub PaidLeaveGrantsAreSavedAndPrinted()
        Dim doc As XlsDocument = Nothing
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Dim texts = MainFormTests.RunMain(True, Sub(main)
                    main.有休付与サブToolStripMenuItem.PerformClick()
                    Dim f = Child(Of FormOther_YukyuFuyo)(main)
                    Dim rows = f.gridYukyu.Rows.Cast(Of DataGridViewRow).ToList()
                    Assert.Equal({105, 101, 102, 104, 103}, rows.Select(Function(r) CInt(r.Cells(0).Value)).ToArray())
                    Type(f.gridYukyu, rows(1).Cells(11), "10", rows(1).Cells(9))
                    Type(f.gridYukyu, rows(1).Cells(9), "3.5", rows(2).Cells(11))
                    ' A grant date typed that is no date, or outside the year, is refused.
                    For Each d In {"20241345", "20250401"}
                        Type(f.gridYukyu, rows(2).Cells(10), d, rows(2).Cells(11))
                        f.gridYukyu.CancelEdit()
                        f.gridYukyu.EndEdit()
                    Next
                    Assert.Equal(13.5, CDbl(rows(1).Cells(12).Value))
                    ' A 採用年月日 typed and then cleared is stored empty.
                    Type(f.gridYukyu, rows(1).Cells(4), "20200401", rows(1).Cells(9))
                    Type(f.gridYukyu, rows(1).Cells(4), "", rows(1).Cells(9))
                    f.ButtonSyutokubi.PerformClick()
                    doc = OtherFormTests.Preview(Sub() f.ButtonPrint.PerformClick())
                    f.ButtonCsvOut.PerformClick()
                End Sub,
                Sub(d)
                    If d.GetType().Name = "DialogForm" Then SaveTo(d, file)
                    If TypeOf d Is FormOther_YukyuFuyoDate Then
                        Dim fd = CType(d, FormOther_YukyuFuyoDate)
                        fd.TextBoxMonth.Text = "4"
                        fd.TextBoxDay.Text = "1"
                        fd.ButtonSet.PerformClick()
                    End If
                End Sub)
        Assert.Equal({"付与年月日の入力を確認してください。", "付与年月日は2024年度の範囲外です。"}, texts.Where(Function(t) t.StartsWith("付与年月日")).ToArray())
        Assert.Equal("10|3.5|13.5|20240401", TestData.Scalar("SELECT 付与日数 || '|' || 繰越日数 || '|' || 合計日数 || '|' || 付与年月日 FROM R_有給管理 WHERE 職員ID = 101 AND 処理年度 = 2024"))
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_職員 WHERE 職員ID = 101 AND 採用年月日 IS NULL")))
        Dim page As XlsDocumentPage = doc.Pages.Single()
        Assert.Equal({"本部", "山田 太郎", "3.5", "10", "13.5"}, {"**所属名", "**氏名", "**繰越日数", "**付与日数", "**総日数"}.Select(Function(n) Convert.ToString(page.Find(n).Value)).ToArray())
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932))
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("本部,事務,山田 太郎,", lines(2))
        Assert.EndsWith(",10,13.5,", lines(2))
    End Sub

    ' J42 定期昇給 (2024年): full-time staff's attendance of 2023/02 to 2024/01 is summed once;
    ' 山田's 固定勤怠1 2 + 1.5 (2024/02 is outside). 固定勤怠2 typed is saved; the list and the CSV
    ' print the items and their sum.
    <Fact>
    Public Sub PeriodicRaiseSumsTheYearsAttendance()
        Dim doc As XlsDocument = Nothing
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        MainFormTests.RunMain(True, Sub(main)
                    ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠1) VALUES (101, 202302, 2), (101, 202401, 1.5), (101, 202402, 9)")
                    main.定期昇給TToolStripMenuItem.PerformClick()
                    Dim f = Child(Of FormOther_TeikiSyoukyu)(main)
                    Dim rows = f.gridTeikiSyoukyu.Rows.Cast(Of DataGridViewRow).ToList()
                    Assert.Equal({101, 102, 104, 103}, rows.Select(Function(r) CInt(r.Cells(0).Value)).ToArray())
                    Assert.Equal(3.5, CDbl(rows(0).Cells(4).Value))
                    Type(f.gridTeikiSyoukyu, rows(0).Cells(5), "2", rows(1).Cells(5))
                    f.ButtonListPrint.PerformClick()
                    f.ButtonCsv.PerformClick()
                End Sub,
                Sub(d)
                    If d.GetType().Name = "DialogForm" Then SaveTo(d, file)
                    If TypeOf d Is FormOther_TeikiSyoukyuPrint Then
                        CType(d, FormOther_TeikiSyoukyuPrint).RadioButtonYousiki_1.Checked = True
                        CType(d, FormOther_TeikiSyoukyuPrint).ButtonOk.PerformClick()
                    End If
                    If TypeOf d Is PPLib.frmPreview Then
                        doc = CType(d, PPLib.frmPreview).ViewerControl1.Document
                        d.Close()
                    End If
                End Sub)
        Assert.Equal("3.5|2.0", TestData.Scalar("SELECT 固定勤怠1 || '|' || 固定勤怠2 FROM R_定期昇給 WHERE 職員ID = 101 AND 処理年 = 2024"))
        Dim page As XlsDocumentPage = doc.Pages(0)
        Assert.Equal({"山田 太郎", "3.500", "5.500"}, {page.Find("**氏名").Value, page.Find("**勤怠1").Value, page.Find("**勤怠合計").Value})
        Assert.Contains("101,本部,事務,山田 太郎,3.500,2.00,,,,,,,,,,,,5.5,", IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932)))
    End Sub

End Class
