Imports System.Reflection
Imports System.Text
Imports AdvanceSoftware.VBReport7.Xls

Public Class MenuDialogTests
    ' Opens the dialog modal, as FormMain.MdiFormShow does for a non-sizable form, and acts on it
    ' once it is shown.
    Friend Shared Function ShowModal(f As Form, act As Action) As DialogResult
        AddHandler f.Shown, Sub() act()
        Return f.ShowDialog()
    End Function

    ' Runs run() and acts once on the first open form of type T (the timer also ticks inside the
    ' modal loops that run() starts).
    Friend Shared Sub WhenOpen(Of T As Form)(act As Action(Of T), run As Action)
        Dim done As Boolean = False
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    If TypeOf f Is T AndAlso f.Visible Then
                                        tm.Stop()
                                        done = True
                                        act(CType(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
        Try
            run()
        Finally
            tm.Dispose()
        End Try
        Assert.True(done, GetType(T).Name & " did not open")
    End Sub

    ' The report that a print ends in: the layout dialog answered by choose, then the preview.
    Friend Shared Function PrintWith(Of T As Form)(choose As Action(Of T), click As Action) As XlsDocument
        Dim doc As XlsDocument = Nothing
        WhenOpen(Of T)(choose, Sub() doc = OtherFormTests.Preview(click))
        Return doc
    End Function

    <Fact>
    Public Sub SubMenusReturnTheButtonPressedAndCancelOnClose()
        ' Each sub-menu, a button on it and the MenuItem that FormMainMenu.Sonota_Click acts on.
        Dim cases As Object()() = {
            New Object() {GetType(FormNen_Menu), "ButtonHouteiChousyo", FormNen_Menu.enumMenu.HouteiChousyo},
            New Object() {GetType(FormNen_Menu), "ButtonShinkoku", FormNen_Menu.enumMenu.Shinkoku},
            New Object() {GetType(FormOther_RoudouMenu), "ButtonKakuteiHokenryou", FormOther_RoudouMenu.enumMenu.KakuteiHokenryou},
            New Object() {GetType(FormOther_RoudouMenu), "ButtonTaisyokuTingin", FormOther_RoudouMenu.enumMenu.TaisyokuTingin},
            New Object() {GetType(FormOther_YukyuMenu), "ButtonKanri", FormOther_YukyuMenu.enumMenu.Kanri},
            New Object() {GetType(FormOther_YukyuMenu), "ButtonFuyo", FormOther_YukyuMenu.enumMenu.Fuyo}}
        For Each c In cases
            Using f As Form = CType(Activator.CreateInstance(CType(c(0), Type)), Form)
                Assert.NotEqual(FormBorderStyle.Sizable, f.FormBorderStyle)
                Assert.Equal(DialogResult.OK, ShowModal(f, Sub() CType(f.Controls.Find(CStr(c(1)), False)(0), Button).PerformClick()))
                Assert.Equal(CInt(c(2)), CInt(CallByName(f, "MenuItem", CallType.Get)))
            End Using
            Using f As Form = CType(Activator.CreateInstance(CType(c(0), Type)), Form)
                Assert.Equal(DialogResult.Cancel, ShowModal(f, Sub() f.Close()))
            End Using
        Next
    End Sub

    ' The program started on the sample data: その他 → 年末処理 on its button menu opens the
    ' year-end menu modal, then the screen chosen there, and the menu again until it is closed.
    <Fact>
    Public Sub YearEndMenuOpensTheScreenChosen()
        Dim folder As String = TestData.NewDataFolder()
        ' A first read makes the ini folder (as the program's first read does); then FormMain_Shown
        ' finds the sample data through ENV.
        ModuleIniFile.GetiniFile("ENV", "COOP_DATA")
        ModuleIniFile.PutiniFile("ENV", "COOP_DATA", Path.Combine(folder, ClassDatabase.DB_NAME))
        ModuleIniFile.PutiniFile("ENV", "KYUYO_DATA", Path.Combine(folder, "2024"))
        Using main As New FormMain
            main.Show()
            Dim until As Date = Now.AddSeconds(30)
            Do Until main.MdiChildren.OfType(Of FormMainMenu)().Any() OrElse Now > until
                Application.DoEvents()
            Loop
            Dim button As Button = AllButtons(main.MdiChildren.OfType(Of FormMainMenu)().First()).First(Function(b) b.Text = "年末処理")
            Dim seen As New List(Of Form)
            Dim tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    For Each f As Form In Application.OpenForms
                                        If (TypeOf f Is FormNen_Menu OrElse TypeOf f Is FormNen_HouteiChosyo) AndAlso f.Visible AndAlso Not seen.Contains(f) Then
                                            seen.Add(f)
                                            If seen.Count = 1 Then CType(f, FormNen_Menu).ButtonHouteiChousyo.PerformClick() Else f.Close()
                                            Exit For
                                        End If
                                    Next
                                End Sub
            tm.Start()
            button.PerformClick()
            tm.Dispose()
            Assert.Equal({"FormNen_Menu", "FormNen_HouteiChosyo", "FormNen_Menu"}, seen.Select(Function(f) f.GetType().Name))
        End Using
    End Sub

    Private Shared Function AllButtons(c As Control) As IEnumerable(Of Button)
        Return c.Controls.OfType(Of Button)().Concat(c.Controls.Cast(Of Control)().SelectMany(Function(x) AllButtons(x)))
    End Function

    <Fact>
    Public Sub VersionBoxShowsTitleAndVersion()
        Using f As New FormHelp_Version
            ShowModal(f, Sub() f.ButtonOk.PerformClick())
            Assert.Equal("給与連携システム", f.LabelTitle.Text)
            Assert.Equal("バージョン：" & GetType(FormHelp_Version).Assembly.GetName().Version.ToString(), f.LabelVersion.Text)
        End Using
    End Sub
    ' 算定基礎, 常勤賞与 and 定期昇給 print the layout chosen; the bonus layout is offered again
    ' next time.
    <Fact>
    Public Sub ListPrintsUseTheLayoutChosen()
        TestData.OpenSample()
        ' The 算定基礎届 heads its pages with the office registered under 事業所情報.
        ClassDatabase.DB.Execute("INSERT INTO M_事業所 (ID, 事業所名, 郵便番号, 電話番号) VALUES (1, '本部', '160-0023', '03-1234-5678')")
        Using f As New FormHoken_SanteiKiso_1
            f.Show()
            Dim doc = PrintWith(Of FormHoken_SanteiKiso_PrintSelect)(Sub(d)
                                                                          d.RadioButtonSanteiKiso.Checked = True
                                                                          d.Button1.PerformClick()
                                                                      End Sub, Sub() f.ButtonPrint.PerformClick())
            Assert.Equal("被保険者報酬月額算定基礎届", doc.Pages(0).SheetName)
        End Using
        Using f As New FormSyoyo_Joukin
            f.Show()
            Dim doc = PrintWith(Of FormSyoyo_JoukinPrint)(Sub(d)
                                                               d.RadioButtonYousiki_2.Checked = True
                                                               d.ButtonOk.PerformClick()
                                                           End Sub, Sub() f.ButtonLisyPrint.PerformClick())
            Assert.Equal("常勤勤怠集計表(2)", doc.Pages(0).SheetName)
            Dim again As Boolean = False
            WhenOpen(Of FormSyoyo_JoukinPrint)(Sub(d)
                                                   again = d.RadioButtonYousiki_2.Checked
                                                   d.ButtonClose.PerformClick()
                                               End Sub, Sub() f.ButtonLisyPrint.PerformClick())
            Assert.True(again)
        End Using
        Using f As New FormOther_TeikiSyoukyu
            f.Show()
            Dim doc = PrintWith(Of FormOther_TeikiSyoukyuPrint)(Sub(d)
                                                                     d.RadioButtonYousiki_1.Checked = True
                                                                     d.ButtonOk.PerformClick()
                                                                 End Sub, Sub() f.ButtonListPrint.PerformClick())
            Assert.Equal("定期昇給集計", doc.Pages(0).SheetName)
            Assert.NotNull(doc.Pages(0).Find("**配属名", 0, 0))
        End Using
    End Sub

    ' 通知印刷 prints the month, reasons and date of its dialog; 料率変更 alone makes it 『変更』.
    <Fact>
    Public Sub NoticePrintUsesTheMonthReasonsAndDateChosen()
        TestData.OpenSample()
        Using f As New FormMas_SyokuinHoken
            f.Show()
            Dim doc = PrintWith(Of FormMas_SyokuinHokenPrintSelect)(Sub(d)
                                                                         d.TextBoxYear.Text = "2024"
                                                                         d.TextBoxMonth.Text = "10"
                                                                         d.CheckBoxRiyu_2.Checked = True
                                                                         d.TextBoxPrintDate.Text = "令和6年10月1日"
                                                                         d.ButtonOk.PerformClick()
                                                                     End Sub, Sub() f.ButtonPrintTuti.PerformClick())
            Dim page As XlsDocumentPage = doc.Pages(0)
            Assert.Equal("令和6年10月分給与より次の通り『変更』となりましたので通知します。", page.Find("**通知_1_2").Value)
            Assert.Equal("料率変更".PadRight(24), page.Find("**理由_1").Value)
            Assert.Equal("令和6年10月1日", page.Find("**印刷年月日_1").Value)
            ' Two notices a sheet; 伊藤 opens 第一事業所's first sheet and shares it with the next.
            Assert.Equal({"田中 恵子　様", "山田 太郎　様", "伊藤 健　様", "佐藤 花子　様", "高橋 美咲　様", "鈴木 一郎　様"}, doc.Pages.SelectMany(Function(p) {p.Find("**氏名_1")?.Value, p.Find("**氏名_2")?.Value}).ToArray())
        End Using
    End Sub

    ' 取込 reads back what CSV出力 of the 年金・保険 screen wrote: with the stored values cleared,
    ' importing the file restores them, so a second export gives the same file.
    <Fact>
    Public Sub ImportStoresWhatTheExportWrote()
        TestData.OpenSample()
        ClassDatabase.DB.Execute("DELETE FROM M_職員 WHERE 職員ID = 101")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 被保険者整理番号, 資格取得年月日) VALUES (101, '12', 20000401)")
        ClassDatabase.DB.Execute("INSERT INTO R_社会保険_確定 (職員ID, 適用年月, 従前等級（健保）, 従前報酬月額（健保）, 決定等級（健保）, 決定報酬月額（健保）, 決定等級（厚年）, 決定報酬月額（厚年）) VALUES (101, 202409, 22, 300000, 50, 1390000, 32, 650000)")
        Using f As New FormMas_SyokuinHoken
            Dim before As String() = ExportCsv(f)
            Assert.Contains(before, Function(l) l.StartsWith("101,") AndAlso l.Contains(",12,平成12年4月1日,300,22,,,""1,390"",50,650,32,令和6年9月"))
            ClassDatabase.DB.Execute("DELETE FROM R_社会保険_確定")
            ClassDatabase.DB.Execute("UPDATE M_職員 SET 被保険者整理番号 = NULL, 資格取得年月日 = NULL")
            Using import As New FormMas_SyokuinHokenImport
                Assert.Equal(before.Length - 1, import.ImportCsv(Path.Combine(Path.GetTempPath(), "menus-syaho.csv")))
            End Using
            Assert.Equal(before, ExportCsv(f))
            Assert.Equal(20000401, CInt(TestData.Scalar("SELECT 資格取得年月日 FROM M_職員 WHERE 職員ID = 101")))
            Assert.Equal(1390000, CInt(TestData.Scalar("SELECT 決定報酬月額（健保） FROM R_社会保険_確定 WHERE 職員ID = 101")))
        End Using
    End Sub

    ' The steps of FormMas_SyokuinHoken.ButtonCsv_Click after its save dialog, for every staff member.
    Private Shared Function ExportCsv(f As FormMas_SyokuinHoken) As String()
        Dim all As New ModuleComboListBox.ComboItem("全て", -1)
        Dim t As Type = GetType(FormMas_SyokuinHoken)
        Dim rs As Object = t.GetMethod("CreatePrintList", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {all, all})
        t.GetMethod("XmlExport", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {rs})
        Dim csv As String = Path.Combine(Path.GetTempPath(), "menus-syaho.csv")
        Call New ClassCsvXslt("SyokuinSyaho.xslt", "SyokuinSyaho.xml", csv).CsvExport()
        Return File.ReadAllLines(csv, Encoding.GetEncoding("shift-jis"))
    End Function
End Class
