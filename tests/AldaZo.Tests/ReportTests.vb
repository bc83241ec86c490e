Imports System.Text
Imports System.Reflection
Imports AdvanceSoftware.VBReport7.Xls

Public Class ReportTests
    ''' <summary>
    ''' Runs a print that ends in the modal preview; returns that preview once it has shown and been
    ''' closed (its title, page count and Document stay readable).
    ''' </summary>
    Private Shared Function PrintToPreview(ByVal print As Action) As PPLib.frmPreview
        Dim shown As PPLib.frmPreview = Nothing
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If TypeOf f Is PPLib.frmPreview AndAlso f.Visible Then
                                       t.Stop()
                                       shown = CType(f, PPLib.frmPreview)
                                       shown.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            print()
        Finally
            t.Dispose()
        End Try
        Assert.NotNull(shown)
        Return shown
    End Function

    ' 法定調書合計表 for 2023 (the first year with a December): one row a month (5 paid in January,
    ' amount = taxable + social insurance), each bonus row after its month, then the subtotal.
    ' Section 2 counts the 年調 rows: 103 without tax, 101 and 102 adjusted (甲欄), 105 not (乙欄),
    ' 106 left in 2023.
    <Fact>
    Public Sub WithholdingTotalsReportSumsEachMonthAndBonus()
        TestData.OpenSample()
        ClassDatabase.DB_KYUYO(1).KYUYO.Execute("UPDATE 年調 SET 源泉所得税計 = 0 WHERE 職員ID = 103")
        ClassDatabase.DB_KYUYO(1).SYOKUIN.Execute("UPDATE 計算区分 SET 税金欄 = 2 WHERE 職員ID = 105")
        ' 101 (甲欄) stays and had the year-end adjustment; 106 (甲欄) left in September 2023.
        ClassDatabase.DB_KYUYO(1).KYUYO.Execute("UPDATE 年調 SET 総支払額 = 6000000 WHERE 職員ID = 101")
        ClassDatabase.DB_KYUYO(1).KYUYO.Execute("UPDATE 年調 SET 総支払額 = 3000000 WHERE 職員ID = 106")
        Using form As New FormNen_HouteiChosyo
            form.Show()
            Assert.Equal("2023年", form.ComboBoxYear.Text)
            Dim preview As PPLib.frmPreview = PrintToPreview(Sub() form.ButtonPrint.PerformClick())
            Assert.Equal(1, preview.TotalPage)
            Dim page As XlsDocumentPage = preview.ViewerControl1.Document.Pages(0)
            Assert.Equal("法定調書合計表", page.SheetName)
            Assert.Equal(preview.DocumentTitle, page.Find("**タイトル").Value)
            Assert.Equal("１月", page.Find("**支給月", 0, 0).Value)
            Assert.Equal("5", page.Find("**人数", 0, 0).Value)
            Assert.Equal(1257164L, page.Find("**支払金額", 0, 0).Value)
            Assert.Equal(37950L, page.Find("**源泉徴収額", 0, 0).Value)
            Assert.Equal("６月", page.Find("**支給月", 0, 5).Value)
            Assert.Equal("賞与", page.Find("**支給月", 0, 6).Value)
            Assert.Equal("4", page.Find("**人数", 0, 6).Value)
            Assert.Equal(2147040L, page.Find("**支払金額", 0, 6).Value)
            Assert.Equal(86400L, page.Find("**源泉徴収額", 0, 6).Value)
            Assert.Equal("小計", page.Find("**支給月", 0, 14).Value)
            Assert.Equal({"1人", "2人", "1人", "1人", "5人"}, {"**源無年調人数", "**年調人数", "**年調なし人数", "**退職者", "**合計"}.Select(Function(n) page.Find(n).Value).ToArray())
            ' 甲欄 of 5 million or more, and leavers of 2.5 million or more.
            Assert.Equal({"1", 6000000L, "1", 3000000L}, {page.Find("**人数3", 0, 0).Value, page.Find("**支払金額3", 0, 0).Value, page.Find("**人数3", 0, 2).Value, page.Find("**支払金額3", 0, 2).Value})
            preview.Dispose()
        End Using
    End Sub

    ' The same totals as CSV (the steps of ButtonCsv_Click after its save dialog): a heading line,
    ' then one line per month and bonus, through HoteiChosho.xslt, in Shift-JIS.
    <Fact>
    Public Sub WithholdingTotalsCsvWritesOneLinePerRow()
        TestData.OpenSample()
        Dim csv As String = Path.GetTempFileName()
        Using form As New FormNen_HouteiChosyo
            form.Show()
            form._csvPath = csv
            For Each name In {"CreateChousyoGokei", "XmlExport", "CsvExport"}
                GetType(FormNen_HouteiChosyo).GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, Nothing)
            Next
        End Using
        Dim lines As String() = File.ReadAllLines(csv, Encoding.GetEncoding("shift-jis"))
        File.Delete(csv)
        Dim head As String = "令和05年度 給与所得の源泉徴収票等の法定調書合計表,１　給与所得の源泉徴収合計表について,"
        Assert.Equal("タイトル,項目,区分,人数,支払金額,源泉徴収税額", lines(0))
        Assert.Equal(head & "１月,5,1257164,37950", lines(1))
        Assert.Equal(head & "賞与,4,2147040,86400", lines(7))
        Assert.Equal(head & "小計,", lines(15).Substring(0, head.Length + 3))
    End Sub
End Class
