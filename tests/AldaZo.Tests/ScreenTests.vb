''' <summary>
''' One job of each input screen, through the form as the program opens it (an MDI child of a
''' container, sized by ClassShare.MDIChientSize) on a fresh copy of the sample data.
''' </summary>
Public Class ScreenTests

    ''' <summary>Shows f as an MDI child of a plain container, as FormMain.MdiFormShow does.</summary>
    Private Shared Function ShowChild(ByVal f As Form) As Form
        Dim main As New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1024, 768)}
        main.Show()
        f.MdiParent = main
        f.Show()
        Application.DoEvents()
        Return main
    End Function

    <Fact>
    Public Sub SaiyoSavesTheHiringDateTypedInTheGrid()
        TestData.OpenSample()
        Using f As New FormMas_SyokuinSaiyo, main As Form = ShowChild(f)
            Assert.Equal(main.Controls.OfType(Of MdiClient).First.ClientSize, f.Size)
            ' The form opens on the first row's 採用年月日 cell; the date typed over the yyyymmdd number
            ' goes through the screen's CellParsing and is saved when the edit ends.
            Dim SyokuinID As Integer = CInt(f.GridSyokuin.CurrentRow.Cells(0).Value)
            f.GridSyokuin.BeginEdit(True)
            f.GridSyokuin.EditingControl.Text = "2000/4/1"
            Assert.True(f.GridSyokuin.EndEdit())
            Assert.Equal(New Date(2000, 4, 1), CDate(TestData.Scalar("SELECT 採用年月日 FROM M_職員 WHERE 職員ID = " & SyokuinID)))
        End Using
    End Sub

    ''' <summary>Raises a grid event that the user's mouse would, through the grid's own OnX method.</summary>
    Private Shared Sub Raise(ByVal grid As DataGridView, ByVal name As String, ByVal e As EventArgs)
        GetType(DataGridView).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, New Type() {e.GetType()}, Nothing).Invoke(grid, New Object() {e})
    End Sub

    <Fact>
    Public Sub ItemsSavesTheLinkOfAPayItemAndPayImprovementReadsIt()
        TestData.OpenSample()
        Using f As New FormMas_Items, main As Form = ShowChild(f)
            ' The first set row is 本俸 (2001); the next is 給与改善手当 (2010). Double-clicking a payroll
            ' item links it to the current row and moves on.
            Assert.Equal(2001, CInt(f.gridAldaZoItem.CurrentRow.Cells(0).Value))
            For Each name As String In {"基本給", "処遇改善手当"}
                Dim r As DataGridViewRow = f.gridKyuyoItem.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = name)
                Raise(f.gridKyuyoItem, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, r.Index))
            Next
            CType(f.Controls.Find("buttonOk", True)(0), Button).PerformClick()
            Assert.True(f.IsDisposed)
        End Using
        Assert.Equal(1, CInt(TestData.Scalar("SELECT 給与明細ID FROM M_明細項目設定 WHERE 明細項目種類 = 1 AND 項目ID = 2001")))
        Using f As New FormMas_Items, main As Form = ShowChild(f)
            Assert.Equal("基本給", f.gridAldaZoItem.Rows(0).Cells(3).Value)
        End Using
        Dim field As New ClassShare.stKaizenKyuyoField
        Assert.True(ClassKyuyoKaizen.GetKyuyoKaizenField(field))
        Assert.Equal("支給1", field.Honpou)
        Assert.Equal("支給2", field.KyuyoKaizen)
        ' The bonus items: 2001 gives 本俸 and 期末勤勉手当, 2010 the allowance.
        ClassDatabase.DB.Execute("INSERT INTO M_明細項目設定 (明細項目種類, 項目ID, 給与明細ID) VALUES (2, 2001, 1)")
        ClassDatabase.DB.Execute("INSERT INTO M_明細項目設定 (明細項目種類, 項目ID, 給与明細ID) VALUES (2, 2010, 2)")
        Dim bonus As New ClassShare.stKaizenSyoyoField
        Assert.True(ClassKyuyoKaizenSyoyo.GetSyouyoKaizenField(bonus))
    End Sub

    <Fact>
    Public Sub JuminZeiEntersEachStaffMembersMonthlyTaxOnce()
        TestData.OpenSample()
        Dim month As Integer = ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth
        For i As Integer = 1 To 2
            Using f As New FormKyuyo_JuminZei, main As Form = ShowChild(f)
                ' Staff 101's resident tax is the payroll master's 控除金額3: 320,000 / 25.
                Dim r As DataGridViewRow = f.gridJuminzei.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(0).Value) = "101")
                Assert.Equal(12800, CInt(r.Cells(10).Value))
            End Using
        Next
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_住民税 WHERE 職員ID = 101 AND 処理年月 = " & month)))
        Assert.Equal(12800, CInt(TestData.Scalar("SELECT 金額 FROM R_住民税 WHERE 職員ID = 101 AND 処理年月 = " & month)))
        ' The amount is changed in the first row's cell, where the screen opens.
        Using f As New FormKyuyo_JuminZei, main As Form = ShowChild(f)
            Dim r As DataGridViewRow = f.gridJuminzei.CurrentRow
            r.Cells(10).Value = "5000"
            Assert.Equal(5000, CInt(TestData.Scalar("SELECT 金額 FROM R_住民税 WHERE 職員ID = " & CStr(r.Cells(0).Value) & " AND 処理年月 = " & month)))
        End Using
    End Sub

    <Fact>
    Public Sub SyokuinHokenGradesTheMonthlyAmountTyped()
        TestData.OpenSample()
        Using f As New FormMas_SyokuinHoken, main As Form = ShowChild(f)
            ' 報酬月額 is typed in thousands of yen; the grade follows from the grade table.
            Dim r As DataGridViewRow = f.GridSyokuin.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = 101)
            r.Cells(7).Value = "305"
            Assert.Equal(22, CInt(r.Cells(9).Value))
            r.Cells(10).Value = "305"
            Assert.Equal(19, CInt(r.Cells(12).Value))
            ' Dates typed go through the screen's CellParsing as the cell is left: 資格取得 as yyyymmdd,
            ' 改定 as yyyymm.
            For Each c In {New With {.Column = 6, .Text = "2015/10/1"}, New With {.Column = 13, .Text = "2024/9"}}
                f.GridSyokuin.CurrentCell = r.Cells(c.Column)
                f.GridSyokuin.EditingControl.Text = c.Text
                f.GridSyokuin.CurrentCell = r.Cells(4)
            Next
            ' The first 全選択/全解除 press clears every 印刷 box, the second ticks them all (Mono draws
            ' a tick from True only).
            f.ButtonAllSelect.PerformClick()
            f.ButtonAllSelect.PerformClick()
            Assert.All(f.GridSyokuin.Rows.Cast(Of DataGridViewRow), Sub(x) Assert.Equal(Of Object)(True, x.Cells(0).Value))
            Assert.Equal(f.GridSyokuin.Rows.Count, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_社会保険_確定 WHERE 印刷 = 0")))
        End Using
        Assert.Equal(20151001, CInt(TestData.Scalar("SELECT 資格取得年月日 FROM M_職員 WHERE 職員ID = 101")))
        Assert.Equal(202409, CInt(TestData.Scalar("SELECT 適用年月 FROM R_社会保険_確定 WHERE 職員ID = 101")))
        Assert.Equal(305000, CInt(TestData.Scalar("SELECT 決定報酬月額（健保） FROM R_社会保険_確定 WHERE 職員ID = 101")))
        Assert.Equal(22, CInt(TestData.Scalar("SELECT 決定等級（健保） FROM R_社会保険_確定 WHERE 職員ID = 101")))
        Assert.Equal(19, CInt(TestData.Scalar("SELECT 決定等級（厚年） FROM R_社会保険_確定 WHERE 職員ID = 101")))
    End Sub

    <Fact>
    Public Sub HijoukinBonusTotalsContractHoursOfPartTimeStaffAndPaysThemByTheHour()
        TestData.OpenSample()
        ' A year of attendance for full-time 101 and part-time 105: contract hours (固定勤怠17)
        ' and 100% overtime (固定勤怠18) each month. Either bonus period takes six of the months.
        Dim y As Integer = ClassApplication.SyoriYear
        For m As Integer = 0 To 11
            Dim ym As Integer = New Date(y - 1, 10, 1).AddMonths(m).Year * 100 + New Date(y - 1, 10, 1).AddMonths(m).Month
            For Each id As Integer In {101, 105}
                ClassDatabase.DB.Execute("INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠17, 固定勤怠18) VALUES (" & id & ", " & ym & ", 80, 5)")
            Next
        Next
        ' Rates kept for earlier and later bonuses: the screen offers the latest up to its month.
        For Each r As Integer() In {New Integer() {y - 1, 700}, New Integer() {y, 900}, New Integer() {y + 1, 1200}}
            ClassDatabase.DB.Execute("INSERT INTO R_賞与非常勤_単価 (処理年月, 単価) VALUES (" & (r(0) * 100 + 6) & ", " & r(1) & ")")
        Next
        Using f As New FormSyoyo_Hijoukin, main As Form = ShowChild(f)
            Assert.Equal("900", f.TextBoxTanka.Text)
            Dim rows = f.gridSyouyo.Rows.Cast(Of DataGridViewRow).ToList
            Assert.Equal({105}, rows.Select(Function(r) CInt(r.Cells(0).Value)).ToArray)
            Assert.Equal("非常勤", rows(0).Cells(4).Value)
            ' 実績履歴 lists the six months with their contract and 100% overtime hours.
            Dim history As Double()() = Nothing
            Answer(Of FormSyoyo_HijoukinJikanView)(Sub(d)
                                                       history = d.gridRoudouJikan.Rows.Cast(Of DataGridViewRow).Select(Function(r) New Double() {CDbl(r.Cells(1).Value), CDbl(r.Cells(2).Value)}).ToArray
                                                       d.Close()
                                                   End Sub, Sub() Raise(f.gridSyouyo, "OnCellContentClick", New DataGridViewCellEventArgs(9, 0)))
            Assert.Equal(6, history.Length)
            Assert.All(history, Sub(h) Assert.Equal({80.0, 5.0}, h))
            ' 一括計算 for all staff: the hourly rate times the hours, into this year's rows while
            ' 翌年 has only stepped the year box (the refilled grid asks to put the year back: Yes).
            Dim keisan As Action = Sub() Answer(Of FormSyoyo_HijoukinSelectKeisan)(Sub(d)
                                                                                d.RadioButtonAllPerson.Checked = True
                                                                                d.ButtonOk.PerformClick()
                                                                            End Sub, Sub() f.ButtonKeisan.PerformClick())
            f.ButtonNextYear.PerformClick()
            f.TextBoxTanka.Text = "1,000"
            FileFormTests.Answering(DialogResult.Yes, keisan)
            ' 一括計算 refills the grid while a 修正 cell is in edit; the next click on that cell opens
            ' the editor there.
            f.gridSyouyo.CurrentCell = f.gridSyouyo.Rows(0).Cells(7)
            f.gridSyouyo.BeginEdit(True)
            f.gridSyouyo.EditingControl.Text = ""
            keisan()
            Dim cell As Drawing.Rectangle = f.gridSyouyo.GetCellDisplayRectangle(7, 0, False)
            Raise(f.gridSyouyo, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, cell.X + 5, cell.Y + 5, 0))
            Assert.Equal(0, CType(f.gridSyouyo.EditingControl, IDataGridViewEditingControl).EditingControlRowIndex)
        End Using
        Assert.Equal(510.0, CDbl(TestData.Scalar("SELECT 実績労働時間 FROM R_賞与非常勤 WHERE 職員ID = 105")))
        Assert.Equal(510000, CInt(TestData.Scalar("SELECT 賞与支給額 FROM R_賞与非常勤 WHERE 職員ID = 105")))
    End Sub

    <Fact>
    Public Sub RoudouSyukeiLedgerBreaksInsuredPayIntoElderlyAndOthers()
        TestData.OpenSample()
        ClassKyuyoDbUpdate.StructUpdate()
        ' Staff 105 is an elderly employee (雇用保険 = 2); the others are insured (1).
        ClassDatabase.DB_KYUYO(0).SYOKUIN.Execute("UPDATE 計算区分 SET 雇用保険 = 2 WHERE 職員ID = 105")
        Dim csv As String = Path.GetTempFileName()
        Using f As New FormOther_RoudouSyukei
            f.Show()
            ' The steps of ButtonCsv_Click for the ledger after its save dialog.
            Dim year As Object = f.ComboBoxYear.Items(f.ComboBoxYear.SelectedIndex)
            Dim syozoku As Object = f.ComboBoxSyozoku.Items(f.ComboBoxSyozoku.SelectedIndex)
            Dim t As Type = GetType(FormOther_RoudouSyukei)
            t.GetMethod("CreateRoudouTingindaichou", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {year, syozoku})
            t.GetMethod("TinginCsvOut", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {syozoku})
            Dim x As New ClassCsvXslt("RoHoSanteiTinginDaicho.xslt", "RoHoSanTngnDaicho.xml", csv)
            x.CsvExport()
        End Using
        Dim lines As String() = File.ReadAllLines(csv, Text.Encoding.GetEncoding("shift-jis"))
        File.Delete(csv)
        ' 本部: 山田 (insured) and 田中 (elderly), four months of pay and 山田's June bonus.
        Dim i As Integer = Array.IndexOf(lines, "雇用保険有(高齢含む),,""476,000"",""476,000"",""476,000"",""476,000"",,,,,,,,,""640,000"",,""2,544,000""")
        Assert.True(i > 0)
        Assert.Equal("うち高年齢者以外,,""352,000"",""352,000"",""352,000"",""352,000"",,,,,,,,,""640,000"",,""2,048,000""", lines(i + 1))
        Assert.Equal("うち高年齢者,,""124,000"",""124,000"",""124,000"",""124,000"",,,,,,,,,,,""496,000""", lines(i + 2))
        Assert.Equal("高年齢者人数,,1,1,1,1,,,,,,,,,,,4", lines(i + 3))
        ' 第一事業所's lines count its own staff, not 本部's as well.
        Assert.True(Array.IndexOf(lines, "雇用保険有(高齢含む),,""807,000"",""807,000"",""807,000"",""807,000"",,,,,,,,,""1,480,000"",,""4,708,000""", i + 1) > 0)
        Using f As New FormOther_RoudouSyukei
            f.Show()
            f.RadioButtonTinginDaichou.Checked = True
            Dim preview As PPLib.frmPreview = Nothing
            Answer(Of PPLib.frmPreview)(Sub(p)
                                            preview = p
                                            p.Close()
                                        End Sub, Sub() f.ButtonPrint.PerformClick())
            ' The print has the same rows: on 本部's page each holds its label under **氏名 and its
            ' total under **合計.
            Dim page As AdvanceSoftware.VBReport7.Xls.XlsDocumentPage = preview.ViewerControl1.Document.Pages(0)
            Dim total = Function(label As String) page.Find("**合計", 0, page.Cells.First(Function(c) c.Name = "**氏名" AndAlso Equals(c.Value, label)).Y).Value
            Assert.Equal(2048000, CInt(total("うち高年齢者以外")))
            Assert.Equal(496000, CInt(total("うち高年齢者")))
            preview.Dispose()
        End Using
    End Sub

    ''' <summary>Runs act while a timer answers the first dialog of type T that shows.</summary>
    Private Shared Sub Answer(Of T As Form)(ByVal answer As Action(Of T), ByVal act As Action)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each d As Form In Application.OpenForms
                                       If TypeOf d Is T AndAlso d.Visible Then
                                           timer.Stop()
                                           answer(CType(d, T))
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            act()
        Finally
            timer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub GetugakuHenkouTotalsThePayMonthsOfInsuredStaff()
        TestData.OpenSample()
        Dim month As Integer = ClassApplication.SyoriYear * 100 + ClassApplication.SyoriMonth
        Dim f As New FormHoken_GetugakuHenkou(month, FormHoken_GetugakuHenkouSelect.enumSyoriMode.Latest)
        Using main As Form = ShowChild(f)
            Answer(Of FormHoken_GetugakuHenkouSelect)(Sub(d)
                                                          d.RadioButtonNew.Checked = True
                                                          d.ButtonOk.PerformClick()
                                                      End Sub, Sub() f.ButtonSyuukei.PerformClick())
            ' Listing everyone, not only those due a change: 山田's three months of 352,000 average to
            ' 352,000, which grades as 360 thousand, 健保 25 and 厚年 22.
            f.CheckBoxGetugakuHenkou.Checked = False
            Assert.Equal(5, f.gridSantei.Rows.Count)
            Dim r As DataGridViewRow = f.gridSantei.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = 101)
            Assert.Equal(1056000, CInt(r.Cells(31).Value))
            Assert.Equal(352000, CInt(r.Cells(32).Value))
            Assert.Equal({360, 25, 22}, {CInt(r.Cells(15).Value), CInt(r.Cells(17).Value), CInt(r.Cells(20).Value)})
            ' The list layout heads its columns with the three months of pay.
            Dim doc = MenuDialogTests.PrintWith(Of FormHoken_SanteiKiso_PrintSelect)(Sub(d)
                                                                                          d.RadioButtonList.Checked = True
                                                                                          d.Button1.PerformClick()
                                                                                      End Sub, Sub() f.ButtonPrint.PerformClick())
            Assert.Equal({"５月", "６月", "７月"}, {"**月1", "**月2", "**月3"}.Select(Function(n) doc.Pages(0).Find(n).Value).ToArray())
            f.ButtonClose.PerformClick()
            Assert.True(f.IsDisposed)
        End Using
    End Sub

    <Fact>
    Public Sub SyoguKaizenLinksAMasterPayItemAndShowsItAgain()
        TestData.OpenSample()
        Using f As New FormMas_SyokuinPrintSyoguKaizen
            f.Show()
            ' The first 処遇改善 row is 本給 (7001); double-clicking the payroll master's 基本給 links it.
            Assert.Equal(7001, CInt(f.gridAldaZoItem.CurrentRow.Cells(0).Value))
            Dim r As DataGridViewRow = f.gridKyuyoItem.Rows.Cast(Of DataGridViewRow).First(Function(x) CStr(x.Cells(1).Value) = "基本給")
            Raise(f.gridKyuyoItem, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, r.Index))
        End Using
        Assert.Equal(1, CInt(TestData.Scalar("SELECT 給与明細ID FROM M_明細項目設定 WHERE 明細項目種類 = 5 AND 項目ID = 7001")))
        Using f As New FormMas_SyokuinPrintSyoguKaizen
            f.Show()
            Assert.Equal("基本給", f.gridAldaZoItem.Rows(0).Cells(3).Value)
        End Using
    End Sub

    ' 適用年月, shown in era form (令和6年4月), is saved back as the month it shows.
    <Fact>
    Public Sub SyokuinEditSavesTheStaffMembersDetailsOnOk()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO R_社会保険_確定 (職員ID, 決定報酬月額（健保）, 適用年月) VALUES (102, 260000, 202404)")
        Dim f As New FormMas_SyokuinEdit With {.SyokuinID = 102}
        Dim result As DialogResult = MenuDialogTests.ShowModal(f, Sub()
                                                                      Assert.Equal("102", f.TextBoxSyokuinID.Text)
                                                                      Assert.Equal("R  6. 4", f.TextBoxKaiteiMonth.Text)
                                                                      f.TextBoxSaiyouDate.Text = "2010/04/01"
                                                                      f.TextBoxBiko.Text = "夜勤あり"
                                                                      CType(f.Controls.Find("ButtonOk", True)(0), Button).PerformClick()
                                                                  End Sub)
        Assert.Equal(DialogResult.OK, result)
        Assert.Equal("夜勤あり", TestData.Scalar("SELECT 備考 FROM M_職員 WHERE 職員ID = 102"))
        Assert.Equal(New Date(2010, 4, 1), CDate(TestData.Scalar("SELECT 採用年月日 FROM M_職員 WHERE 職員ID = 102")))
        Assert.Equal("260000|202404", TestData.Scalar("SELECT 決定報酬月額（健保） || '|' || 適用年月 FROM R_社会保険_確定 WHERE 職員ID = 102"))
    End Sub

    ' The staff search answers each staff screen that opened it (WM_COPYDATA, and for 定期昇給 the
    ' search key in dwData): only 佐藤 is left.
    <Fact>
    Public Sub StaffSearchReachesTheStaffScreensThatListForIt()
        For Each t As Type In {GetType(FormOther_TeikiSyoukyu), GetType(FormMas_SyokuinJuminZei), GetType(FormMas_SyokuinKyuyoKaizen)}
            TestData.OpenSample()
            Using f As Form = CType(Activator.CreateInstance(t), Form), main As Form = ShowChild(f)
                Dim grid As DataGridView = f.Controls.Find(If(t Is GetType(FormOther_TeikiSyoukyu), "gridTeikiSyoukyu", "GridSyokuin"), True).OfType(Of DataGridView).First
                Assert.True(grid.Rows.Count > 1)
                CType(f.Controls.Find("ButtonSearch", True)(0), Button).PerformClick()
                Dim search As FormSyokuin_Search = CType(ModuleSearch.FormFindSearch(), FormSyokuin_Search)
                search.TextBoxSearch.Text = "ｻﾄｳ"
                search.ButtonExec.PerformClick()
                Assert.Equal({"佐藤 花子"}, grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)).ToArray)
                search.Close()
            End Using
        Next
    End Sub

    <Fact>
    Public Sub SikakuNoticesPrintTheStaffWhoseDateFallsInThePeriod()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格取得年月日) VALUES (104, 20240401)")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格喪失年月日) VALUES (106, 20231001)")
        ' The office as 事業所情報 registers it.
        ClassDatabase.DB.Execute("INSERT INTO M_事業所 (ID, 事業所名, 事業主名, 郵便番号, 所在地, 電話番号, 厚生年金_事業所番号) VALUES (1, 'さくら会', '桜 一郎', '160-0023', '東京都新宿区', '03-1234-5678', '12345')")
        ' As FormMainMenu opens each: the period, the staff found in it, then the screen, whose
        ' print fills the notice.
        Dim syutoku As New FormHoken_SikakuSyutoku With {.StartDate = 20240401, .EndDate = 20240430}
        Dim sousitu As New FormHoken_SikakuSousitu With {.StartDate = 20231001, .EndDate = 20231031}
        For Each c In {New With {.Form = CType(syutoku, Form), .Mode = ClassDatabase.enumHokenSikakuSousitu.Sikaku, .Grid = "gridSyutoku", .Sheet = "被保険者資格取得届", .Name = "高橋 美咲", .Table = "R_社会保険_資格"},
                       New With {.Form = CType(sousitu, Form), .Mode = ClassDatabase.enumHokenSikakuSousitu.Sousitu, .Grid = "gridSousitu", .Sheet = "被保険者資格喪失届", .Name = "伊藤 健", .Table = "R_社会保険_喪失"}}
            Dim f As Form = c.Form
            Assert.True(ClassDatabase.SetSikakuSyutokuSousituSyokuin(c.Mode, CInt(CallByName(f, "StartDate", CallType.Get)), CInt(CallByName(f, "EndDate", CallType.Get)), False))
            Using main As Form = ShowChild(f)
                Assert.Equal(1, CType(f.Controls.Find(c.Grid, True)(0), DataGridView).Rows.Count)
                Dim preview As PPLib.frmPreview = Nothing
                Answer(Of PPLib.frmPreview)(Sub(p)
                                                preview = p
                                                p.Close()
                                            End Sub, Sub() CType(f.Controls.Find("ButtonPrint", True)(0), Button).PerformClick())
                Dim page As AdvanceSoftware.VBReport7.Xls.XlsDocumentPage = preview.ViewerControl1.Document.Pages(0)
                Assert.Equal(c.Sheet, page.SheetName)
                Assert.Equal("さくら会", page.Find("**事業所名称").Value)
                Assert.Equal(c.Name, page.Find("**被保険者氏名_1").Value)
                preview.Dispose()
                ' A print box unticked on screen is kept in the table that the print reads.
                CType(f.Controls.Find(c.Grid, True)(0), DataGridView).Rows(0).Cells(0).Value = False
                Assert.Equal(0, CInt(TestData.Scalar("SELECT 印刷フラグ FROM " & c.Table)))
            End Using
        Next
        ' A monthly pay entered (in thousands) on 資格取得届 shows again when the list is read anew.
        Using f As New FormHoken_SikakuSyutoku With {.StartDate = 20240401, .EndDate = 20240430}, main As Form = ShowChild(f)
            f.gridSyutoku.Rows(0).Cells(9).Value = 300
        End Using
        Using f As New FormHoken_SikakuSyutoku With {.StartDate = 20240401, .EndDate = 20240430}, main As Form = ShowChild(f)
            Assert.Equal(300, CInt(f.gridSyutoku.Rows(0).Cells(9).Value))
        End Using
    End Sub

    <Fact>
    Public Sub SyoyoShiharaiListsTheLatestBonusOfInsuredStaff()
        TestData.OpenSample()
        Using f As New FormHoken_SyoyoShiharai, main As Form = ShowChild(f)
            ' June's bonus, as the pension notice takes it: the amount and its thousands.
            Dim r As DataGridViewRow = f.gridSantei.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(1).Value) = 101)
            Assert.Equal(4, f.gridSantei.Rows.Count)
            Assert.Equal({640000, 640000, 640}, {CInt(r.Cells(7).Value), CInt(r.Cells(9).Value), CInt(r.Cells(10).Value)})
            ' The printed notice gives the pay day's 令和 year one digit a box: 0 and 6.
            Dim page As AdvanceSoftware.VBReport7.Xls.XlsDocumentPage = MenuDialogTests.PrintWith(Of FormHoken_SyoyoShiharai_PrintSelect)(Sub(d)
                                                                                                                                              d.RadioButtonSyoyoShiharai.Checked = True
                                                                                                                                              d.Button1.PerformClick()
                                                                                                                                          End Sub, Sub() f.ButtonPrint.PerformClick()).Pages(0)
            Assert.Equal({"0", "6"}, {page.Find("**年11").Value, page.Find("**年21").Value})
            ' The staff search leaves only the staff found.
            f.ButtonSearch.PerformClick()
            Dim search As FormSyokuin_Search = CType(ModuleSearch.FormFindSearch(), FormSyokuin_Search)
            search.TextBoxSearch.Text = "ﾀｶﾊｼ"
            search.ButtonExec.PerformClick()
            Assert.Equal({"高橋 美咲"}, f.gridSantei.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells(2).Value)).ToArray)
            search.Close()
        End Using
        Assert.Equal(4, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_社会保険_賞与")))
        ' The e-filing file: a name with a character outside JIS X 0208 (髙) goes without its kanji.
        ClassDatabase.DB_KYUYO(0).SYOKUIN.Execute("UPDATE 基本情報 SET 名字 = '髙橋' WHERE 職員ID = 104")
        ClassDatabase.DB.Execute("INSERT INTO M_事業所 (ID, 事業所名, 厚生年金_整理記号_1, 厚生年金_整理記号_2) VALUES (1, 'さくら会', '01', 'ｲﾛﾊ')")
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(folder)
        Using f As New FormHoken_SyoyoShiharai, main As Form = ShowChild(f)
            CsvInto(folder, f.ButtonCsv)
        End Using
        Dim csv As String = File.ReadAllText(Path.Combine(folder, "SHFD0006.csv"), System.Text.Encoding.GetEncoding("Shift_JIS"))
        Directory.Delete(folder, True)
        Assert.Contains(",ﾔﾏﾀﾞ ﾀﾛｳ,山田　太郎,1,0640000,", csv)
        Assert.Contains(",ﾀｶﾊｼ ﾐｻｷ,,2,0420000,", csv)
        ' Born in 昭和 (5), paid on 30 June 2024 in 令和 (9).
        Assert.Contains(",5,450415,9,060630,", csv)
        ' The list's sheet holds 52 rows: 51 leave its last row for the totals, 52 send them to a
        ' sheet of their own.
        For i As Integer = 1 To 48
            ClassDatabase.DB.Execute("INSERT INTO R_社会保険_賞与 (職員ID, 賞与年月, 現金支給額) SELECT " & (1000 + i) & ", 賞与年月, 現金支給額 FROM R_社会保険_賞与 WHERE 職員ID = 101")
            ClassDatabase.DB_KYUYO(0).SYOKUIN.Execute("INSERT INTO 計算区分 (職員ID, 年金, 医療保険) VALUES (" & (1000 + i) & ", 1, 1)")
            If i < 47 Then Continue For
            Using f As New FormHoken_SyoyoShiharai, main As Form = ShowChild(f)
                Dim doc As AdvanceSoftware.VBReport7.Xls.XlsDocument = MenuDialogTests.PrintWith(Of FormHoken_SyoyoShiharai_PrintSelect)(Sub(d)
                                                                                                                                           d.RadioButtonList.Checked = True
                                                                                                                                           d.Button1.PerformClick()
                                                                                                                                       End Sub, Sub() f.ButtonPrint.PerformClick())
                Assert.Equal(i - 46, doc.Pages.Count)
                Assert.Equal((4 + i) & "名", doc.Pages.Last.Find("**氏名", 0, 51).Value)
            End Using
        Next
    End Sub

    ''' <summary>Presses a CSV button and answers its dialog with the first type and the folder; gives the messages shown.</summary>
    Private Shared Function CsvInto(ByVal folder As String, ByVal button As Button) As List(Of String)
        Return FileFormTests.Answering(DialogResult.Yes, Sub() button.PerformClick(),
                                       Sub(d)
                                           Dim c As FormHoken_SanteiKiso_CsvSelect = CType(d, FormHoken_SanteiKiso_CsvSelect)
                                           c.ComboBoxType.SelectedIndex = 0
                                           c.TextBoxFolder.Text = folder
                                           c.ButtonOk.PerformClick()
                                       End Sub)
    End Function

    <Fact>
    Public Sub SanteiKisoAveragesAprilToJunePay()
        TestData.OpenSample()
        Using f As New FormHoken_SanteiKiso_1, main As Form = ShowChild(f)
            ' 山田: April to June at 352,000 average 352,000, graded 360 thousand (健保 25, 厚年 22)
            ' from September.
            Assert.Equal(5, f.gridSantei.Rows.Count)
            Dim r As DataGridViewRow = f.gridSantei.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(2).Value) = 101)
            Assert.Equal({1056000, 352000, 360, 25, 22, 202409}, {18, 19, 28, 30, 33, 34}.Select(Function(i) CInt(r.Cells(i).Value)).ToArray)
            ' 合計 counts the rows made on opening; the e-filing file is made from them as computed
            ' (no 現物 entered).
            Assert.Equal("合計 5名", f.LabelSanteiCount.Text)
            Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"))
            Directory.CreateDirectory(folder)
            ' Without the office's row there is no employer line, and no file.
            Assert.Contains("算定基礎データの作成に失敗しました。", CsvInto(folder, f.ButtonCsv))
            ClassDatabase.DB.Execute("INSERT INTO M_事業所 (ID, 事業所名, 厚生年金_整理記号_1, 厚生年金_整理記号_2, 厚生年金_事業所番号) VALUES (1, 'さくら会', '01', 'ｲﾛﾊ', '12345')")
            ' A back payment takes two fields (amount, sign), and none takes two empty ones.
            ClassDatabase.DB.Execute("UPDATE R_社会保険_月額変更届 SET 遡及支払額 = -1500 WHERE 職員ID = 101")
            Assert.Contains("5件作成しました。", CsvInto(folder, f.ButtonCsv))
            Dim lines As String() = File.ReadAllLines(Directory.GetFiles(folder)(0))
            Assert.Single(lines.Skip(lines.Length - 5).Select(Function(l) l.Count(Function(ch) ch = ","c)).Distinct)
            Directory.Delete(folder, True)
            ' A click that unticks 山田's 改定 box, then a click on another cell: one tick, one less.
            For Each c As Drawing.Rectangle In {f.gridSantei.GetCellDisplayRectangle(0, r.Index, False), f.gridSantei.GetCellDisplayRectangle(2, 0, False)}
                For Each name As String In {"OnMouseDown", "OnMouseUp", "OnMouseClick"}
                    Raise(f.gridSantei, name, New MouseEventArgs(MouseButtons.Left, 1, c.X + c.Width \ 2, c.Y + c.Height \ 2, 0))
                Next
            Next
            Assert.Equal("合計 4名", f.LabelSanteiCount.Text)
            ' ３月平均等の修正 takes the average again from the three months (no 現物 entered).
            FileFormTests.Answering(DialogResult.Yes, Sub() f.ButtonSyuukei.PerformClick(),
                                    Sub(d)
                                        Dim s As FormHoken_ReSyukei = CType(d, FormHoken_ReSyukei)
                                        s.RadioButton3Month.Checked = True
                                        s.ButtonExecute.PerformClick()
                                    End Sub)
            Assert.Equal(352000, CInt(TestData.Scalar("SELECT [3月平均] FROM R_社会保険_月額変更届 WHERE 職員ID = 101")))
        End Using
        Assert.Equal(4, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_社会保険_月額変更届 WHERE 改定 <> 0")))
    End Sub

    <Fact>
    Public Sub YukyuFuyoTotalsTheCarriedAndGrantedDays()
        TestData.OpenSample()
        Using f As New FormOther_YukyuFuyo, main As Form = ShowChild(f)
            Dim r As DataGridViewRow = f.gridYukyu.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(0).Value) = 101)
            ' 繰越日数 and 付与日数 are saved and summed into 総日数.
            r.Cells(9).Value = 3
            r.Cells(11).Value = 10
            Assert.Equal(13, CDbl(r.Cells(12).Value))
        End Using
        Assert.Equal(13, CDbl(TestData.Scalar("SELECT 合計日数 FROM R_有給管理 WHERE 職員ID = 101")))
        Assert.Equal(3, CDbl(TestData.Scalar("SELECT 繰越日数 FROM R_有給管理 WHERE 職員ID = 101")))
    End Sub

    <Fact>
    Public Sub YukyuKanriCommentSavesTheNoteCutTo255Bytes()
        TestData.OpenSample()
        Dim f As New FormOther_YukyuKanriComment With {.SyokuinID = 105, .SyokuinName = "田中 恵子", .SyoriNendo = 2024, .KinmuSyubetu = 1}
        MenuDialogTests.ShowModal(f, Sub()
                                         ' 200 double-byte characters are 400 bytes; 127 of them fit in 255.
                                         f.TextBoxBiko.Text = New String("あ"c, 200)
                                         f.TextBoxBiko.Modified = True
                                         GetType(Control).GetMethod("OnValidated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TextBoxBiko, New Object() {EventArgs.Empty})
                                         ' A start time that is no time keeps the focus (and the form open): text, or digits past 23:59.
                                         For Each typed As String In {"abc", "2560", ""}
                                             f.TextBoxStartTime_1.Text = typed
                                             Dim validating As New System.ComponentModel.CancelEventArgs
                                             GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.TextBoxStartTime_1, New Object() {validating})
                                             Assert.Equal(typed <> "", validating.Cancel)
                                         Next
                                         ' 削除 on the blank row offered at the top (no 年月日 yet) removes it.
                                         Assert.Equal({"を削除してもよろしいですか？"}, FileFormTests.Answering(DialogResult.Yes, Sub() Raise(f.gridComment, "OnCellContentClick", New DataGridViewCellEventArgs(5, 0))))
                                         Assert.Equal(0, f.gridComment.Rows.Count)
                                         f.Close()
                                     End Sub)
        Assert.Equal(New String("あ"c, 127), TestData.Scalar("SELECT 備考 FROM R_契約勤務形態 WHERE 職員ID = 105 AND 処理年度 = 2024"))
    End Sub

    <Fact>
    Public Sub YukyuKanriEditCountsWorkDaysForPartTimeAndDaysOffForFullTime()
        TestData.OpenSample()
        Using f As New FormOther_YukyuKanri, main As Form = ShowChild(f)
            For Each c In {New With {.ID = 105, .Text = "出勤日数計算"}, New With {.ID = 101, .Text = "公休計算"}}
                Dim r As DataGridViewRow = f.gridYukyu.Rows.Cast(Of DataGridViewRow).First(Function(x) CInt(x.Cells(0).Value) = c.ID)
                Dim shown As String = Nothing
                f.gridYukyu.CurrentCell = r.Cells(1)
                Answer(Of FormOther_YukyuKanriEdit)(Sub(d)
                                                        shown = d.ButtonSyukkin.Text
                                                        d.Close()
                                                    End Sub, Sub() Raise(f.gridYukyu, "OnCellDoubleClick", New DataGridViewCellEventArgs(1, r.Index)))
                Assert.Equal(c.Text, shown)
            Next
        End Using
    End Sub

    <Fact>
    Public Sub KyuyoKaizenSyozokuKeepsTheDepartmentsLeftOut()
        TestData.OpenSample()
        Dim f As New FormOther_KyuyoKaizenSyozoku
        Assert.Equal(DialogResult.OK, MenuDialogTests.ShowModal(f, Sub()
                                                                       f.gridSyozoku.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(2).Value) = "本部").Cells(0).Value = False
                                                                       f.ButtonOk.PerformClick()
                                                                   End Sub))
        Assert.Equal(1, CInt(TestData.Scalar("SELECT 除外 FROM S_給与改善所属 WHERE 所属名 = '本部'")))
        Assert.Equal(0, CInt(TestData.Scalar("SELECT 除外 FROM S_給与改善所属 WHERE 所属名 = '第一事業所'")))
        f = New FormOther_KyuyoKaizenSyozoku
        MenuDialogTests.ShowModal(f, Sub()
                                         Assert.Equal({False, True, True}, f.gridSyozoku.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells(0).Value)).ToArray)
                                         f.Close()
                                     End Sub)
    End Sub

    ''' <summary>Types text into a box key by key, as far as its KeyPress handlers let each key in.</summary>
    Private Shared Sub Type(ByVal box As TextBox, ByVal text As String)
        For Each c As Char In text
            Dim e As New KeyPressEventArgs(c)
            GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, New Object() {e})
            If Not e.Handled AndAlso Not Char.IsControl(c) Then box.SelectedText = c
        Next
    End Sub

    <Fact>
    Public Sub PrintMarginKeepsTheSignedOffsetsTyped()
        TestData.OpenSample()
        Using f As New FormNen_Sinkoku
            f.Show()
            Answer(Of FormPrint_Margin)(Sub(d)
                                            d.TextBoxLeft.Clear()
                                            d.TextBoxTop.Clear()
                                            Type(d.TextBoxLeft, "-3" & vbCr)
                                            Type(d.TextBoxTop, "12" & vbCr)
                                            Assert.Equal({"-3", "12"}, {d.TextBoxLeft.Text, d.TextBoxTop.Text})
                                            d.TextBoxTop.Text = "5"
                                            d.ButtonOk.PerformClick()
                                        End Sub, Sub() f.ButtonPrintMargin.PerformClick())
        End Using
        Assert.Equal({"-3", "5"}, {ModuleIniFile.GetiniFile("NENCHO", "MARGIN_LEFT", ""), ModuleIniFile.GetiniFile("NENCHO", "MARGIN_TOP", "")})
    End Sub

    <Fact>
    Public Sub TinginDaichoShiharaiBiKeepsThePayDaysChanged()
        TestData.OpenSample()
        ' A bonus paid in February: the day changed on its row goes to that bonus, not to the bonus
        ' whose number is the month.
        ClassDatabase.DB_KYUYO(0).KYUYO.Execute("UPDATE 事業所データ SET 賞与支給日1（月） = 2, 賞与支給日1（日） = 10")
        Dim bonus As New FormOther_TinginDaichoShiharaiBi With {.SyoriYear = 2024}
        MenuDialogTests.ShowModal(bonus, Sub()
                                             bonus.gridSyoyo.Rows(0).Cells(1).Value = 20
                                             bonus.Close()
                                         End Sub)
        Assert.Equal("220|1210", TestData.Scalar("SELECT 賞与支払日1 || '|' || 賞与支払日2 FROM P_賃金台帳_支払日 WHERE 処理年 = 2024"))
        Dim days = Function() As String()
                       Dim shown As String() = Nothing
                       Dim f As New FormOther_TinginDaichoShiharaiBi With {.SyoriYear = 2024}
                       MenuDialogTests.ShowModal(f, Sub()
                                                        shown = f.gridKyuyo.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(0).Value.ToString & ":" & If(r.Cells(1).Value, "").ToString).ToArray
                                                        f.gridKyuyo.Rows(0).Cells(1).Value = 20
                                                        f.Close()
                                                    End Sub)
                       Return shown
                   End Function
        ' The office's pay day (25th) for every month until one is changed; the change is kept.
        Assert.Equal(Enumerable.Range(1, 12).Select(Function(m) (202400 + m).ToString & ":25").ToArray, days())
        Assert.Equal({"202401:20", "202402:25"}, days().Take(2).ToArray)
    End Sub

    <Fact>
    Public Sub MentenanceEmptiesTheLinkageTablesButKeepsTheReferenceOnes()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 備考) VALUES (101, 'x')")
        Dim grades As Integer = CInt(TestData.Scalar("SELECT COUNT(*) FROM M_社会保険料額"))
        Dim f As New FormMentenance
        MenuDialogTests.ShowModal(f, Sub()
                                         Assert.Equal(2, FileFormTests.Answering(DialogResult.Yes, Sub() f.buttonDbInitialize.PerformClick()).Count)
                                         f.Close()
                                     End Sub)
        Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_職員")))
        Assert.Equal(grades, CInt(TestData.Scalar("SELECT COUNT(*) FROM M_社会保険料額")))
        Assert.True(grades > 0)
    End Sub

    <Fact>
    Public Sub NoticePeriodDialogTakesTheDatesTyped()
        Dim f As New FormHoken_SyutokuSousitu_Kikan
        Assert.Equal(DialogResult.OK, MenuDialogTests.ShowModal(f, Sub()
                                                                       f.TextBoxStartDate.Clear()
                                                                       f.TextBoxEndDate.Clear()
                                                                       ' Letters other than the era marks are refused.
                                                                       Type(f.TextBoxStartDate, "2024/x04/01")
                                                                       Type(f.TextBoxEndDate, "2024.4.30")
                                                                       Assert.Equal("2024/04/01", f.TextBoxStartDate.Text)
                                                                       f.ButtonOk.PerformClick()
                                                                   End Sub))
        Assert.Equal({20240401, 20240430}, {f.StartDate, f.EndDate})
    End Sub

End Class
