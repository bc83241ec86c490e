Imports System.Reflection
Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' The monthly, bonus and accounting forms on the sample data (processing month 2024/07): each
''' computes or lists the month's figures and prints them; an empty month gives its message.
''' </summary>
Public Class MonthlyFormTests

    ' The document of the preview that click ends in (FormPrint_Syozoku, when it asks, answered
    ' with byDept).
    Private Shared Function Print(click As Action, Optional byDept As Boolean = False) As XlsDocument
        ' doc stays Nothing unless a tick finds a visible preview, so the NotNull check below
        ' fails the test when the click never reaches a preview.
        Dim doc As XlsDocument = Nothing
        ' A Windows Forms timer ticks on the UI thread through the message loop, which the modal
        ' dialogs opened by click keep running. Its handler can therefore act on those dialogs
        ' while click is still blocked.
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               ' OpenForms is copied to an array first because closing a form
                               ' inside the loop changes the collection being enumerated.
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                   ' Forms that are not visible are skipped, so a dialog is acted
                                   ' on only once it is on screen.
                                   If TypeOf f Is FormPrint_Syozoku AndAlso f.Visible Then
                                       ' The timer keeps running after the department dialog is
                                       ' answered, so a later tick can take the preview that
                                       ' follows.
                                       CType(f, FormPrint_Syozoku).CheckBoxSyozoku.Checked = byDept
                                       CType(f, FormPrint_Syozoku).ButtonOk.PerformClick()
                                   ElseIf TypeOf f Is PPLib.frmPreview AndAlso f.Visible Then
                                       ' The document is read before Close, while the preview
                                       ' still holds it. Closing the modal preview is what lets
                                       ' click return.
                                       doc = CType(f, PPLib.frmPreview).ViewerControl1.Document
                                       f.Close()
                                   End If
                               Next
                           End Sub
        ' The timer is started before click because click does not return while its dialogs are
        ' open. A timer started afterwards would never get a chance to answer them.
        t.Start()
        Try
            click()
        Finally
            ' Disposing in Finally stops the timer even if click throws, so it cannot act on the
            ' forms of a later test.
            t.Dispose()
        End Try
        Assert.NotNull(doc)
        Return doc
    End Function

    ''' <summary>
    ''' Returns the MDI container so the caller's Using can dispose it together with the child.
    ''' </summary>
    Private Shared Function ShowChild(f As Form) As Form
        Dim main As New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1024, 768)}
        main.Show()
        f.MdiParent = main
        f.Show()
        ' Processes the messages queued by showing both forms before the test reads the child's
        ' controls.
        Application.DoEvents()
        Return main
    End Function

    ' Rates (per mille ×1000): health 49.9 + 49.9, care 8.2 + 8.2, pension 91.5 + 91.5.
    ' 山田 (101, 54, care) is graded 320,000 until his new 340,000 applies in 2024/09; 高橋 (104, 29)
    ' has 220,000 from 2024/04. Health = grade × rate / 1000, the employee half rounded at .5 down:
    ' 101: 320,000 × 116.2‰ = 37,184 → 18,592; pension 320,000 × 183‰ = 58,560 → 29,280.
    ' 104: 220,000 × 99.8‰ = 21,956 → 10,978; pension 220,000 × 183‰ = 40,260 → 20,130.
    <Fact>
    Public Sub SyahoComputesTheMonthsPremiumsAndPrintsThem()
        TestData.OpenSample()
        ' With no premium rates and no grades in the sample data, the screen has no staff to
        ' compute. Its only message is the one asserted, and the grid stays empty.
        Assert.Equal({"社会保険料を計算する職員がありませんでした。"}, FileFormTests.Answering(DialogResult.OK, Sub()
                                                                          Using f As New FormKyuyo_Syaho, main As Form = ShowChild(f)
                                                                              Assert.Equal(0, f.gridSyaho.Rows.Count)
                                                                          End Using
                                                                      End Sub).ToArray())
        ClassDatabase.DB.Execute("INSERT INTO M_健康保険 VALUES (1, 202403, 20240301, 49900, 49900, 49900, 49900, 8200, 8200, 8200, 8200, 3600)")
        ClassDatabase.DB.Execute("INSERT INTO M_厚生年金 VALUES (1, 201709, 91500, 91500, 91500, 91500)")
        ClassDatabase.DB.Execute("INSERT INTO R_社会保険_確定 (職員ID, 適用年月, 従前報酬月額（健保）, 従前報酬月額（厚年）, 決定報酬月額（健保）, 決定報酬月額（厚年）) VALUES (101, 202409, 320000, 320000, 340000, 340000)")
        ClassDatabase.DB.Execute("INSERT INTO R_社会保険_確定 (職員ID, 適用年月, 決定報酬月額（健保）, 決定報酬月額（厚年）) VALUES (104, 202404, 220000, 220000)")
        Using f As New FormKyuyo_Syaho, main As Form = ShowChild(f)
            ' Each row becomes an array of its cell values as strings, so a whole row is compared
            ' in one assert. c.Value.ToString needs every cell to hold a value.
            Dim rows = f.gridSyaho.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value.ToString).ToArray()).ToArray()
            ' The columns are: ID, department, name, health grade, health full, employer share,
            ' employee share, pension grade, pension full, employer share, employee share. Because
            ' 37,184 is even, the two halves are equal.
            Assert.Equal({"101", "本部", "山田 太郎", "320000", "37184", "18592", "18592", "320000", "58560", "29280", "29280"}, rows(0))
            Assert.Equal({"104", "第一事業所", "高橋 美咲", "220000", "21956", "10978", "10978", "220000", "40260", "20130", "20130"}, rows(1))
            ' Single() also asserts that the print is exactly one page.
            Dim page As XlsDocumentPage = Print(Sub() f.ButtonPrint.PerformClick()).Pages.Single()
            Assert.Equal("2024年7月分", page.Find("**処理年月").Value)
            ' The third argument of Find selects the detail line: 0 is 山田, 1 is 高橋, and 2 is the
            ' 合計 line.
            Assert.Equal("高橋 美咲", page.Find("**氏名", 0, 1).Value)
            Assert.Equal("合計", page.Find("**所属", 0, 2).Value)
            ' 29,570 = 18,592 + 10,978, the employees' health shares of both staff members.
            Assert.Equal(29570.0, page.Find("**健保個人", 0, 2).Value)
            ' 49,410 = 29,280 + 20,130, the employers' pension shares.
            Assert.Equal(49410.0, page.Find("**厚年事業主", 0, 2).Value)
        End Using
        ' The July row exists in R_給与月次_社会保険 after the form is closed, so the computed premiums
        ' were stored there.
        Assert.Equal(18592.0, CDbl(TestData.Scalar("SELECT 健保_個人 FROM R_給与月次_社会保険 WHERE 職員ID = 101 AND 処理年月 = 202407")))
    End Sub

    ' July 2024 pay of 101-105 (106 left in 2023): 基本給 = 支給1, 健康保険 (明細項目 31) = 控除1,
    ' 厚生年金 (32) = 控除2 = (基本給 + 手当) × 915 / 10000, cut to yen: 本部 31,110 + 10,980.
    <Fact>
    Public Sub PayrollSummaryTotalsEachItemByDepartmentAndAll()
        TestData.OpenSample()
        Using f As New FormKyuyo_Syukei
            f.Show()
            Dim last As DataGridViewRow = f.gridSyukei.Rows(f.gridSyukei.Rows.Count - 1)
            ' The grid's last row carries the overall net pay. Cells 1 and 2 hold the item name
            ' and the amount.
            Assert.Equal({"差引支給額", "1014928"}, {CStr(last.Cells(1).Value), CStr(last.Cells(2).Value)})
            ' Passing True answers the department question, so the print gives one page per
            ' department and then a 合計 page.
            Dim doc As XlsDocument = Print(Sub() f.ButtonPrint.PerformClick(), True)
            Assert.Equal({"本部", "第一事業所", "合計"}, doc.Pages.Select(Function(p) CStr(p.Find("**所属名").Value)).ToArray())
            Assert.Equal("2024年7月分", doc.Pages(0).Find("**処理年月").Value)
            ' 本部's 440,000 basic pay is 101's 320,000 plus 105's 120,000.
            Assert.Equal({"基本給", "440000"}, {CStr(doc.Pages(0).Find("**支給項目名", 0, 0).Value), CStr(doc.Pages(0).Find("**支給金額", 0, 0).Value)})
            ' 42,090 = 31,110 + 10,980.
            Assert.Equal({"厚生年金", "42090"}, {CStr(doc.Pages(0).Find("**控除項目名", 0, 1).Value), CStr(doc.Pages(0).Find("**控除金額", 0, 1).Value)})
            Assert.Equal({"5", "1180000", "268072", "1014928"}, {"**人数", "**支給金額", "**控除合計", "**差引支給額"}.Select(Function(n) CStr(doc.Pages(2).Find(n).Value)).ToArray())
        End Using
        ' Removing the month-7 rows from the current pay data leaves the summary nothing to total.
        ClassDatabase.DB_KYUYO(0).KYUYO.Execute("DELETE FROM 給与（月次） WHERE 計算月 = 7")
        Using f As New FormKyuyo_Syukei
            f.Show()
            Assert.Equal({"印刷するデータがありませんでした。"}, FileFormTests.Answering(DialogResult.OK, Sub() f.ButtonPrint.PerformClick()).ToArray())
        End Using
    End Sub

    ' The June 2024 bonus of those on monthly pay (101-104): 支給1 = 2 × 基本給; 厚生年金 (明細項目 22)
    ' = 控除2 = 支給1 × 915 / 10000: 58,560 + 45,750 + 51,240 + 38,430.
    <Fact>
    Public Sub BonusSummaryTotalsTheBonusMonth()
        TestData.OpenSample()
        Using f As New FormSyoyo_KeisanHyou
            f.Show()
            ' The form opens on June 2024, the bonus month, even though the processing month is
            ' July.
            Assert.Equal("2024年6月", f.ComboBoxMonth.Text)
            Dim page As XlsDocumentPage = Print(Sub() f.ButtonPrint.PerformClick()).Pages.Single()
            Assert.Equal({"賞与計算集計表", "2024年6月支給分", "合計", "4"}, {"**タイトル", "**処理年月", "**所属名", "**人数"}.Select(Function(n) CStr(page.Find(n).Value)).ToArray())
            ' 2,120,000 = 2 × (320,000 + 250,000 + 280,000 + 210,000).
            Assert.Equal({"賞与", "2120000"}, {CStr(page.Find("**支給項目名", 0, 0).Value), CStr(page.Find("**支給金額", 0, 0).Value)})
            ' 193,980 is the sum of the four pension deductions listed above.
            Assert.Equal({"厚生年金", "193980"}, {CStr(page.Find("**控除項目名", 0, 1).Value), CStr(page.Find("**控除金額", 0, 1).Value)})
        End Using
        ClassDatabase.DB_KYUYO(0).KYUYO.Execute("DELETE FROM 賞与")
        ' The two messages arrive in order: the first on opening (no bonus found), the second from
        ' the print button.
        Assert.Equal({"賞与支払はありませんでした。", "印刷するデータがありませんでした。"}, FileFormTests.Answering(DialogResult.OK, Sub()
                                                                                         Using f As New FormSyoyo_KeisanHyou
                                                                                             f.Show()
                                                                                             f.ButtonPrint.PerformClick()
                                                                                         End Using
                                                                                     End Sub).ToArray())
    End Sub

    ' The July premiums as FormKyuyo_Syaho leaves them for 101 and 104 (see above): one voucher a kind,
    ' the full premium split into the staff's and the employer's share; the settings are kept.
    <Fact>
    Public Sub VouchersPrintTheMonthsPremiumsWithTheirSettings()
        TestData.OpenSample()
        Using f As New FormKaikei_Shiharai
            f.Show()
            ' With no July row in R_給与月次_社会保険, printing stops at this message.
            Assert.Equal({"7月の社会保険料が計算されていません。" & vbNewLine & "月次処理の社会保険で計算してください。"}, FileFormTests.Answering(DialogResult.OK, Sub() f.ButtonPrint.PerformClick()).ToArray())
        End Using
        ' The rows are inserted directly because each test opens a fresh copy of the sample data.
        ' The values are the ones the Syaho screen computes.
        For Each v As String In {"101, 202407, 37184, 18592, 18592, 58560, 29280, 29280", "104, 202407, 21956, 10978, 10978, 40260, 20130, 20130"}
            ClassDatabase.DB.Execute("INSERT INTO R_給与月次_社会保険 (職員ID, 処理年月, 健保_全額, 健保_事業主, 健保_個人, 厚年_全額, 厚年_事業主, 厚年_個人) VALUES (" & v & ")")
        Next
        Using f As New FormKaikei_Shiharai
            f.Show()
            ' Row 1 is the pension voucher (page 1 of the print). Cells 2, 5 and 8 are the 支出科目1,
            ' 支払先1 and 伝票番号 that the print shows.
            f.gridShiharai.Rows(1).Cells(2).Value = "法定福利費"
            f.gridShiharai.Rows(1).Cells(5).Value = "年金事務所"
            f.gridShiharai.Rows(1).Cells(8).Value = "12"
            Dim doc As XlsDocument = Print(Sub() f.ButtonPrint.PerformClick())
            Assert.Equal({"健康保険", "厚生年金"}, doc.Pages.Select(Function(p) CStr(p.Find("**支払区分").Value)).ToArray())
            ' 59,140 = 37,184 + 21,956. Each share is 29,570 = 18,592 + 10,978.
            Assert.Equal({"59140", "29570", "29570"}, {"**金額", "**事業主負担", "**個人負担"}.Select(Function(n) CStr(doc.Pages(0).Find(n).Value)).ToArray())
            ' 98,820 = 58,560 + 40,260, the full pension premiums of both staff members.
            Assert.Equal({"98820", "法定福利費", "年金事務所", "12"}, {"**金額", "**支出科目1", "**支払先1", "**伝票番号"}.Select(Function(n) CStr(doc.Pages(1).Find(n).Value)).ToArray())
        End Using
        ' The settings typed into the grid are found in M_支払証拠 after the form is gone.
        Assert.Equal("年金事務所", TestData.Scalar("SELECT 支払先1 FROM M_支払証拠 WHERE 支払区分 = '厚生年金'"))
        Assert.Equal(12, CInt(TestData.Scalar("SELECT 伝票番号 FROM M_支払証拠 WHERE 支払区分 = '厚生年金'")))
    End Sub

End Class
