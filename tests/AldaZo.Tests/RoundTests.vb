Public Class RoundTests
    ' Premiums and taxes are rounded with these rules: each sign rounds the way its comment says.
    <Fact>
    Public Sub RoundingRulesMirrorAboutZero()
        Assert.Equal(-1.2, RoundDown(-1.25, 1), 6)
        Assert.Equal(1.2, RoundDown(1.29, 1), 6)
        Assert.Equal(3.0, RoundHalf(2.5, 0), 6)
        Assert.Equal(-3.0, RoundHalf(-2.5, 0), 6)
        Assert.Equal(2.0, RoundUp(1.01, 0), 6)
        Assert.Equal(1230.0, RoundDown(1234, -1), 6)
    End Sub

    <Fact>
    Public Sub AttendanceMonthIsThePayMonthBefore()
        Assert.Equal(200512, GetKintaiSyoriMonth(200601))
        Assert.Equal(200611, GetKintaiSyoriMonth(200612))
        Assert.Equal("≪勤怠処理１２月≫", StrKintaiSyoriMonth(200512))
    End Sub

    ' Date boxes take western dates, yyyymmdd digits, and era dates such as the notice-period
    ' dialog's default "H18.3.1"; anything else is -1.
    <Fact>
    Public Sub InputDatesAreReadInEveryFormTheDialogsOffer()
        Assert.Equal(20060301, InputDateToInteger("2006/3/1"))
        Assert.Equal(20060301, InputDateToInteger("20060301"))
        Assert.Equal(20060301, InputDateToInteger("H18.3.1"))
        Assert.Equal(-1, InputDateToInteger("20060230"))
        Assert.Equal(-1, InputDateToInteger("X18.3.1"))
        ' An era date or month left unfinished is not a date either.
        Assert.Equal(-1, InputDateToInteger("R.."))
        Assert.Equal(-1, InputMonthToInteger("R."))
        ' The first day of an era is that era's year 1: 1989/1/8 is 平成 1.1.8.
        Assert.Equal("H", SeirekiToWarekiStructure(19890108).Kigou)
        Assert.Equal(10108, SeirekiToWarekiStructure(New Date(1989, 1, 8)).yymmdd)
    End Sub

    ' A pay day on a holiday moves to the business day before: 山の日's substitute Monday and
    ' 天皇誕生日 in February; 23 December is a working day again.
    <Fact>
    Public Sub PayDayOnAHolidayMovesToTheDayBefore()
        Assert.Equal(New Date(2024, 8, 9), SikyuFurikaeDay(New Date(2024, 8, 12)))
        Assert.Equal(New Date(2024, 2, 22), SikyuFurikaeDay(New Date(2024, 2, 23)))
        Assert.Equal(New Date(2022, 12, 23), SikyuFurikaeDay(New Date(2022, 12, 23)))
    End Sub
End Class
