' Decides whether a date is a Japanese public holiday and returns the holiday name through the
' ByRef argument. Month by month it applies fixed dates, "nth Monday" rules and year thresholds.
' Equinox days come from an approximation formula. A substitute holiday is only recognised as the
' day after certain holidays when that day is a Monday. No state is kept between calls.
Option Strict Off
Option Explicit On
Public Class ClassHoliday
    '-------------------------------------
    '   休日か否かを調べる補助関数
    '-------------------------------------
    Public Function GetHoliday(ByVal datDate As Date, _
                            ByRef strHdName As String _
                            ) As Boolean

        Dim intYear As Integer
        Dim intMonth As Integer
        Dim intDay As Integer
        ' Holds which occurrence of its weekday the date is in the month. Days 1–7 give 1, days
        ' 8–14 give 2, and so on, e.g. day 13 → 12 \ 7 + 1 = 2. So week 2 together with Monday
        ' means the second Monday.
        Dim intWeek As Integer              ' 第何週なのか
        ' Holds the DayOfWeek enum stored as an integer (Option Strict Off), where Sunday = 0 and
        ' Monday = 1; the checks below compare against these numbers.
        Dim intNowDayOfweek As Integer      '曜日
        Dim intShunbunDay As Integer        ' 3月の春分の日になる日
        Dim intSyuubunDay As Integer        ' 9月の秋分の日になる日

        '日付型データを年月日に分離
        intYear = datDate.Year
        intMonth = datDate.Month
        intDay = datDate.Day

        '何週目か
        intWeek = (datDate.Day - 1) \ 7 + 1

        '本日の曜日（数字）
        intNowDayOfweek = datDate.DayOfWeek

        ' Both outputs are reset first so a name left in the caller's variable never leaks
        ' through. The final result is decided only by whether a name was set.
        GetHoliday = False
        strHdName = ""

        Select Case intMonth
            'カレンダーの１月
            Case 1

                Select Case intDay
                    '１月の祝日【　1月 1日：元日
                    Case 1
                        strHdName = "元日"

                        '月曜日　前日が祝日の為の休日
                    Case 2
                        ' Jan 2 on a Monday means New Year's Day fell on Sunday.
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                    ' Every other January day lands here. Before 2000 only day 15, or day 16 when
                    ' it is a Monday, can match. From 2000 the second Monday is used instead.
                    Case Else

                        '2000年までは1月15日が成人の日
                        '2000年以降は第２月曜日
                        '但し 振替休日は対応せず

                        If intYear < 2000 Then


                            If intDay = 15 Then
                                strHdName = "成人の日"
                            ElseIf intDay = 16 Then
                                If intNowDayOfweek = 1 Then
                                    strHdName = "振替休日"
                                End If
                            End If

                        Else
                            If intWeek = 2 And intNowDayOfweek = 1 Then
                                strHdName = "成人の日"
                            End If
                        End If

                End Select

            Case 2
                Select Case intDay
                    '２月の祝日【　2月11日：建国記念の日】
                    Case 11
                        strHdName = "建国記念の日"
                        '月曜日　前日が祝日の為の休日
                    Case 12
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                        '2月23日：天皇誕生日 2020年から
                    Case 23
                        ' The Feb 23 holiday and its Monday substitute on the 24th only apply from
                        ' 2020.
                        If intYear >= 2020 Then
                            strHdName = "天皇誕生日"
                        End If
                    Case 24
                        If intYear >= 2020 And intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                End Select

            ' The equinox day is computed each call, e.g. 2024: 20.8431 + 0.242194 × 44 = 31.4996,
            ' Fix → 31, minus Fix(44 / 4) = 11, gives March 20.
            Case 3
                '▲３月の祝日【春分の日】
                intShunbunDay = _
                    Fix(20.8431 + 0.242194 * (intYear - 1980)) - _
                    Fix((intYear - 1980) / 4)
                Select Case intDay

                    ' Case values can be runtime variables here. They are tested in order, so the
                    ' equinox day wins over the day after it.
                    Case intShunbunDay
                        strHdName = "春分の日"
                    Case intShunbunDay + 1
                        '月曜日　前日が祝日の為の休日
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                End Select

            Case 4
                Select Case intDay
                    '４月の祝日【4月29日：みどりの日】[昭和天皇誕生日]
                    Case 29
                        ' The name on April 29 depends only on the year, with 2007 as the
                        ' boundary.
                        Select Case intYear
                            'H19年施行
                            Case Is >= 2007
                                strHdName = "昭和の日"
                            Case Else
                                strHdName = "みどりの日"
                        End Select

                        '月曜日　前日が祝日の為の休日
                    Case 30
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                End Select

            Case 5
                Select Case intDay
                    '【５月 3日：憲法記念日】
                    Case 3
                        strHdName = "憲法記念日"

                        '【５月 4日：みどりの日】 
                    Case 4
                        ' May 4 always has a name: one name from 2007 and another before that.
                        Select Case intYear
                            Case Is >= 2007 'H19
                                strHdName = "みどりの日"
                            Case Else
                                strHdName = "国民の休日"
                        End Select


                        '５月5日：子供の日
                    Case 5
                        strHdName = "こどもの日"

                        '５月6日：振替休日
                    Case 6
                        ' From 2007, May 6 counts as a substitute when it is a Monday, Tuesday or
                        ' Wednesday. Earlier years accept only Monday.
                        Select Case intYear
                            Case Is >= 2007 'H19
                                'H19 より月火水のいずれか
                                If intNowDayOfweek = 1 Or _
                                   intNowDayOfweek = 2 Or _
                                   intNowDayOfweek = 3 Then

                                    strHdName = "振替休日"
                                End If

                            Case Else
                                '月曜日　前日が祝日の為の休日
                                If intNowDayOfweek = 1 Then
                                    strHdName = "振替休日"
                                End If

                        End Select

                End Select
            ' No holiday is recognised in June, so that month always returns False.
            Case 6
            Case 7
                ' Case Is >= 2003 is tested first, so later years never reach the fixed-date rule.
                ' Years before 1996 match neither branch, so July has no holiday then.
                Select Case intYear
                    '７月第３月曜日：海の日 2003年施行
                    Case Is >= 2003
                        If intWeek = 3 And intNowDayOfweek = 1 Then
                            strHdName = "海の日"
                        End If

                    '７月20日：海の日
                    Case Is >= 1996
                        Select Case intDay
                            Case 20
                                strHdName = "海の日"
                                '月曜日　前日が祝日の為の休日

                            Case 21
                                If intNowDayOfweek = 1 Then
                                    strHdName = "振替休日"
                                End If
                        End Select

                End Select
            ' August has no holiday before 2016.
            Case 8
                '８月11日：山の日 2016年施行
                If intYear >= 2016 Then
                    Select Case intDay
                        Case 11
                            strHdName = "山の日"
                        Case 12
                            If intNowDayOfweek = 1 Then
                                strHdName = "振替休日"
                            End If
                    End Select
                End If
            ' Same formula shape as March, e.g. 2024: 23.2488 + 10.6565 = 33.9053, Fix → 33, minus
            ' 11, gives September 22.
            Case 9
                '９月：秋分の日
                intSyuubunDay = _
                    Fix(23.2488 + 0.242194 * (intYear - 1980)) _
                    - Fix((intYear - 1980) / 4)
                ' The cases are checked in order: the equinox day, the day after it, the 22nd, and
                ' then Respect for the Aged Day in Case Else. A date matched by an earlier case is
                ' never tested for the later ones.
                Select Case intDay
                    Case intSyuubunDay
                        strHdName = "秋分の日"
                    Case intSyuubunDay + 1
                        '月曜日　前日が祝日の為の休日
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If
                        'H19より国民の休日
                    Case 22
                        ' From 2007 the 22nd is named only when it is a Tuesday. Day 22 always
                        ' yields week 4, so the week test always passes for that day.
                        If intYear >= 2007 And _
                            intWeek = 4 And intNowDayOfweek = 2 Then
                            strHdName = "国民の休日"
                        End If
                    Case Else
                        '敬老の日
                        If intYear >= 2003 Then
                            ' From 2003 the third Monday (days 15–21) is used. Earlier years use
                            ' the fixed 15th, plus the 16th when it is a Monday.
                            If intWeek = 3 And intNowDayOfweek = 1 Then
                                strHdName = "敬老の日"
                            End If

                        Else
                            Select Case intDay
                                Case 15
                                    strHdName = "敬老の日"
                                Case 16
                                    If intNowDayOfweek = 1 Then
                                        strHdName = "振替休日"
                                    End If
                            End Select
                        End If
                End Select

            ' From 2000 the second Monday is used. Before that, October 10 is the holiday, with
            ' October 11 as the substitute when it is a Monday.
            Case 10
                Select Case intYear

                    '１０月 第２月曜日：体育の日
                    Case Is >= 2000
                        Select Case intMonth
                            '１０月 第２月曜日：体育の日
                            Case 10
                                If intWeek = 2 And intNowDayOfweek = 1 Then
                                    strHdName = "体育の日"
                                End If
                        End Select


                        '１０月10日：体育の日
                    Case Else
                        Select Case intDay
                            Case 10
                                strHdName = "体育の日"
                                '月曜日　前日が祝日の為の休日
                            Case 11
                                If intNowDayOfweek = 1 Then
                                    strHdName = "振替休日"
                                End If
                        End Select

                End Select
            ' Both November holidays use the same pattern: a fixed day, then the next day when it
            ' is a Monday.
            Case 11
                Select Case intDay
                    '１１月 3日 文化の日、4日の休日
                    Case 3
                        strHdName = "文化の日"
                        '月曜日　前日が祝日の為の休日
                    Case 4
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                        '11月23日：勤労感謝の日
                    Case 23
                        strHdName = "勤労感謝の日"
                        '月曜日　前日が祝日の為の休日
                    Case 24
                        If intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If
                End Select
            Case 12
                Select Case intDay
                    '12月23 日:天皇誕生日 2018年まで
                    Case 23
                        ' The December 23 holiday and its Monday substitute only apply through
                        ' 2018.
                        If intYear < 2019 Then
                            strHdName = "天皇誕生日"
                        End If
                        '月曜日　前日が祝日の為の休日
                    Case 24
                        If intYear < 2019 And intNowDayOfweek = 1 Then
                            strHdName = "振替休日"
                        End If

                End Select
        End Select

        ' A non-empty name is the sole signal for True, so any branch that sets a name makes the
        ' date a holiday.
        If strHdName <> "" Then
            GetHoliday = True
        Else
            GetHoliday = False
        End If

    End Function

End Class
