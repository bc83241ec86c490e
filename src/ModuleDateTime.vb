' Converts between Gregorian dates and Japanese era forms, and parses typed dates, months and
' times into integers laid out as yyyymmdd, yyyymm or hhmm, using -1 for input it cannot read. The
' era conversions share Gen_Data. A date is matched to the latest era starting on or before it,
' and (era start year - 1) * 10000 is subtracted or added to move between yyyymmdd and era yymmdd.
' The era-letter text that ConvertWarekiMonth writes, such as "H 18. 3", is the form the month
' parser's last step reads once dots become slashes. The ggyy formatting functions use the
' runtime's JapaneseCalendar instead of Gen_Data.
Imports System.Globalization
Module ModuleDateTime
    ''' <summary>
    ''' One fixed era row: the era's Code, its letter, its one-character and full names, and its
    ''' first day as yyyymmdd.
    ''' </summary>
    Public Structure stWareki
        Public Code As Integer
        Public Kigou As String
        Public ShortKanji As String
        Public Kanji As String
        Public start_yyyymmdd As Integer
        Public Sub New(ByVal _code As Integer, ByVal _kigou As String, ByVal _shortkanji As String, ByVal _kanji As String, ByVal _yyyymmdd As Integer)
            Code = _code
            Kigou = _kigou
            ShortKanji = _shortkanji
            Kanji = _kanji
            start_yyyymmdd = _yyyymmdd
        End Sub
    End Structure

    ''' <summary>
    ''' Result of SeirekiToWarekiStructure: the matched era's fields plus the date rewritten as era
    ''' yymmdd, with Code -1 when no era matches.
    ''' </summary>
    Public Structure stReturnWareki
        Public Code As Integer
        Public Kigou As String
        Public ShortKanji As String
        Public Kanji As String
        Public yymmdd As Integer
    End Structure

    ''' <summary>
    ''' Keep entries in ascending start order. The lookups scan from the last entry back and take
    ''' the first one whose start is on or before the date. start_yyyymmdd also sets the year
    ''' offset, e.g. 19890108 gives 1988 to add or subtract.
    ''' </summary>
    Public Gen_Data() As stWareki = { _
        New stWareki(1, "M", "明", "明治", 18680908), _
        New stWareki(3, "T", "大", "大正", 19120730), _
        New stWareki(5, "S", "昭", "昭和", 19261225), _
        New stWareki(7, "H", "平", "平成", 19890108), _
        New stWareki(9, "R", "令", "令和", 20190501) _
    }

    ''' <summary>
    ''' Takes a yyyymm value and returns the month before it, crossing the year boundary through
    ''' Date.AddMonths, e.g. 202401 gives 202312. CInt rounds yyyymm / 100, but the fraction .01 to
    ''' .12 never reaches .5, so the year is exact. A month outside 1 to 12 makes the Date
    ''' constructor throw.
    ''' </summary>
    Public Function GetKintaiSyoriMonth(ByVal KyuyoSyoriMonth As Integer) As Integer
        Dim tmpDate As New Date(CInt(KyuyoSyoriMonth / 100), KyuyoSyoriMonth Mod 100, 1)
        tmpDate = tmpDate.AddMonths(-1)
        Return tmpDate.Year * 100 + tmpDate.Month
    End Function

    Public Function StrKintaiSyoriMonth(ByVal KintaiSyoriMonth As Integer) As String
        ' Only the month part is shown, in full-width digits, e.g. 202312 gives "≪勤怠処理１２月≫".
        Return "≪勤怠処理" & StrConv((KintaiSyoriMonth Mod 100).ToString, VbStrConv.Wide) & "月≫"
    End Function

    ''' <summary>被保険者情報和暦文字→西暦日付へ変換する</summary>
    Public Function SyahoWarekiToSeireki(ByVal wareki_no As String, ByVal wareki_yymmdd As String) As Date
        Dim iyear As Integer = 0
        ' wareki_no minus 3 is the Gen_Data index, so only "3" to "7" are accepted and other
        ' numbers throw IndexOutOfRangeException. This number is not Gen_Data.Code.
        iyear = CType(wareki_no, Integer) - 3
        ' Adds the era's start year minus one to the era date, e.g. wareki_no "6" (Heisei) with
        ' "180301" gives 180301 + 19880000 = 20060301. Text that is not a number makes CType throw
        ' InvalidCastException.
        Dim wkymd As Integer = CType(wareki_yymmdd, Integer) + (CInt(Gen_Data(iyear).start_yyyymmdd / 10000) - 1) * 10000
        Dim year, mon, day As Integer
        ' CInt rounds here, but the dropped fractions never exceed .1231, so the year and month
        ' come out exact. Date.Parse throws FormatException for a day the month lacks, e.g. era
        ' date 180230.
        year = CInt(wkymd / 10000)
        mon = CInt(wkymd / 100) Mod 100
        day = wkymd Mod 100
        Return Date.Parse(year.ToString & "/" & mon.ToString & "/" & day.ToString)
    End Function
    ''' <summary>西暦日付→和暦構造体へ変換する</summary>
    Public Function SeirekiToWarekiStructure(ByVal yyyymmdd As Integer) As stReturnWareki
        ' Walking from the newest era back, the first start on or before the date wins. Only the
        ' year of the era start enters the offset, so 19890107, a day before Heisei begins, stays
        ' in Showa as 19890107 - 19250000 = 640107, while 19890108 gives Heisei 10108.
        For ii As Integer = Gen_Data.Length - 1 To 0 Step -1
            If yyyymmdd >= Gen_Data(ii).start_yyyymmdd Then
                SeirekiToWarekiStructure.Code = Gen_Data(ii).Code
                SeirekiToWarekiStructure.Kigou = Gen_Data(ii).Kigou
                SeirekiToWarekiStructure.ShortKanji = Gen_Data(ii).ShortKanji
                SeirekiToWarekiStructure.Kanji = Gen_Data(ii).Kanji
                SeirekiToWarekiStructure.yymmdd = yyyymmdd - (CInt(Gen_Data(ii).start_yyyymmdd / 10000) - 1) * 10000
                Return SeirekiToWarekiStructure
            End If
        Next ii
        ' Dates before the first Gen_Data start get Code -1, empty names and the input echoed in
        ' yymmdd. ConvertWarekiMonth and ConvertWarekiDate test Code > 0 and return empty text for
        ' them.
        SeirekiToWarekiStructure.Code = -1
        SeirekiToWarekiStructure.Kigou = ""
        SeirekiToWarekiStructure.ShortKanji = ""
        SeirekiToWarekiStructure.Kanji = ""
        SeirekiToWarekiStructure.yymmdd = yyyymmdd
        Return SeirekiToWarekiStructure
    End Function
    ''' <summary>西暦日付→和暦構造体へ変換する</summary>
    Public Function SeirekiToWarekiStructure(ByVal seireki As Date) As stReturnWareki
        Dim yyyymmdd As Integer
        If IsDate(seireki) Then
            ' Packs the date as yyyymmdd, dropping any time of day, then runs the same
            ' newest-first scan as the Integer overload.
            yyyymmdd = seireki.Year * 10000 + seireki.Month * 100 + seireki.Day
            For ii As Integer = Gen_Data.Length - 1 To 0 Step -1
                If yyyymmdd >= Gen_Data(ii).start_yyyymmdd Then
                    SeirekiToWarekiStructure.Code = Gen_Data(ii).Code
                    SeirekiToWarekiStructure.Kigou = Gen_Data(ii).Kigou
                    SeirekiToWarekiStructure.ShortKanji = Gen_Data(ii).ShortKanji
                    SeirekiToWarekiStructure.Kanji = Gen_Data(ii).Kanji
                    SeirekiToWarekiStructure.yymmdd = yyyymmdd - (CInt(Gen_Data(ii).start_yyyymmdd / 10000) - 1) * 10000
                    Return SeirekiToWarekiStructure
                End If
            Next ii
        End If
        ' Unlike the Integer overload, a date before the first era leaves yymmdd at 0 rather than
        ' echoing the input.
        SeirekiToWarekiStructure.Code = -1
        SeirekiToWarekiStructure.Kigou = ""
        SeirekiToWarekiStructure.ShortKanji = ""
        SeirekiToWarekiStructure.Kanji = ""
        SeirekiToWarekiStructure.yymmdd = 0
        Return SeirekiToWarekiStructure
    End Function
    ''' <summary>和暦構造体の元年を１年へ変換し節句以降を取り出す</summary>
    Public Function WarekiStructureToSeireki(ByVal wareki As String) As Integer
        ' Returns -1 unless the text has exactly three slash-separated numbers after its leading
        ' Kigou letter, e.g. "H18/3/1" gives 20060301. An empty string splits into one part.
        Dim result As Integer
        result = -1
        Dim chkWareki() As String
        ' The first character is removed whatever it is. A string without the letter, e.g.
        ' "18/3/1", still splits into three parts but then fails the letter match below.
        Dim tmp As String = Mid(wareki, 2)
        chkWareki = tmp.Split("/"c)
        If chkWareki.Length = 3 Then
            Dim ii As Integer = -1
            Dim jj As Integer = 0
            ' Every entry is checked rather than stopping at the first hit, so if letters repeated
            ' the last one would win. The scan stops early at an entry whose Kigou is empty.
            While jj < Gen_Data.Length AndAlso Gen_Data(jj).Kigou <> ""
                If wareki(0) = Gen_Data(jj).Kigou Then
                    ii = jj
                End If
                jj += 1
            End While
            If ii >= 0 Then
                Try
                    ' Each part is trimmed, so the padded "H 18/ 3/1" built by InputMonthToInteger
                    ' reads as 180301. Text CInt cannot convert throws and is swallowed, leaving
                    ' -1. Month and day are combined arithmetically without a calendar check, so
                    ' "H18/2/30" gives 20060230.
                    Dim intYYYYMMDD As Integer = CInt(chkWareki(0).Trim) * 10000 + CInt(chkWareki(1).Trim) * 100 + CInt(chkWareki(2).Trim)
                    result = intYYYYMMDD + (CInt(Gen_Data(ii).start_yyyymmdd / 10000) - 1) * 10000
                Catch ex As Exception
                End Try
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' 和暦へ変換
    ''' </summary>
    ''' <param name="wkDate">西暦</param>
    ''' <returns>和暦(文字)</returns>
    ''' <remarks>（例）2006⇒”平成18年”</remarks>
    Public Function Gengo(ByVal wkDate As Date) As String
        ' A new CultureInfo is built on each call, so setting its Calendar does not touch any
        ' shared culture object.
        Dim dfi As New CultureInfo("ja-JP")
        Dim result As String = ""
        ' In the format, gg is the era name and yy the two-digit year within that era, both from
        ' the runtime's JapaneseCalendar, so era boundaries here follow the runtime rather than
        ' Gen_Data.
        dfi.DateTimeFormat.Calendar = New JapaneseCalendar

        result = wkDate.ToString("ggyy年", dfi)

        Return result
    End Function

    ''' <summary>
    ''' 和暦へ変換
    ''' </summary>
    ''' <param name="wkDate">西暦</param>
    ''' <returns>和暦(文字)</returns>
    ''' <remarks>（例）2006/03/01⇒”平成18年03月01日”</remarks>
    Public Function SeirekiToWareki(ByVal wkDate As Date) As String
        Dim dfi As New CultureInfo("ja-JP")
        Dim result As String = ""
        dfi.DateTimeFormat.Calendar = New JapaneseCalendar

        ' MM and dd are zero-padded here; SeirekiToWarekiggyyMdd differs only in writing the month
        ' without padding.
        result = wkDate.ToString("ggyy年MM月dd日", dfi)

        Return result
    End Function

    ''' <summary>
    ''' 和暦へ変換
    ''' </summary>
    ''' <param name="wkDate">西暦</param>
    ''' <returns>和暦(文字)</returns>
    ''' <remarks>（例）2006/03/01⇒”平成18年3月1日”</remarks>
    Public Function SeirekiToWarekiggyyMdd(ByVal wkDate As Date) As String
        Dim dfi As New CultureInfo("ja-JP")
        Dim result As String = ""
        dfi.DateTimeFormat.Calendar = New JapaneseCalendar

        result = wkDate.ToString("ggyy年M月dd日", dfi)

        Return result
    End Function

    ''' <summary>
    ''' 年度の和暦へ変換
    ''' </summary>
    ''' <param name="wkDate">西暦</param>
    ''' <returns>和暦(文字)</returns>
    ''' <remarks>（例）2006/03/01⇒”平成18年度”</remarks>
    Public Function SeirekiToWarekiYear(ByVal wkDate As Date) As String
        Dim dfi As New CultureInfo("ja-JP")
        Dim result As String = ""
        dfi.DateTimeFormat.Calendar = New JapaneseCalendar

        result = wkDate.ToString("ggyy年度", dfi)

        Return result
    End Function

    ''' <summary>
    ''' 年の範囲チェック
    ''' </summary>
    ''' <param name="MyYear">ChkYear</param>
    ''' <returns>年(チェックが正しい場合)/False(チェックが正しくない場合)</returns>
    ''' <remarks></remarks>
    Public Function CheckYear(ByRef MyYear As Integer)

        ' The result is Object: the year itself when it lies in 1901 to 2099, otherwise Boolean
        ' False. For example, 1900 and 2100 give False and 1901 gives 1901, so callers get either
        ' an Integer or a Boolean back.
        If Not IsNumeric(MyYear) Then
            Return False

        ElseIf MyYear <= 1900 Or MyYear >= 2100 Then
            Return False

        Else
            Return MyYear
        End If

    End Function

    ''' <summary>
    ''' 月の範囲チェック
    ''' </summary>
    ''' <param name="MyMonth">ChkMonth</param>
    ''' <returns>月(チェックが正しい場合)/False(チェックが正しくない場合)</returns>
    ''' <remarks></remarks>
    Public Function CheckMonth(ByRef MyMonth As Integer)

        ' Returns the month for 1 to 12 and Boolean False otherwise, through an Object result as
        ' CheckYear does.
        If Not IsNumeric(MyMonth) Then
            Return False

        ElseIf MyMonth < 1 Or MyMonth > 12 Then
            Return False

        Else
            Return MyMonth
        End If

    End Function

    ''' <summary>
    ''' 日の範囲チェック
    ''' </summary>
    ''' <param name="MyYear">ChkYear</param>
    ''' <param name="MyMonth">ChkMonth</param>
    ''' <param name="MyDay">ChkDay</param>
    ''' <returns>日(チェックが正しい場合)/False(チェックが正しくない場合)</returns>
    ''' <remarks></remarks>
    Public Function CheckDay(ByRef MyYear As Integer, ByRef MyMonth As Integer, ByRef MyDay As Integer)

        If Not IsNumeric(MyDay) Then
            Return False

        ElseIf MyDay < 1 Or MyDay > 31 Then
            Return False
        Else
            MyDay = CType(MyDay, Short)

            ' After the 1 to 31 range test, IsDate on the joined "y/m/d" text rejects days the
            ' month lacks, e.g. 2023/2/29 gives False while 2024/2/29 gives 29.
            If Not IsDate(MyYear & "/" & MyMonth & "/" & MyDay) Then
                Return False
            Else
                Return MyDay
            End If
        End If

    End Function

    ''' <summary>
    ''' 指定した年月の総日数を返す関数（閏年対応）
    ''' </summary>
    ''' <param name="yyyymm">yyyy/MMで指定した年月</param>
    ''' <returns>総日付</returns>
    ''' <remarks></remarks>
    Public Function EndMonthDay(ByRef yyyymm As String) As Date
        Dim d As Date
        ' Appends the first day to the yyyy/MM text, then moves to the next month's first and back
        ' one day. The result is the last day as a Date, e.g. "2024/02" gives 2024/02/29. Text
        ' that does not parse throws ArgumentException.
        If Date.TryParse(yyyymm & "/01", d) Then
            Return d.AddMonths(1).AddDays(-1)
        Else
            Throw New ArgumentException("日付が不正です。yyyy/MMを指定してください。")
        End If
    End Function

    ''' <summary>
    ''' 指定した日付より、その月の末日を取得する
    ''' </summary>
    ''' <param name="d">イベントの日付</param>
    ''' <returns>その月の末日</returns>
    ''' <remarks></remarks>
    Public Function EndMonthDay(ByRef d As Date) As Date
        ' Moves back to the first of the month while keeping the time of day. The same
        ' next-month-minus-one-day step then gives the last day, e.g. 2023/02/10 14:00 gives
        ' 2023/02/28 14:00.
        Dim Bgetsu As Date = d.AddDays(-(d.Day - 1))
        Return Bgetsu.AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>
    ''' 年齢を求める
    ''' </summary>
    ''' <param name="Birthday">BirthdayConvert(誕生日)</param>
    ''' <returns>年齢/False(チェックが正しくない場合)</returns>
    ''' <remarks></remarks>
    Public Function GetAge(ByRef Birthday As Date) As Integer
        Dim Today As Date = DateAndTime.Today
        Dim TodayDate As Integer = Today.Year
        ' Both dates are rebuilt from year, month and day text, so any time of day in Birthday is
        ' ignored.
        Dim todayMd As Date = Date.Parse(DateAndTime.Today.Year & "/" & DateAndTime.Today.Month & "/" & DateAndTime.Today.Day)
        Dim BirthDate As Integer = Birthday.Year
        Dim birthF As Date = Date.Parse(Birthday.Year & "/" & Birthday.Month & "/" & Birthday.Day)
        ' 誕生日に年ではなく月と日部分だけを元におき換える
        Dim BirthMonthDate As Date = birthF.AddYears(TodayDate - BirthDate)
        Dim Adjust As Integer = 0

        ' Age is the year difference, less one when this year's birthday is still ahead. AddYears
        ' turns a 29 February birthday into 28 February in a common year, so someone born
        ' 2000/02/29 is 23 on 2023/02/28.
        If DateDiff(DateInterval.Day, BirthMonthDate, _
                    todayMd) < 0 Then
            Adjust = 1
        End If

        Return TodayDate - BirthDate - Adjust

    End Function

    '年数・月数・日数を求める場合の値返送構造体
    Public Structure stBirthDay
        Public tMinus As Boolean '基準日より後の日付の場合 true それ以外 false
        ''' <summary>
        ''' Whole years, months and days between the two dates, filled by the two-date GetAge
        ''' overload.
        ''' </summary>
        Public tYear As Long
        Public tMonth As Long
        Public tDay As Long
    End Structure

    '年数・月数・日数を求める関数
    Public Function GetAge(ByRef Birthday As Date, ByVal baseDate As Date) As stBirthDay
        Dim Bday As Date
        ' Orders the dates so Birthday is the earlier one and records the swap in tMinus. Birthday
        ' is ByRef, so the swap also leaves the caller's variable holding the earlier date.
        If baseDate < Birthday Then
            Bday = baseDate
            baseDate = Birthday
            Birthday = Bday
            GetAge.tMinus = True
        Else
            GetAge.tMinus = False
        End If
        'baseDateはBirthdayより大きくなるはず
        GetAge.tYear = DateDiff("m", Birthday, baseDate) \ 12
        baseDate = DateAdd("yyyy", 0 - GetAge.tYear, baseDate)
        GetAge.tMonth = DateDiff("m", Birthday, baseDate)
        baseDate = DateAdd("m", 0 - GetAge.tMonth, baseDate)
        GetAge.tDay = DateDiff("d", Birthday, baseDate)
        ' A negative day count means the last month is not complete. One month is taken back and
        ' days are counted to a base one month later: 2000/05/20 to 2000/06/10 is 21, giving 23
        ' years 9 months 21 days. For a base of 2001/05/10 the month falls to -1 and borrows a
        ' year, giving 0 years 11 months 21 days.
        If GetAge.tDay < 0 Then
            GetAge.tMonth -= 1
            baseDate = DateAdd("m", 1, baseDate)
            GetAge.tDay = DateDiff("d", Birthday, baseDate)
            If GetAge.tMonth < 0 Then
                GetAge.tYear -= 1
                GetAge.tMonth = 12 + GetAge.tMonth
            End If
        End If


    End Function

    ''' <summary>
    ''' その月の最終日を返す
    ''' </summary>
    ''' <param name="nDate">西暦年月日 yyyy/mm</param>
    ''' <returns>その月の最終日yyyy/MM/dd</returns>
    ''' <remarks></remarks>
    Public Function GetLastDate(ByRef nDate As Date) As Date
        If IsDate(nDate) Then
            ' Builds the first of nDate's month from text, adds a month and steps back a day, so
            ' 2024/02/15 gives 2024/02/29 with the time dropped.
            Return DateAdd(DateInterval.Day, -1, DateAdd(DateInterval.Month, 1, CType(nDate.Year & "/" & nDate.Month & "/" & "1", Date)))
        End If
    End Function

    Public Function GetLastMonth(ByRef nDate As Date) As Date
        If IsDate(nDate) Then
            ' AddMonths keeps the day where it can and otherwise clamps to the month's last day,
            ' e.g. 2024/03/31 gives 2024/02/29.
            Return nDate.AddMonths(-1)
        End If
    End Function
    ''' <summary>
    ''' 日付を数値に変換する
    ''' </summary>
    ''' <param name="InputDate">入力日付文字列</param>
    ''' <returns>数値日付</returns>
    ''' <remarks></remarks>
    Public Function InputDateToInteger(ByVal InputDate As String) As Integer
        Dim tStr As String = InputDate.Trim
        InputDateToInteger = -1
        Dim wErr As Boolean = False
        ' Dots become slashes, so "2006.3.1" and "H18.3.1" take the slash-based paths below.
        tStr = tStr.Replace(".", "/")
        If IsNumeric(tStr) Then
            ' Digits alone are read as yyyymmdd, e.g. "20060301" gives 20060301. A number that is
            ' not a real date, e.g. 20060230, fails Date.Parse, and the method returns -1 without
            ' trying the era form.
            Dim wkDate As Integer = CType(tStr, Integer)
            Dim wkBirhDay As Date
            Try
                wkBirhDay = Date.Parse(CInt(wkDate / 10000).ToString & "/" & CInt(wkDate / 100 Mod 100).ToString & "/" & (wkDate Mod 100).ToString)
                InputDateToInteger = wkBirhDay.Year * 10000 + wkBirhDay.Month * 100 + wkBirhDay.Day
                Return InputDateToInteger
            Catch ex As Exception
            End Try
        Else
            Try
                ' Other text goes to Date.Parse with the current culture. Only when that throws is
                ' it read as an era string such as "H18/3/1", which returns
                ' WarekiStructureToSeireki's yyyymmdd or -1.
                Dim wkBirhDay As Date = Date.Parse(tStr)
                InputDateToInteger = wkBirhDay.Year * 10000 + wkBirhDay.Month * 100 + wkBirhDay.Day
                Return InputDateToInteger
            Catch expErr As Exception
                wErr = True
                'return fail
            End Try
            If wErr = True Then
                Return WarekiStructureToSeireki(tStr)
            End If
        End If
    End Function

    ''' <summary>
    ''' 年月を数値に変換する
    ''' </summary>
    ''' <param name="InputMonth">入力日付文字列</param>
    ''' <returns>数値日付</returns>
    ''' <remarks></remarks>
    Public Function InputMonthToInteger(ByVal InputMonth As String) As Integer
        Dim tStr As String = InputMonth.Trim
        InputMonthToInteger = -1
        Dim wErr As Boolean = False
        tStr = tStr.Replace(".", "/")
        If IsNumeric(tStr) Then
            ' Digits alone are read as yyyymm, e.g. "200603" gives 200603. A month outside 1 to 12
            ' fails the parse and leaves -1.
            Dim wkDate As Integer = CType(tStr, Integer)
            Dim wkBirhDay As Date
            Try
                wkBirhDay = Date.Parse(CInt(wkDate / 100).ToString & "/" & (wkDate Mod 100).ToString & "/1")
                Return wkBirhDay.Year * 100 + wkBirhDay.Month
            Catch ex As Exception
            End Try
        Else
            Try
                ' Other text gets "/1" appended, so "2006/3" parses as the first of that month.
                Dim wkBirhDay As Date = Date.Parse(tStr & "/1")
                Return wkBirhDay.Year * 100 + wkBirhDay.Month
            Catch expErr As Exception
                wErr = True
                'return fail
            End Try
            ' The era form, e.g. "H 18. 3", read as the first of that month; yyyymm comes back.
            If wErr = True Then
                Dim YMD As Integer = WarekiStructureToSeireki(tStr & "/1")
                ' Integer division drops the day, so 20060301 becomes 200603. A failed era read
                ' leaves the initial -1.
                If YMD > 0 Then Return YMD \ 100
            End If
        End If
    End Function

    ''' <summary>
    ''' 時刻を数値に変換する
    ''' </summary>
    ''' <param name="InputTime"></param>
    ''' <returns>数値時刻</returns>
    ''' <remarks></remarks>
    Public Function InputTimeToInteger(ByVal InputTime As String) As Integer
        Dim tStr = InputTime.Trim
        Dim rValue As Integer = -1
        ' Dots become colons first, so "9.30" is no longer numeric and is parsed below as the time
        ' 9:30, giving 930.
        tStr = tStr.Replace(".", ":")
        If IsNumeric(tStr) Then
            ' One or two digits are an hour only ("9" gives 900). Longer digit strings are hhmm
            ' ("930" gives 930, "1745" gives 1745).
            ' Digits that do not form a valid time, e.g. "25" or "2560", give -1.
            Try
                If tStr.Length <= 2 Then
                    Dim tmpHour As Date = Date.Parse(CType(tStr, Integer).ToString & ":00")
                    rValue = tmpHour.Hour * 100 + tmpHour.Minute
                    Return rValue
                Else
                    Dim tmp As Integer = CType(tStr, Integer)
                    Dim tmpHour As Date = Date.Parse((tmp \ 100).ToString & ":" & (tmp Mod 100).ToString)
                    rValue = tmpHour.Hour * 100 + tmpHour.Minute
                    Return rValue
                End If
            Catch ex As Exception
            End Try
        Else
            tStr = tStr.Replace(".", ":")
            If IsDate(tStr) Then
                ' Any text IsDate accepts is parsed and only its hour and minute are kept, so a
                ' date with no time part gives 0.
                Dim tmpHour As Date = Date.Parse(tStr)
                rValue = tmpHour.Hour * 100 + tmpHour.Minute
                Return rValue
            End If
        End If
        ' Text that is not a time gives -1.
        Return rValue
    End Function

    ''' <summary>
    ''' AD年月を和暦へ
    ''' </summary>
    ''' <param name="yyyymm">AD年月</param>
    ''' <returns>年月(和暦)</returns>
    ''' <remarks></remarks>
    Public Function ConvertWarekiMonth(ByVal yyyymm As Integer) As String
        Dim result As String = ""
        ' 0 stands for no month and gives empty text.
        If yyyymm = 0 Then
            Return result
        End If
        Dim rDate As stReturnWareki
        ' The first of the month is converted, and the yymmdd < 1000000 test keeps the era year to
        ' two digits. Parts are space-padded to width 2, e.g. 200603 gives 180301 and "H 18. 3",
        ' and 201905 gives "R  1. 5".
        rDate = SeirekiToWarekiStructure(yyyymm * 100 + 1)
        If rDate.Code > 0 AndAlso rDate.yymmdd < 1000000 Then
            result = rDate.Kigou & " " & CInt(rDate.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt(rDate.yymmdd / 100 Mod 100).ToString.PadLeft(2)
        End If
        Return result
    End Function
    ''' <summary>
    ''' AD年月日を和暦へ
    ''' </summary>
    ''' <param name="yyyymmdd">年月日</param>
    ''' <returns>和暦</returns>
    ''' <remarks></remarks>
    Public Function ConvertWarekiDate(ByVal yyyymmdd As Integer) As String
        Dim result As String = ""
        Dim rDay As stReturnWareki
        If yyyymmdd = 0 Then
            Return result
        End If
        ' Unlike ConvertWarekiMonth there is no two-digit era-year test. 20060301 gives "H 18. 3.
        ' 1".
        rDay = SeirekiToWarekiStructure(yyyymmdd)
        If rDay.Code > 0 Then
            result = rDay.Kigou & " " & CInt(rDay.yymmdd / 10000).ToString.PadLeft(2) & "." & CInt(rDay.yymmdd / 100 Mod 100).ToString.PadLeft(2) & "." & (rDay.yymmdd Mod 100).ToString.PadLeft(2)
        End If
        Return result
    End Function

End Module
