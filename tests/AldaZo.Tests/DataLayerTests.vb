Imports AdvanceSoftware.VBReport7.Xls

''' <summary>
''' The data classes and screens on the Jet SQL they write (digit-leading names, True as -1, a
''' crosstab), each on its own temporary copy of the sample data.
''' </summary>
Public Class DataLayerTests

    <Fact>
    Public Sub SanteiIsSavedOnceAndUpdatedWithTheThreeMonthAverage()
        TestData.OpenSample()
        Dim hoken As New ClassSyakaiHoken
        Dim juzen As New ClassSyakaiHoken.stHousyuGetugaku
        Assert.True(hoken.SetSanteiData(101, 1, 1, 202404, {300000, 0, 310000}, 1, 202409, juzen, 202309))
        Assert.True(hoken.SetSanteiData(101, 1, 1, 202404, {300000, 320000, 310000}, 1, 202409, juzen, 202309))

        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_社会保険_月額変更届 WHERE 職員ID = 101")))
        Assert.Equal(310000, CInt(TestData.Scalar("SELECT [3月平均] FROM R_社会保険_月額変更届 WHERE 職員ID = 101")))
        Assert.Equal(-1, CInt(TestData.Scalar("SELECT 改定 FROM R_社会保険_月額変更届 WHERE 職員ID = 101")))
    End Sub

    ' 住民税月別一覧: the TRANSFORM … PIVOT crosstab gives one column a month of R_住民税_集計, which
    ' the report lists; staff with no payee fall under one row.
    <Fact>
    Public Sub ResidentTaxByMonthSumsEachMonthOfTheCrosstab()
        TestData.OpenSample()
        Using form As New FormKyuyo_JuminzeiTukibetu
            form.Show()
            Dim start As Integer = CType(form.ComboBoxYearMonth.SelectedItem, ModuleComboListBox.ComboItem).Data
            Dim preview As PPLib.frmPreview = Nothing
            Dim t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If TypeOf f Is PPLib.frmPreview AndAlso f.Visible Then
                                           t.Stop()
                                           preview = CType(f, PPLib.frmPreview)
                                           preview.Close()
                                           Exit For
                                       End If
                                   Next
                               End Sub
            t.Start()
            form.ButtonPrint.PerformClick()
            t.Dispose()
            Assert.NotNull(preview)

            Dim page As XlsDocumentPage = preview.ViewerControl1.Document.Pages(0)
            Assert.True(TaxBetween(start, start + 1) > 0)
            Assert.Equal(TaxBetween(start, start + 1), CDec(page.Find("**住民税納付額1", 0, 0).Value))
            Assert.Equal(TaxBetween(start, start + 100), CDec(page.Find("**計", 0, 0).Value))
            preview.Dispose()
        End Using
        ' When this year's payroll cannot be read, last year's rows still replace the old ones.
        ClassDatabase.DB.Execute("INSERT INTO R_住民税_集計 (職員ID, 処理年月, 金額) VALUES (999, 209901, 1)")
        ClassDatabase.DB_KYUYO(0).KYUYO.Execute("DROP TABLE 給与（月次）")
        Assert.True(New ClassJuminzeiSyukeiKobetu(ClassApplication.SyoriYear)._Error)
        Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_住民税_集計 WHERE 職員ID = 999")))
        ' So does a resident-tax item with no detail row (a null 明細項目).
        ClassDatabase.DB_KYUYO(0).KYUYO.Execute("DELETE FROM 給与明細テーブル WHERE 計算区分 = 29")
        Assert.True(New ClassJuminzeiSyukeiKobetu(ClassApplication.SyoriYear)._Error)
    End Sub

    ' 賞与常勤 (winter, processing month July): opening the screen makes one R_賞与常勤 row per
    ' full-time staff member, with the attendance of April to September summed, and lists those
    ' not retired before December (106 left in 2023); opening it again keeps the rows as they are,
    ' even when the attendance has changed since.
    <Fact>
    Public Sub FullTimeBonusRowsSumTheAttendanceOnceAndKeepThem()
        TestData.OpenSample()
        AddAttendance(101, 202405, 20)
        AddAttendance(101, 202406, 21)
        AddAttendance(101, 202410, 5)
        Using form As New FormSyoyo_Joukin
            form.Show()
            Dim listed As List(Of Integer) = form.gridSyouyo.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CInt(r.Cells(0).Value)).ToList()
            Assert.Contains(101, listed)
            Assert.DoesNotContain(106, listed)
            ' The CSV (ButtonCsv_Click's steps after its save dialog) has the table's column order,
            ' 区分 after 氏名.
            Dim t As Type = GetType(FormSyoyo_Joukin)
            Dim rs As Object = t.GetMethod("CreateSyouyoSQL", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form.ComboBoxSyozoku.SelectedItem, form.ComboBoxHaizoku.SelectedItem, ""})
            t.GetMethod("XmlExport", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {rs})
            Dim csv As String = Path.GetTempFileName()
            Call New ClassCsvXslt("SyoyoJoukin.xslt", "SyoyoJoukin.xml", csv).CsvExport()
            Dim lines As String() = File.ReadAllLines(csv, Text.Encoding.GetEncoding("shift-jis"))
            File.Delete(csv)
            Assert.StartsWith("職員ID,所属名,配属名,氏名,,", lines(2))
            Assert.StartsWith("101,本部,事務,山田 太郎,常勤,", lines.First(Function(l) l.StartsWith("101,")))
            ' 翌年 steps the year box only: until 年変更 an edit still goes to this year's row.
            form.ButtonNextYear.PerformClick()
            form.gridSyouyo.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CInt(r.Cells(0).Value) = 103).Cells(5).Value = 3
            Assert.Equal(3, CInt(TestData.Scalar("SELECT " & form.gridSyouyo.Columns(5).Name & " FROM R_賞与常勤 WHERE 職員ID = 103 AND 処理年月 = 202412")))
        End Using
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_賞与常勤 WHERE 職員ID = 106 AND 処理年月 = 202412")))
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_賞与常勤 WHERE 職員ID = 101 AND 処理年月 = 202412")))
        Assert.Equal(41, CInt(TestData.Scalar("SELECT 固定勤怠1 FROM R_賞与常勤 WHERE 職員ID = 101 AND 処理年月 = 202412")))
        Assert.Equal(0, CInt(TestData.Scalar("SELECT 固定勤怠1 FROM R_賞与常勤 WHERE 職員ID = 102 AND 処理年月 = 202412")))
        Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_賞与常勤 WHERE 職員ID = 105")))

        AddAttendance(101, 202407, 22)
        Using form As New FormSyoyo_Joukin
            form.Show()
        End Using
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_賞与常勤 WHERE 職員ID = 101 AND 処理年月 = 202412")))
        Assert.Equal(41, CInt(TestData.Scalar("SELECT 固定勤怠1 FROM R_賞与常勤 WHERE 職員ID = 101 AND 処理年月 = 202412")))
        ' A data step that fails on a change of 所属 is reported, and the wait cursor goes back.
        Using form As New FormSyoyo_Joukin
            form.Show()
            ClassDatabase.DB.Execute("DROP TABLE R_賞与常勤")
            Assert.StartsWith("賞与常勤の作成に失敗しました。", FileFormTests.Answering(DialogResult.OK, Sub() form.ComboBoxSyozoku.SelectedIndex = 1).Single)
            Assert.Equal(Cursors.Default, form.Cursor)
        End Using
    End Sub

    Private Shared Sub AddAttendance(ByVal id As Integer, ByVal yyyymm As Integer, ByVal days As Double)
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "INSERT INTO R_勤怠① (職員ID, 処理年月, 固定勤怠1) VALUES (@id, @month, @days)"
        cmd.Parameters("@id").Value = id
        cmd.Parameters("@month").Value = yyyymm
        cmd.Parameters("@days").Value = days
        cmd.Execute()
    End Sub

    ''' <summary>R_住民税_集計's total for the months from first up to (not including) last.</summary>
    Private Shared Function TaxBetween(ByVal first As Integer, ByVal last As Integer) As Decimal
        Dim cmd As New ADODB.Command
        cmd.ActiveConnection = ClassDatabase.DB
        cmd.CommandText = "SELECT SUM(金額) AS 合計 FROM R_住民税_集計 WHERE 処理年月 >= @first AND 処理年月 < @last"
        cmd.Parameters("@first").Value = first
        cmd.Parameters("@last").Value = last
        Dim rs As ADODB.Recordset = cmd.Execute()
        Return CDec(rs.Fields("合計").Value)
    End Function

End Class
