''' <summary>
''' The start-up data path (FormMain's order) and the data classes the jobs rest on, each on its
''' own temporary copy of the linkage database and the sample payroll years.
''' </summary>
Public Class StartupDataTests

    <Fact>
    Public Sub StartupOpensTheLinkageDatabaseAndThreePayrollYears()
        ' Each test works on its own copy made by TestData.NewDataFolder, so the inserts and
        ' rewrites below never reach another test's data.
        Dim folder As String = TestData.NewDataFolder()
        Assert.True(ClassDatabase.Connection(Path.Combine(folder, ClassDatabase.DB_NAME)))
        ModuleDatabaseVersionUp.CoopVersionUp(ClassDatabase.DB)
        ' The upgrade runs before this check, and the test expects row 1 of VERSION to hold
        ' ModuleDatabaseVersionUp.DB_VERSION afterwards.
        Assert.Equal(ModuleDatabaseVersionUp.DB_VERSION, CInt(TestData.Scalar("SELECT VERSION_NO FROM VERSION WHERE ID = 1")))

        ' Only the current year is opened first; the processing year and month read next come from
        ' this folder's sample data, and the prior-year paths below are built from that year.
        Assert.True(ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.NOW_YEAR, Path.Combine(folder, "2024")))
        ClassShare.GetSyoriYearMonth()
        Assert.Equal(2024, ClassApplication.SyoriYear)
        Assert.Equal(7, ClassApplication.SyoriMonth)
        Assert.Equal("社会福祉法人 さくら会", ClassApplication.KyuyoJigyousyoName)

        ' Choosing the folder again reopens the same connections and links.
        Dim kyuyo As ADODB.Connection = ClassDatabase.DB_KYUYO(0).KYUYO
        Assert.True(ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.NOW_YEAR, Path.Combine(folder, "2024")))
        ' Assert.Same checks reference identity, so a new Connection object would fail here even
        ' if it were opened on the same file.
        Assert.Same(kyuyo, ClassDatabase.DB_KYUYO(0).KYUYO)
        ClassDatabase.ImportKihon()
        ' The prior years are found beside the linkage database, as FormMain builds their names.
        Dim stem As String = IO.Path.GetDirectoryName(ClassDatabase.DB.Properties.Item(7).Value.ToString())
        ' In VB, & binds looser than -, so with SyoriYear 2024 this path ends in \2023 and the
        ' next one in \2022.
        Assert.True(ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.ONE_YEAR, stem & "\" & ClassApplication.SyoriYear - 1))
        Assert.True(ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.TWO_YEAR, stem & "\" & ClassApplication.SyoriYear - 2))
        ' There is no \2021 folder, so the call returns False, and the next assertion expects slot
        ' 2's connection to be closed (ADO state 0) rather than still open on 2022.
        Assert.False(ClassDatabase.KyuyoConnection(ClassApplication.enumDB_SELECT.TWO_YEAR, stem & "\" & ClassApplication.SyoriYear - 3))
        Assert.Equal(0, ClassDatabase.DB_KYUYO(2).KYUYO.State)
        ClassKyuyoDbUpdate.StructUpdate()

        ' Staff who left last year stay in the list, with their department's ID from the LINK_ tables.
        Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM TMP_職員_退職含む")))
        ' Staff 106 is still among the six rows, marked with a 退職フラグ of 1.
        Assert.Equal(1, CInt(TestData.Scalar("SELECT 退職フラグ FROM TMP_職員_退職含む WHERE 職員ID = 106")))
        Assert.Equal(2, CInt(TestData.Scalar("SELECT 所属ID FROM TMP_職員_退職含む WHERE 職員ID = 102")))
        Assert.Equal("山田 太郎", TestData.Scalar("SELECT 職員氏名 FROM TMP_職員_退職含む WHERE 職員ID = 101").ToString())
    End Sub

    <Fact>
    Public Sub StaffListAsOfADateLeavesOutThoseWhoLeftBefore()
        TestData.OpenSample()
        ' On 2023-06-01 staff 106 still carries a 処遇改善フラグ of 1. On 2023-10-01 that flag is null,
        ' and five of the six rows keep a value, so 106 is the one left out.
        ClassDatabase.SetSyokuinList(New Date(2023, 6, 1))
        Assert.Equal(1, CInt(TestData.Scalar("SELECT 処遇改善フラグ FROM TMP_職員_退職含む WHERE 職員ID = 106")))
        ClassDatabase.SetSyokuinList(New Date(2023, 10, 1))
        Assert.True(IsDBNull(TestData.Scalar("SELECT 処遇改善フラグ FROM TMP_職員_退職含む WHERE 職員ID = 106")))
        Assert.Equal(5, CInt(TestData.Scalar("SELECT COUNT(*) FROM TMP_職員_退職含む WHERE NOT 処遇改善フラグ IS NULL")))
    End Sub

    <Fact>
    Public Sub InsuranceNoticesListStaffWhoseDateFallsInThePeriod()
        TestData.OpenSample()
        Assert.False(ClassShare.Check_M_SyokuinID(104))
        ' Dates go into M_職員 as yyyymmdd integers: 104 gains a qualification date in April 2024
        ' and 106 a loss date of 2023-10-01.
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格取得年月日) VALUES (104, 20240401)")
        ClassDatabase.DB.Execute("INSERT INTO M_職員 (職員ID, 資格喪失年月日) VALUES (106, 20231001)")
        Assert.True(ClassShare.Check_M_SyokuinID(104))

        Dim Sikaku = ClassDatabase.enumHokenSikakuSousitu.Sikaku
        ' 20240401 falls inside April's range, so the call returns True and writes 104's row with
        ' 取得区分 1. May's range holds no date, so the call returns False.
        Assert.True(ClassDatabase.SetSikakuSyutokuSousituSyokuin(Sikaku, 20240401, 20240430, False))
        Assert.Equal("高橋 美咲", TestData.Scalar("SELECT 職員氏名 FROM R_社会保険_資格 WHERE 職員ID = 104").ToString())
        Assert.Equal(1, CInt(TestData.Scalar("SELECT 取得区分 FROM R_社会保険_資格 WHERE 職員ID = 104")))
        Assert.False(ClassDatabase.SetSikakuSyutokuSousituSyokuin(Sikaku, 20240501, 20240531, False))

        ' The loss notice for October 2023 picks up only 106's row.
        Assert.True(ClassDatabase.SetSikakuSyutokuSousituSyokuin(ClassDatabase.enumHokenSikakuSousitu.Sousitu, 20231001, 20231031, False))
        Assert.Equal(1, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_社会保険_喪失")))
    End Sub

    <Fact>
    Public Sub HealthInsuranceRatesSaveAndLoad()
        TestData.OpenSample()
        ClassMasterHoken.KenkoHoken.Rireki.yyyymm = 202403
        ClassMasterHoken.KenkoHoken.KyuyoKojin = 4.99
        ClassMasterHoken.KaigoHoken.KyuyoKojin = 0.8
        Dim id As Integer
        Assert.True(ClassMasterHoken.InsertKenkoHoken(id))
        ' KenkoHoken is cleared after the insert fills id, so the values checked afterwards must
        ' come from GetKenkoHoken reading the database.
        ClassMasterHoken.KenkoHoken = Nothing
        Assert.True(ClassMasterHoken.GetKenkoHoken(id))
        Assert.Equal(202403, ClassMasterHoken.KenkoHoken.Rireki.yyyymm)
        Assert.Equal(4.99F, ClassMasterHoken.KenkoHoken.KyuyoKojin, 3)
        Assert.Equal(0.8F, ClassMasterHoken.KaigoHoken.KyuyoKojin, 3)
    End Sub

    <Fact>
    Public Sub AttendanceItemsSaveAndLoad()
        TestData.OpenSample()
        Dim k As New ClassKintai
        k.LoadKintai_1()
        Dim first As ClassKintai.stKintai = CType(k.KoteiKintai(0), ClassKintai.stKintai)
        ' The first fixed item is replaced in memory. The old rows are deleted before saving, and
        ' a second ClassKintai reloads them, so the checks read stored data rather than k's list.
        k.KoteiKintai(0) = New ClassKintai.stKintai(first.KintaiNo, "出勤", "出勤", 2)
        k.DeleteKintai_1()
        k.SaveKintai_1()

        Dim k2 As New ClassKintai
        k2.LoadKintai_1()
        Dim loaded As ClassKintai.stKintai = k2.SelectKintai_1(first.KintaiNo)
        Assert.Equal("出勤", loaded.KintaiName)
        Assert.Equal(2, loaded.Keta)
        Assert.Equal(k.KoteiKintai.Count, k2.KoteiKintai.Count)
    End Sub

    <Fact>
    Public Sub StandardMonthlyAmountComesFromTheGradeTable()
        TestData.OpenSample()
        Dim hoken As New ClassSyakaiHoken
        ' For 305,000 in 202404, the grade table is expected to give health grade 22 and pension
        ' grade 19, both at 300,000.
        Dim g As ClassSyakaiHoken.stHousyuGetugaku = hoken.GetHousyuGetugaku(1, 1, 305000, 202404)
        Assert.Equal(300000, g.KenpoGetugaku)
        Assert.Equal(22, g.KenpoToukyu)
        Assert.Equal(19, g.NenkinToukyu)
        Assert.Equal(300000, g.NenkinGetugaku)
        ' Below the lowest pension grade the pension amount is that grade's highest, 88,000.
        g = hoken.GetHousyuGetugaku(1, 1, 60000, 202404)
        Assert.Equal(1, g.KenpoToukyu)
        Assert.Equal(88000, g.NenkinGetugaku)

        ' g holds the 60,000 lookup here, and the stored health amount is expected to be 58,000,
        ' so the saved figure is the graded amount rather than the pay passed in.
        hoken.ReNewSyahoKakutei(101, g, 202409)
        Assert.Equal(58000, CInt(TestData.Scalar("SELECT 決定報酬月額（健保） FROM R_社会保険_確定 WHERE 職員ID = 101")))
        ' A later decision overwrites the row that the first one added.
        hoken.ReNewSyahoKakutei(101, hoken.GetHousyuGetugaku(1, 1, 305000, 202404), 202410)
        Assert.Equal(300000, CInt(TestData.Scalar("SELECT 決定報酬月額（健保） FROM R_社会保険_確定 WHERE 職員ID = 101")))
    End Sub

    <Fact>
    Public Sub SalaryGradesCopyFromThePayrollMasterAndLoad()
        TestData.OpenSample()
        ClassKyuyoToukyu.CopyToukyu(2024)
        Assert.Equal("1-2-004", ClassKyuyoToukyu.GetKyuyoToukyu("101"))
        Assert.Equal("1-1-005", ClassKyuyoToukyu.GetKyuyoToukyu("102"))
        ' A second copy updates the year's rows in place.
        ClassKyuyoToukyu.CopyToukyu(2024)
        ' Six rows for 2024 after two copies shows that the second copy added none.
        Assert.Equal(6, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_給与等級 WHERE 処理年 = 2024")))
    End Sub

    <Fact>
    Public Sub PayImprovementAllowanceImportsThisAndLastYearsPay()
        TestData.OpenSample()
        ' Two settings of kind 1 map items to payslip IDs 1 and 2. The field found is expected to
        ' name column 支給2, matching the second row.
        ClassDatabase.DB.Execute("INSERT INTO M_明細項目設定 (明細項目種類, 項目ID, 給与明細ID) VALUES (1, 2001, 1)")
        ClassDatabase.DB.Execute("INSERT INTO M_明細項目設定 (明細項目種類, 項目ID, 給与明細ID) VALUES (1, 2010, 2)")
        Dim field As New ClassShare.stKaizenKyuyoField
        Assert.True(ClassKyuyoKaizen.GetKyuyoKaizenField(field))
        Assert.Equal("支給2", field.KyuyoKaizen)

        ' The constructor does the import. Staff 106 has a 202309 row from last year's pay but
        ' none for 202310.
        Dim kaizen As New ClassKyuyoKaizen(2024, field)
        Assert.False(kaizen.ImportError)
        Assert.Equal(20000, CInt(TestData.Scalar("SELECT 給与改善手当 FROM R_給与改善手当 WHERE 職員ID = 101 AND 処理年月 = 202407")))
        Assert.Equal(230000, CInt(TestData.Scalar("SELECT 本俸 FROM R_給与改善手当 WHERE 職員ID = 106 AND 処理年月 = 202309")))
        Assert.Equal(0, CInt(TestData.Scalar("SELECT COUNT(*) FROM R_給与改善手当 WHERE 職員ID = 106 AND 処理年月 = 202310")))
    End Sub

    <Fact>
    Public Sub ResidentTaxColumnComesFromThePayrollItems()
        TestData.OpenSample()
        Dim field As New ClassShare.stJuminzeiField
        ' The resident-tax column for 2023 is expected to be read from the payroll item settings
        ' as 控除金額3.
        Assert.True(ClassJuminzei.GetJuminzeiField(field, 2023))
        Assert.Equal("控除金額3", field.Over6gatu)
    End Sub

End Class
