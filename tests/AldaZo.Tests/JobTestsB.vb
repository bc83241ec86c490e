Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' One job each of 資格喪失届, 給与所得者の申告書, 退職者賃金台帳, 賃金台帳印刷 and 勤怠項目集計,
''' through the form as the program opens it, on a fresh copy of the sample data.
''' </summary>
Public Class JobTestsB

    ' The pages that click ends in, from the preview it opens (closed at once).
    Private Shared Function Preview(click As Action) As List(Of XlsDocumentPage)
        Return OtherFormTests.Preview(click).Pages
    End Function

    ' The pages 賃金台帳印刷 prints of the staff found by name, with the choices of choose.
    Private Shared Function TinginDaicho(name As String, choose As Action(Of FormOther_TinginDaichoPrint)) As List(Of XlsDocumentPage)
        Dim pages As List(Of XlsDocumentPage) = Nothing
        Using f As New FormOther_TinginDaichoPrint
            MenuDialogTests.ShowModal(f, Sub()
                                             f.RadioButtonTinginDaicho.Checked = True
                                             choose(f)
                                             f.TextBoxName.Text = name
                                             pages = Preview(Sub() f.ButtonOk.PerformClick())
                                             f.Close()
                                         End Sub)
        End Using
        Return pages
    End Function

    Private Shared Function Item(combo As ComboBox, text As String) As Integer
        Return combo.Items.Cast(Of Object).ToList.FindIndex(Function(x) x.ToString = text)
    End Function

    <Fact>
    Public Sub SikakuSousituPrintsTheLeaversOfTheDepartmentChosen()
        TestData.OpenSample()
        ' 伊藤 (第一事業所) and 山田 (本部) lose their insurance in the period.
        ClassDatabase.DB.Execute("DELETE FROM M_職員 WHERE 職員ID IN (101, 106)")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格喪失年月日, 被保険者整理番号) VALUES (106, 20231001, '37')")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格喪失年月日) VALUES (101, 20231015)")
        ClassDatabase.DB.Execute("INSERT INTO M_事業所 (ID, 事業所名, 郵便番号, 電話番号) VALUES (1, 'さくら会', '160-0023', '03-1234-5678')")
        Dim f As New FormHoken_SikakuSousitu With {.StartDate = 20230901, .EndDate = 20231031}
        Assert.True(ClassDatabase.SetSikakuSyutokuSousituSyokuin(ClassDatabase.enumHokenSikakuSousitu.Sousitu, f.StartDate, f.EndDate, False))
        Using main As New Form With {.IsMdiContainer = True}
            main.Show()
            f.MdiParent = main
            f.Show()
            Assert.Equal(2, f.gridSousitu.Rows.Count)
            f.ComboBoxSyozoku.SelectedIndex = Item(f.ComboBoxSyozoku, "第一事業所")
            Dim pages = Preview(Sub() f.ButtonPrint.PerformClick())
            Assert.Equal("被保険者資格喪失届", pages(0).SheetName)
            Assert.Equal("伊藤 健", pages(0).Find("**被保険者氏名_1").Value)
            Assert.Equal("37", pages(0).Find("**被保険者整理番号_1").Value)
            Assert.Null(pages(0).Find("**被保険者氏名_2"))
        End Using
    End Sub

    <Fact>
    Public Sub SinkokuPrintsOneFormPerStaffMemberAtWorkInTheDepartment()
        TestData.OpenSample()
        Dim pages As List(Of XlsDocumentPage) = Nothing
        Using f As New FormNen_Sinkoku
            MenuDialogTests.ShowModal(f, Sub()
                                             f.RadioButtonFuyoKoujo.Checked = True
                                             f.ComboBoxSyozoku.SelectedIndex = Item(f.ComboBoxSyozoku, "第一事業所")
                                             pages = Preview(Sub() f.ButtonPrint.PerformClick())
                                             f.Close()
                                         End Sub)
        End Using
        ' 第一事業所 at work, by 配属 then reading: 佐藤 and 高橋 (介護), 鈴木 (看護); 伊藤 has left.
        Assert.Equal({"サトウ　ハナコ" & vbCrLf & "佐藤 花子", "タカハシ　ミサキ" & vbCrLf & "高橋 美咲", "スズキ　イチロウ" & vbCrLf & "鈴木 一郎"},
                     pages.Select(Function(p) CStr(p.Find("**氏名").Value)).ToArray)
        Assert.Equal("社会福祉法人 さくら会", pages(0).Find("**支払者名称").Value)
        Assert.Equal({"150", "0002"}, {pages(0).Find("**郵便番号_上位").Value, pages(0).Find("**郵便番号_下位").Value})
        Assert.Equal("東京都渋谷区渋谷2-2-2コーポ渋谷101", pages(0).Find("**住所").Value)
    End Sub

    <Fact>
    Public Sub RoudouTinginDaichoPrintsTheLeaversLastThirteenMonthsOfPay()
        TestData.OpenSample()
        Dim pages As List(Of XlsDocumentPage) = Nothing
        Using f As New FormOther_RoudouTinginDaicho
            MenuDialogTests.ShowModal(f, Sub()
                                             f.TextBoxYear.Text = "2023"
                                             f.TextBoxMonth.Text = "9"
                                             f.ButtonTaisyoku.PerformClick()
                                             f.gridSyokuin.Rows(0).Cells(0).Value = True
                                             pages = Preview(Sub() f.ButtonPrint.PerformClick())
                                             f.Close()
                                         End Sub)
        End Using
        ' 伊藤 left on 30 September 2023: thirteen whole months back to September 2022, from the
        ' 2023 and 2022 payroll files, each 249,000 (230,000 + 12,000 + 7,000) in column A.
        Dim p As XlsDocumentPage = pages.Single
        Assert.Equal("伊藤 健", p.Find("**氏名").Value)
        Assert.Equal({249000, 249000, 249000}, {0, 4, 12}.Select(Function(y) CInt(p.Find("**賃金Ａ", 0, y).Value)).ToArray)
        Assert.Equal({" 9月 1日", " 8月 1日"}, {p.Find("**賃金開始月日", 0, 0).Value, p.Find("**賃金開始月日", 0, 1).Value})
        Assert.Equal({"395", "395"}, {p.Find("**賃金支払基礎日数合計").Value, p.Find("**基礎日数合計").Value})
        Assert.Equal(13 * 249000, CInt(p.Find("**賃金合計").Value))
    End Sub

    ' 伊藤 made to leave on 20 September 2023, August's pay made 300,000: the print and its CSV give
    ' the same periods, one calendar month each back from 21 September, with August's pay a row.
    <Fact>
    Public Sub RoudouTinginDaichoStepsBackOneCalendarMonthAtATime()
        TestData.OpenSample()
        ClassDatabase.DB_KYUYO(1).SYOKUIN.Execute("UPDATE 基本情報 SET 退職年月日 = '2023-09-20 00:00:00' WHERE 職員ID = 106")
        ClassDatabase.DB_KYUYO(1).KYUYO.Execute("UPDATE 給与（月次） SET 支給合計 = 300000 WHERE 職員ID = 106 AND 計算月 = 8")
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Dim p As XlsDocumentPage = Nothing
        Using f As New FormOther_RoudouTinginDaicho
            MenuDialogTests.ShowModal(f, Sub()
                                             f.TextBoxYear.Text = "2023"
                                             f.TextBoxMonth.Text = "9"
                                             f.ButtonTaisyoku.PerformClick()
                                             f.gridSyokuin.Rows(0).Cells(0).Value = True
                                             p = Preview(Sub() f.ButtonPrint.PerformClick()).Single
                                             OtherFormTests.SaveAs(f.SaveFileDialog1, file, Sub() f.ButtonCsv.PerformClick())
                                             f.Close()
                                         End Sub)
        End Using
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932))
        IO.File.Delete(file)
        Assert.Equal({" 7月21日", " 8月 1日", "300000"}, {p.Find("**一般開始月日", 0, 1).Value, p.Find("**賃金開始月日", 0, 1).Value, CStr(p.Find("**賃金Ａ", 0, 1).Value)})
        Assert.Equal(300000 + 12 * 249000, CInt(p.Find("**賃金合計").Value))
        ' The CSV's rows, after its four heading lines, give the print's periods and days.
        Dim printed = Enumerable.Range(0, 13).Select(Function(y) String.Join(",", {"**一般開始月日", "**一般終了月日", "**賃金支払基礎日数", "**賃金開始月日", "**賃金終了月日", "**基礎日数"}.Select(Function(n) Convert.ToString(p.Find(n, 0, y).Value))))
        Assert.Equal(printed, lines.Skip(4).Take(13).Select(Function(l) String.Join(",", l.Split(","c).Where(Function(x, i) i <> 2).Take(6))))
    End Sub

    <Fact>
    Public Sub TinginDaichoPrintsTheYearsPayWithTheHireDateFromTheLinkageDatabase()
        TestData.OpenSample()
        ' The linkage database is the one opened, not one beside the program.
        ClassDatabase.DB.Execute("DELETE FROM M_職員 WHERE 職員ID = 101")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 採用年月日, 被保険者整理番号) VALUES (101, #2000/04/01#, '12')")
        Dim pages As List(Of XlsDocumentPage) = TinginDaicho("山田", Sub(f) f.RadioButtonZaisyoku.Checked = True)
        ' January to July 2024: 基本給 7 x 320,000, 住民税 7 x 12,800.
        Assert.Equal({"賃金台帳_1(30)", "賃金台帳_2"}, pages.Select(Function(p) p.SheetName).ToArray)
        Assert.Equal(2240000, CInt(pages(0).Find("**給与支給合計", 0, 0).Value))
        Assert.Equal(89600, CInt(pages(0).Find("**給与控除合計", 0, 4).Value))
        Assert.Equal("12", pages(1).Find("**厚年整理番号").Value)
        Assert.Equal(640000, CInt(pages(1).Find("**賞与支給合計", 0, 0).Value))
    End Sub

    ' With the pay days saved (P_賃金台帳_支払日) the pay items still split at the office's 明細数, and
    ' the last staff member, 田中 (no bonus), gets her 出勤日数 total like the others.
    <Fact>
    Public Sub TinginDaichoWithSavedPayDaysPrintsTheLastStaffsAttendanceTotal()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO P_賃金台帳_支払日 (処理年, 給与支払日1) VALUES (2024, 120)")
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠16) VALUES (105, 202401, 20), (105, 202402, 19)")
        Dim pages As List(Of XlsDocumentPage) = TinginDaicho("田中", Sub(f) f.RadioButtonRenkeiKintai.Checked = True)
        Assert.Equal({"賃金台帳_1(30)", "賃金台帳_2"}, pages.Select(Function(p) p.SheetName).ToArray)
        Assert.Equal(" 1月20日", pages(0).Find("**支給月日1").Value)
        Assert.Equal(840000, CInt(pages(0).Find("**給与支給合計", 0, 0).Value))
        Assert.Equal(39.0, pages(1).Find("**勤怠合計", 0, 2).Value)
    End Sub

    <Fact>
    Public Sub KintaiSyukeiTotalsTheItemOverTheFiscalYear()
        TestData.OpenSample()
        ' 有給休暇 (固定勤怠2) of 山田: January is before the year's list (February 2024 to March 2025),
        ' the next April after it, for the print and its CSV alike.
        For Each r In {({202401, 3.0}), ({202404, 1.5}), ({202405, 2.0}), ({202501, 1.0}), ({202504, 5.0})}
            ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠2) VALUES (101, " & r(0) & ", " & r(1) & ")")
        Next
        ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠2) VALUES (102, 202406, 1)")
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".csv")
        Dim pages As List(Of XlsDocumentPage) = Nothing
        Using f As New FormOther_KintaiSyukei
            MenuDialogTests.ShowModal(f, Sub()
                                             f.RadioButtonKintai_1.Checked = True
                                             f.ComboBoxKintai_1.SelectedIndex = Item(f.ComboBoxKintai_1, "有給休暇")
                                             pages = Preview(Sub() f.ButtonOk.PerformClick())
                                             FileFormTests.Answering(DialogResult.OK, Sub() f.Button1.PerformClick(), Sub(d) JobTestsA.SaveTo(d, file))
                                             f.Close()
                                         End Sub)
        End Using
        Dim lines As String() = IO.File.ReadAllLines(file, Text.Encoding.GetEncoding(932))
        IO.File.Delete(file)
        ' One page per department: 本部 (山田), then 第一事業所 (佐藤).
        Assert.Equal({"本部", "第一事業所"}, pages.Select(Function(p) CStr(p.Find("**所属名").Value)).ToArray)
        Assert.Equal("山田 太郎", pages(0).Find("**氏名", 0, 0).Value)
        Assert.Equal({1.5, 2.0, 4.5}, {pages(0).Find("**勤怠3", 0, 0).Value, pages(0).Find("**勤怠4", 0, 0).Value, pages(0).Find("**勤怠合計", 0, 0).Value})
        Assert.Equal(1.0, pages(1).Find("**勤怠合計", 0, 0).Value)
        Assert.Equal("101,本部,事務,山田 太郎,,,1.50,2.00,,,,,,,,1.00,,,4.50", lines(3))
    End Sub

End Class
