''' <summary>
''' The data classes on the Jet SQL they write (digit-leading names, True as -1, the Filter and
''' write-back of a recordset), each on its own temporary copy of the sample data.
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

End Class
